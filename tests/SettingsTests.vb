''' <summary>Shift+F5 設定.</summary>
Public Class SettingsTests
    ''' <summary>
    ''' The layout file is Shift_JIS, so reading it with another encoding would garble the Japanese
    ''' tag names compared below.
    ''' </summary>
    Private Function LayoutText() As String
        Return File.ReadAllText(LayoutFile, Text.Encoding.GetEncoding("Shift_JIS"))
    End Function

    ''' <summary>
    ''' Starts a separate run and reads the header's printer label, which shows whether the choice
    ''' survived the end of the previous run.
    ''' </summary>
    Private Function PrinterShown() As String
        Dim strShown As String = Nothing
        RunProgram(Sub()
                       strShown = Shown(gFrmプリント範囲.CntHP, "lblName11")
                       Press(gFrmプリント範囲.CntFP, 1)
                   End Sub)
        Return strShown
    End Function

    <Fact>
    Public Sub OkStoresPrinterInLayoutAndHeader()
        NewStart()
        Dim header As String = Nothing, settings As Form = Nothing
        RunProgram(Sub()
                       WhenOpen(Function(f) TypeOf f Is FrmMT2412_設定,
                                Sub(f)
                                    settings = f
                                    CType(f, FrmMT2412_設定).lstプリンター.SelectedItem = "MT2412"
                                    CType(f, Form).AcceptButton.PerformClick()
                                End Sub)
                       ' Key 17 is Shift+F5, since keys 13–24 map to Shift+F1–F12.
                       Press(gFrmプリント範囲.CntFP, 17)
                       header = Shown(gFrmプリント範囲.CntHP, "lblName11")
                       Press(gFrmプリント範囲.CntFP, 1)
                   End Sub)
        Assert.Contains("<Xmlプリンター>MT2412</Xmlプリンター>", LayoutText())
        Assert.Equal("MT2412", header)
        Assert.Equal("MT2412", PrinterShown())
        Assert.True(settings.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelChangesNothing()
        NewStart()
        Dim before As String = Nothing, header As String = Nothing
        RunProgram(Sub()
                       ' Captured inside the run, after the start has recreated the layout file
                       ' that NewStart deleted, so the comparison covers only what the dialog
                       ' could change.
                       before = LayoutText()
                       WhenOpen(Function(f) TypeOf f Is FrmMT2412_設定,
                                Sub(f)
                                    CType(f, FrmMT2412_設定).lstプリンター.SelectedItem = "MT2412"
                                    CType(f, Form).CancelButton.PerformClick()
                                End Sub)
                       Press(gFrmプリント範囲.CntFP, 17)
                       header = Shown(gFrmプリント範囲.CntHP, "lblName11")
                       Press(gFrmプリント範囲.CntFP, 1)
                   End Sub)
        Assert.Equal(before, LayoutText())
        ' A new start names no printer, so the header label and the shared printer name both stay
        ' empty.
        Assert.Equal("", header)
        Assert.Equal("", gstrPrinterNm)
    End Sub
End Class
