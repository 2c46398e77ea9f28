''' <summary>Condition entry on the condition screen: items, names, input errors, 中止 and 担当者.</summary>
Public Class ConditionTests
    ''' <summary>
    ''' Shared setup for the tests that type a store range. With it, those tests enter both store
    ''' From and store To. F3PutsEveryItemBackAndStoreIsFixedOutsideMultiStore skips it and finds
    ''' store From disabled and store To hidden. Store 2, department 10 and product 4901 get names
    ''' here so that the condition screen can show them next to their codes.
    ''' </summary>
    Private Sub MultiStore()
        NewStart()
        ' SIME 20 is the setting the next test relies on to turn the month 202611 into the range
        ' 2026/10/21 to 2026/11/20. Without this update the month gives calendar days instead, as
        ' in FunctionKeyChecksTheFieldNotYetLeft, where 202610 gives 2026/10/01.
        Sql("UPDATE SYSTM SET SIME = 20")
        Sql("INSERT INTO SNAME VALUES (1, 999, 55, '複数店舗', 1)")
        Sql("INSERT INTO TENPO VALUES (1, 2, '駅前店')")
        Sql("INSERT INTO BUMON VALUES (1, 10, '食品')")
        Sql("INSERT INTO SYOHN (KAISYA, TENPO, JAN, SYOHNNM) VALUES (1, 2, 4901, 'チョコ菓子')")
    End Sub

    <Fact>
    Public Sub MonthFillsClosingDayRangeAndNamesShow()
        MultiStore()
        Dim seen As New List(Of String)
        RunProgram(Sub()
                       With gFrmプリント範囲
                           Enter(.txt店舗From, "1")
                           Enter(.txt店舗To, "2")
                           Enter(.txt年月From, "202611")
                           Enter(.txt部門From, "10")
                           Enter(.txt商品From, "4901")
                           seen.AddRange({.txt日付From.Text, .txt日付To.Text, .lbl店舗NmFrom.Text, .lbl店舗NmTo.Text,
                                          .lbl部門NmFrom.Text, .lbl商品NmFrom.Text, CStr(.mblnERR_On)})
                           ' Function key 1 is pressed last in every script here, after the needed
                           ' values have been copied into locals, because the assertions only run
                           ' once RunProgram has returned.
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({"2026/10/21", "2026/11/20", "本店", "駅前店", "食品", "チョコ菓子", "False"}, seen)
    End Sub

    <Fact>
    Public Sub InputErrorsSetFlagAndGuideUntilCorrected()
        MultiStore()
        Dim seen As New List(Of String)
        RunProgram(Sub()
                       With gFrmプリント範囲
                           ' check adds two entries per call, the flag with the guide and then the
                           ' flag alone, so its three calls give the six alternating items before
                           ' the last one.
                           Dim check = Sub(box As Windows.Forms.TextBox, wrong As String, right As String)
                                           Enter(box, wrong)
                                           seen.Add(.mblnERR_On & " " & Shown(.CntFP, "lblMsg"))
                                           Enter(box, right)
                                           seen.Add(CStr(.mblnERR_On))
                                       End Sub
                           Enter(.txt店舗From, "2")
                           check(.txt店舗To, "1", "2")
                           check(.txt商品From, "5555", "4901")
                           check(.txt日付To, "2026/02/30", "2026/12/20")
                           ' 2026/12/21 is a real date but falls after 日付To 2026/12/20, so the
                           ' flag is expected to stay True. No correction follows, which gives the
                           ' final "True".
                           Enter(.txt日付From, "2026/12/21")
                           seen.Add(CStr(.mblnERR_On))
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({"True 店舗コード: 入力に誤りがあります。", "False", "True 商品: 入力に誤りがあります。", "False",
                      "True 基準日付: 入力に誤りがあります。", "False", "True"}, seen)
    End Sub

    <Fact>
    Public Sub FunctionKeyChecksTheFieldNotYetLeft()
        NewStart()
        Dim seen As New List(Of String)
        RunProgram(Sub()
                       With gFrmプリント範囲
                           .txt年月From.Focus()
                           .txt年月From.Text = "202610"
                           .txt商品From.Text = ""
                           Press(.CntFP, 12)
                           seen.AddRange({.txt日付From.Text, .txt商品From.Text, Shown(.CntFP, "lblMsg"), CStr(Frm問合せ.Visible)})
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({"2026/10/01", "0", "商品:を入力してください。", "False"}, seen)
    End Sub

    <Fact>
    Public Sub ShiftF1ChangesOperatorOnlyToAKnownOne()
        NewStart()
        Sql("INSERT INTO TANTO VALUES (1, 7, '佐藤')")
        Dim seen As New List(Of String)
        RunProgram(Sub()
                       With gFrmプリント範囲
                           For Each code As String In {"99", "7"}
                               WhenOpen(Function(f) f.Name = "frm担当者",
                                        Sub(f)
                                            f.Controls.OfType(Of Windows.Forms.TextBox).First.Text = code
                                            f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                        End Sub)
                               Press(.CntFP, 13)
                               seen.Add(.glngIni担当者 & " " & Shown(.CntHP, "lblName8") & " " & Shown(.CntFP, "lblMsg"))
                           Next
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({"1 00001 担当者が登録されていません。", "7 00007 担当者を 佐藤 に変更しました。"}, seen)
        Assert.Equal("00007", ReadIni().Xml担当者)
    End Sub

    <Fact>
    Public Sub F3PutsEveryItemBackAndStoreIsFixedOutsideMultiStore()
        NewStart()
        Sql("INSERT INTO BUMON VALUES (1, 10, '食品')")
        Dim before As String = Nothing, after As String = Nothing
        Dim read = Function() String.Join(" ", {gFrmプリント範囲.txt店舗From, gFrmプリント範囲.txt年月From, gFrmプリント範囲.txt日付From,
                                                gFrmプリント範囲.txt日付To, gFrmプリント範囲.txt部門From, gFrmプリント範囲.txt商品From}.Select(Function(t) t.Text))
        Dim store As String = Nothing
        RunProgram(Sub()
                       With gFrmプリント範囲
                           store = .txt店舗From.Enabled & " " & .txt店舗To.Visible
                           before = read()
                           Enter(.txt年月From, "2025/03")
                           Enter(.txt部門From, "10")
                           Enter(.txt商品From, "77")
                           Press(.CntFP, 3)
                           after = read()
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Dim month As Date = Today
        Assert.Equal("False False", store)
        ' The last day is the first of the next month minus one day. If today were in February
        ' 2028, for example, the expected string would be 1 2028/02 2028/02/01 2028/02/29 0 0.
        Assert.Equal(String.Format("1 {0:yyyy/MM} {0:yyyy/MM}/01 {1:yyyy/MM/dd} 0 0", month, New Date(month.Year, month.Month, 1).AddMonths(1).AddDays(-1)), before)
        Assert.Equal(before, after)
    End Sub
End Class
