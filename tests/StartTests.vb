''' <summary>Start, layout file and end of the program.</summary>
Public Class StartTests
    <Fact>
    Public Sub FirstStartCreatesLayoutAndShowsConditionScreen()
        ' NewStart deletes the layout file, so this run is the one that must create it.
        NewStart()
        Dim header As New List(Of String), keys As New List(Of String), title As String = Nothing
        RunProgram(Sub()
                       With gFrmプリント範囲
                           title = .Text
                           For i As Integer = 0 To 8
                               header.Add(Shown(.CntHP, "lblName" & i))
                           Next
                           ' Only the keys this screen assigns are checked, each as its key label
                           ' followed by its button caption.
                           For Each n As Integer In {1, 5, 6, 7, 12}
                               keys.Add(Shown(.CntFP, "lblKey" & n) & " " & Shown(.CntFP, "btnKey" & n))
                           Next
                           Assert.True(.txt年月From.Visible And .txt日付From.Visible And .txt部門From.Visible And .txt商品From.Visible)
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.True(File.Exists(LayoutFile))
        Assert.Contains("<Xml店舗>Dummy,店舗コード*:", File.ReadAllText(LayoutFile, Text.Encoding.GetEncoding("Shift_JIS")))
        Assert.Equal("MT2412商品在庫問合せ表", title)
        Assert.Equal({"商 品 在 庫 問 合 せ 表", gstrName, gstrVER, "店舗番号:", "1", "端末番号:", "1", "担当者:", "00001"}, header)
        Assert.Equal({"F1 終了", "F5 表示", "F6 即印字", "F7 ＰＤＦ", "F12 実行"}, keys)
    End Sub

    <Fact>
    Public Sub UnreadableLayoutFileGivesMessage90AndCloses()
        NewStart()
        ' This is well-formed XML that the program must still reject as a layout before the
        ' condition screen is shown, so the script never runs.
        File.WriteAllText(LayoutFile, "<XmlData><Xml店舗>broken</Xml店舗></XmlData>")
        Dim reached As Boolean = False
        RunProgram(Sub() reached = True)
        ' Messages holds the texts that the host's timer collected and closed during this run.
        Assert.Equal({"画面定義ファイルを読めませんでした。"}, Messages)
        Assert.False(reached)
    End Sub

    <Fact>
    Public Sub F1EndsAndWritesOperatorBack()
        ' Operator code 3 goes into the settings file as given, and on F1 it comes back
        ' zero-padded to five digits as 00003.
        NewStart("3")
        RunProgram(Sub() Press(gFrmプリント範囲.CntFP, 1))
        Assert.Equal("00003", ReadIni().Xml担当者)
    End Sub
End Class
