''' <summary>F5 表示, F6 即印字, F7 ＰＤＦ in the inquiry window: the report on screen, on the printer and as a PDF.</summary>
Public Class ReportTests
    Private Const JAN As Long = 4901234567894
    Private ReadOnly PdfFile As String = Path.Combine(Path.GetTempPath, "MT2412_ReportTests.PDF")

    ''' <summary>Multi-store mode, stores 1–30 carrying the product; in November 2026 store n buys 1000 + n and sells n.</summary>
    Private Sub ThirtyStores(ByVal printNo As String)
        NewStart(printNo:=printNo)
        Sql("INSERT INTO SNAME VALUES (1, 999, 55, '複数店舗', 1)")
        Sql("INSERT INTO TENPO SELECT 1, g, '店' || g FROM generate_series(2, 30) g")
        Sql("INSERT INTO SYOHN (KAISYA, TENPO, JAN, SYOHNNM, BUMON, SIIRE, MAKER, DKIN, UKIN, ESDATE, UDATE, HINBAN, COLONO, SIZENO)" &
            " VALUES (1, 1, @p0, 'チョコ菓子', 10, 20, 30, 80, 120, 20261105, 20261120, 'A-1', 3, 2)", JAN)
        Sql("INSERT INTO URTZM (KAISYA, TENPO, JAN, HIDUKE, SIR_KOSU, URI_KOSU) SELECT 1, g, @p0, 20261110, 1000 + g, g FROM generate_series(1, 30) g", JAN)
        File.Delete(PdfFile)
    End Sub

    Private Sub Inquire(ByVal inside As Action)
        TestHost.Inquire("30", JAN, inside)
    End Sub

    ''' <summary>
    ''' Answers Mono's save dialog (CommonDialog+DialogForm, titled …ＰＤＦ書出し): types fileName into the name box (the
    ''' combo box holding the proposed *.PDF name) and presses its AcceptButton (Save), or with Nothing its CancelButton.
    ''' </summary>
    Private Sub AnswerSaveDialog(ByVal fileName As String)
        WhenOpen(Function(f) f.Text.EndsWith("ＰＤＦ書出し"),
                 Sub(f)
                     If fileName Is Nothing Then
                         CType(f.CancelButton, Button).PerformClick()
                     Else
                         f.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".PDF")).Text = fileName
                         CType(f.AcceptButton, Button).PerformClick()
                     End If
                 End Sub)
    End Sub

    Private Function Output(ByVal command As String, ByVal arguments As String) As String
        Dim info As New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p As Process = Process.Start(info)
            Return p.StandardOutput.ReadToEnd
        End Using
    End Function

    ''' <summary>The PDF has two pages (26 stores, then 4 and the totals) with the inquiry's figures; print number 41 becomes 42.</summary>
    <Fact>
    Public Sub F7WritesTheReportAsPdf()
        ThirtyStores("41")
        Dim lines As List(Of String) = Nothing
        Inquire(Sub()
                    lines = InquiryLines()
                    lines(lines.Count - 1) = "合計 " & lines.Last
                    AnswerSaveDialog(PdfFile)
                    Press(Frm問合せ.CntFP, 7)
                End Sub)
        Assert.Equal(2, PdfSharp.Pdf.IO.PdfReader.Open(PdfFile, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
        Dim content As String = Text.RegularExpressions.Regex.Replace(Output("pdftotext", "-layout " & PdfFile & " -"), "[ \t]+", " ")
        For Each line As String In lines
            Assert.Contains(line, content)
        Next
        Assert.Contains("SEQ : 42", content)
        Assert.Equal("42", ReadIni().XmlPrintNo)
    End Sub

    ''' <summary>The print goes to the default queue (cups-pdf): one more completed job, whose PDF in ~/PDF has the two pages.</summary>
    <Fact>
    Public Sub F6PrintsTheReport()
        ThirtyStores("1")
        Dim jobs As Integer = Output("lpstat", "-W completed -o").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
        Dim started As Date = Now
        Inquire(Sub() Press(Frm問合せ.CntFP, 6))
        For i As Integer = 1 To 60
            If Output("lpstat", "-W completed -o").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length > jobs Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Dim printed As FileInfo = New DirectoryInfo(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")).GetFiles("*.pdf").OrderBy(Function(f) f.LastWriteTime).Last
        Assert.True(printed.LastWriteTime >= started)
        Assert.Equal(2, PdfSharp.Pdf.IO.PdfReader.Open(printed.FullName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
    End Sub

    ''' <summary>The preview holds both pages and F8 turns to the second; print number 999 wraps to 1; F1 closes and disposes it.</summary>
    <Fact>
    Public Sub F5ShowsThePagesAndTurnsThem()
        ThirtyStores("999")
        Dim pages As Integer, pageMsg As String = Nothing, preview As Form = Nothing
        Inquire(Sub()
                    WhenOpen(Function(f) TypeOf f Is mFrmRptPrint AndAlso CType(f, mFrmRptPrint).Viewer.Document IsNot Nothing,
                             Sub(f)
                                 preview = f
                                 With CType(f, mFrmRptPrint)
                                     pages = .Viewer.Document.Pages.Count
                                     Press(.CntFP, 8)
                                     pageMsg = Shown(.CntFP, "lblMsg")
                                     Press(.CntFP, 1)
                                 End With
                             End Sub)
                    Press(Frm問合せ.CntFP, 5)
                End Sub)
        Assert.Equal(2, pages)
        Assert.Equal("2 / 2 ページ", pageMsg)
        Assert.Equal("1", ReadIni().XmlPrintNo)
        Assert.True(preview.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelledSaveDialogGivesMessage23AndNoReport()
        ThirtyStores("1")
        Dim guide As String = Nothing, opened As Boolean = False
        Inquire(Sub()
                    AnswerSaveDialog(Nothing)
                    WhenOpen(Function(f) TypeOf f Is mFrmRptPrint, Sub(f)
                                                                     opened = True
                                                                     f.Close()
                                                                 End Sub)
                    Press(Frm問合せ.CntFP, 7)
                    guide = Shown(gFrmプリント範囲.CntFP, "lblMsg")
                End Sub)
        Assert.Equal("ＰＤＦ書出しを取り消しました。", guide)
        Assert.False(opened)
        Assert.False(File.Exists(PdfFile))
    End Sub
End Class
