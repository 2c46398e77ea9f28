''' <summary>F12 実行: the stock inquiry of one product across stores.</summary>
Public Class InquiryTests
    ''' <summary>
    ''' The same code is used for both stores' SYOHN rows and for every URTZM row. It has 13 digits,
    ''' so it needs Long rather than Integer.
    ''' </summary>
    Private Const JAN As Long = 4901234567894

    ''' <summary>
    ''' Multi-store mode, stores 1 本店 and 2 駅前店 carrying the product, November 2026. Store 1: 100 bought and 30
    ''' sold before the month; in it 50 bought, 5 returned, moves -10 +4 -1 +2, 20 + 3 sold, 2 lost. Store 2: 10
    ''' bought and 4 sold in the month, 1000 bought after it.
    ''' </summary>
    Private Sub TwoStores()
        NewStart()
        ' The last two SNAME rows carry 赤 and Ｍ with third values 3 and 2, the same numbers the
        ' SYOHN rows below put in COLONO and SIZENO. Together with the HINBAN row for A-1, they
        ' make the 備考 text A-1(チョコ)/赤/Ｍ that InquiryShowsStockPerStoreAndTotals expects.
        Sql("INSERT INTO SNAME VALUES (1, 999, 55, '複数店舗', 1), (1, 999, 52, '品番表示', 1), (1, 8, 3, '赤', 0), (1, 6, 2, 'Ｍ', 0)")
        Sql("INSERT INTO TENPO VALUES (1, 2, '駅前店')")
        Sql("INSERT INTO BUMON VALUES (1, 10, '食品')")
        Sql("INSERT INTO SIIRE VALUES (1, 20, '東京問屋')")
        Sql("INSERT INTO MAKER VALUES (1, 30, '山本製菓')")
        Sql("INSERT INTO HINBAN VALUES (1, 30, 'A-1', 'チョコ')")
        ' Both stores get an identical product row. Its ESDATE 20261105 and UDATE 20261120 are
        ' expected back on the inquiry screen as 2026/11/05 and 2026/11/20.
        For Each tenpo As Integer In {1, 2}
            Sql("INSERT INTO SYOHN (KAISYA, TENPO, JAN, SYOHNNM, BUMON, SIIRE, MAKER, DKIN, UKIN, ESDATE, UDATE, HINBAN, COLONO, SIZENO)" &
                " VALUES (1, @p0, @p1, 'チョコ菓子', 10, 20, 30, 80, 120, 20261105, 20261120, 'A-1', 3, 2)", tenpo, JAN)
        Next
        ' Store 1's opening stock comes from this October row: 100 − 30 = 70, the first figure in
        ' its expected line.
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, SIR_KOSU, URI_KOSU) VALUES (1, 1, @p0, 20261015, 100, 30)", JAN)
        ' With this row and the next, store 1's closing figure works out as 70 + 50 − 5 + (−10 + 4
        ' − 1 + 2 = −5) − 20 − 3 − 2 = 85. Returns, moves and loss keep their signs, and both
        ' sales figures are subtracted.
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, SIR_KOSU, SIR_H_KOSU, IDO_O_KOSU, URI_KOSU, URI_T_KOSU, ZAI_R_KOSU)" &
            " VALUES (1, 1, @p0, 20261105, 50, -5, -10, 20, 3, -2)", JAN)
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, IDO_I_KOSU, FUR_O_KOSU, FUR_I_KOSU) VALUES (1, 1, @p0, 20261120, 4, -1, 2)", JAN)
        ' Store 2 gives 0 + 10 − 4 = 6. Its December purchase of 1000 falls outside November and
        ' must appear nowhere, so the totals are 60 bought (50 + 10) and 91 closing (85 + 6).
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, SIR_KOSU, URI_KOSU) VALUES (1, 2, @p0, 20261110, 10, 4)", JAN)
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, SIR_KOSU) VALUES (1, 2, @p0, 20261205, 1000)", JAN)
    End Sub

    ''' <summary>Runs the inquiry of stores 1–stores and returns the grid's rows and the totals line.</summary>
    Private Function Inquire(ByVal stores As String, Optional ByVal view As Action = Nothing) As List(Of String)
        Dim rows As List(Of String) = Nothing
        TestHost.Inquire(stores, JAN, Sub()
                                          rows = InquiryLines()
                                          If view IsNot Nothing Then view()
                                      End Sub)
        Return rows
    End Function

    <Fact>
    Public Sub InquiryShowsStockPerStoreAndTotals()
        TwoStores()
        Dim product As New List(Of String)
        Dim rows As List(Of String) = Inquire("2", Sub()
                                                       With Frm問合せ
                                                           product.AddRange({.lblCondNm.Text, .txt部門.Text & " " & .lbl部門Nm.Text, .txt仕入先.Text & " " & .lbl仕入先Nm.Text,
                                                                             .txtメーカー.Text & " " & .lblメーカーNm.Text, .txt最終仕入日.Text, .txt最終売上日.Text,
                                                                             .txt備考.Text, .lbl年月From.Text & "～" & .lbl年月To.Text, CStr(.txtdkin.Visible)})
                                                       End With
                                                   End Sub)
        Assert.Equal({"1 本店 70 50 -5 -5 20 3 -2 85", "2 駅前店 0 10 0 0 4 0 0 6", "70 60 -5 -5 24 3 -2 91"}, rows)
        Assert.Equal({"チョコ菓子", "10 食品", "20 東京問屋", "30 山本製菓", "2026/11/05", "2026/11/20", "A-1(チョコ)/赤/Ｍ",
                      "2026/11/01～2026/11/30", "False"}, product)
        ' A successful inquiry is also expected to add this text to MT2412.log in the LOG folder,
        ' which is read back as Shift_JIS.
        Assert.Contains("商品在庫問合せ表を表示しました。", File.ReadAllText(Path.Combine(AppDir, "LOG", "MT2412.log"), Text.Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub StoreWithMovementsButNoMasterRowIsUnregistered()
        TwoStores()
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, SIR_KOSU) VALUES (1, 3, @p0, 20261102, 7)", JAN)
        Dim rows As List(Of String) = Inquire("3")
        Assert.Equal("3 未登録 0 7 0 0 0 0 0 7", rows(2))
    End Sub

    <Fact>
    Public Sub SecondInquiryInOneSessionSumsAgain()
        TwoStores()
        Dim counts As New List(Of Integer)
        RunProgram(Sub()
                       With gFrmプリント範囲
                           Enter(.txt店舗From, "1")
                           Enter(.txt年月From, "2026/11")
                           Enter(.txt商品From, CStr(JAN))
                           For Each storeTo As String In {"2", "1"}
                               Enter(.txt店舗To, storeTo)
                               WhenShown(Frm問合せ, Sub() Press(Frm問合せ.CntFP, 1))
                               Press(.CntFP, 12)
                               counts.Add(gdtbMain.Rows.Count)
                           Next
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({2, 1}, counts)
    End Sub

    <Fact>
    Public Sub ProductZeroGivesMessage60()
        NewStart()
        Dim guide As String = Nothing
        RunProgram(Sub()
                       Press(gFrmプリント範囲.CntFP, 12)
                       guide = Shown(gFrmプリント範囲.CntFP, "lblMsg")
                       Press(gFrmプリント範囲.CntFP, 1)
                   End Sub)
        Assert.Equal("商品:を入力してください。", guide)
    End Sub

    <Fact>
    Public Sub InputErrorGivesMessage17()
        NewStart()
        Dim guide As String = Nothing, opened As Boolean = False
        RunProgram(Sub()
                       WhenShown(Frm問合せ, Sub() opened = True)
                       Enter(gFrmプリント範囲.txt商品From, "999")
                       Press(gFrmプリント範囲.CntFP, 12)
                       guide = Shown(gFrmプリント範囲.CntFP, "lblMsg")
                       Press(gFrmプリント範囲.CntFP, 1)
                   End Sub)
        Assert.Equal("入力に誤りがあります。", guide)
        Assert.False(opened)
    End Sub

    <Fact>
    Public Sub RangeWithoutRowsGivesMessage15AndFocusBack()
        TwoStores()
        Dim focused As Boolean = False
        RunProgram(Sub()
                       With gFrmプリント範囲
                           Enter(.txt年月From, "2025/01")
                           Enter(.txt商品From, CStr(JAN))
                           Press(.CntFP, 12)
                           focused = .txt店舗From.Focused
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({"該当するデータがありません。"}, Messages)
        Assert.True(focused)
    End Sub
End Class
