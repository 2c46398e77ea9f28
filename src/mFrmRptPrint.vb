''' <summary>
''' 帳票出力：印刷通番を進めて RptMT2412_Out を実行し、gintPrintType により 1 画面表示、2 即印字（gstrPrinterNm、
''' 空なら既定のプリンター）、3 ＰＤＦ書出し（gobjCommDB.mstrCSV_Write_File_Name）を行う。2 と 3 は終われば閉じる。
''' 閉じるのは DialogResult で：Mono は別のモーダル画面がアクティブな間の Close を無視する。
''' </summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>戻る</summary>
    Private Const C_F終了 As Integer = 1
    ''' <summary>前頁</summary>
    Private Const C_F前頁 As Integer = 7
    ''' <summary>次頁</summary>
    Private Const C_F次頁 As Integer = 8

    Friend WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel
    Friend Viewer As New DataDynamics.ActiveReports.Viewer

    Public Sub New()
        ' The title is the program ID followed by the header title with full-width and half-width
        ' spaces removed.
        Me.Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(1016, 720)
        ' KeyPreview lets the form see function and paging keys before the viewer consumes them.
        Me.KeyPreview = True
        CntFP.Dock = DockStyle.Bottom
        Viewer.Dock = DockStyle.Fill
        Me.Controls.Add(Viewer)
        Me.Controls.Add(CntFP)
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim rpt As New RptMT2412_Out

        '帳票の進捗はこのフッターに出す
        gcntFP = CntFP
        With CntFP
            .mcntFP_Init()
            .mcntFPintF_FUNC(0) = True
            ' Only screen mode gets the Back and paging keys, because print and PDF modes close on
            ' their own.
            If gintPrintType = 1 Then
                sub_Fkey設定(C_F終了, "戻る", Color.LightCoral, Color.Black)
                sub_Fkey設定(C_F前頁, "前頁", gcolB表示, gcolF表示)
                sub_Fkey設定(C_F次頁, "次頁", gcolB表示, gcolF表示)
            End If
            .cntsubFP_Disp(1)
        End With
        Me.Refresh()

        '印刷通番 1～999（999 の次は 1）
        gobjCommDB.mintPrintSEQ_999 = gobjCommDB.mintPrintSEQ_999 Mod 999 + 1
        ' The report runs once before the mode is chosen, so all three modes use the same finished
        ' document.
        rpt.Run()

        Select Case gintPrintType
            Case 1
                Viewer.Document = rpt.Document
                sub頁表示()
            Case 2
                rpt.Document.Print(gstrPrinterNm)
                Me.DialogResult = DialogResult.OK
            Case 3
                rpt.Document.SavePdf(gobjCommDB.mstrCSV_Write_File_Name)
                Me.DialogResult = DialogResult.OK
        End Select
    End Sub

    Private Sub sub_Fkey設定(ByVal intKey As Integer, ByVal strName As String, ByVal colB As Color, ByVal colF As Color)
        With CntFP
            .mcntFPintF_FUNC(intKey) = True
            .mcntFPstrL_NAME(intKey) = "F" & intKey
            .mcntFPstrB_NAME(intKey) = strName
            .mcntFPcolBColor(intKey) = colB
            .mcntFPcolFColor(intKey) = colF
        End With
    End Sub

    ''' <summary>表示中のページ番号を案内メッセージに出す</summary>
    Private Sub sub頁表示()
        ' PageIndex is zero-based, so the first of three pages shows as 1 / 3 ページ.
        CntFP.mcntFPstrMsg = (Viewer.PageIndex + 1) & " / " & Viewer.Document.Pages.Count & " ページ"
        CntFP.cntsubFP_Disp(5)
    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F1 to F12 map to key numbers 1 to 12. Esc, PageUp and PageDown reuse the Back,
            ' previous-page and next-page numbers.
            Case Keys.F1 To Keys.F12
                CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
            Case Keys.Escape
                CntFP.cntFkey_Down_Chk(C_F終了)
            Case Keys.PageUp
                CntFP.cntFkey_Down_Chk(C_F前頁)
            Case Keys.PageDown
                CntFP.cntFkey_Down_Chk(C_F次頁)
        End Select
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        ' In print and PDF modes the viewer is never given a document, so keys do nothing there.
        If Viewer.Document Is Nothing Then Exit Sub
        Select Case e
            Case C_F終了
                Me.DialogResult = DialogResult.Cancel
            Case C_F前頁
                Viewer.PreviousPage()
                sub頁表示()
            Case C_F次頁
                Viewer.NextPage()
                sub頁表示()
        End Select
    End Sub
End Class
