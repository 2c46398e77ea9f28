Namespace cntFkeyPanel
    ''' <summary>
    ''' ファンクションキー F1–F12 のフッター。案内メッセージとプログレスバーを持ち、押されたキー番号を cntFkey_Down で知らせる。
    ''' </summary>
    Public Class cntFkeyPanel
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' These arrays have 25 slots, indexed 0–24. Only slots 1–12 are drawn, and in mode 1 the
        ''' panel's visibility comes from mcntFPintF_FUNC(0).
        ''' </summary>
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""
        ''' <summary>0 最大値、1 現在値</summary>
        Public mcntFPintPbar(1) As Integer

        Public Event cntFkey_Down(ByVal e As Integer)

        Private mlblMsg As System.Windows.Forms.Label
        Private mpbrBar As System.Windows.Forms.ProgressBar
        ''' <summary>
        ''' Index 0 is unused; keys 1–12 occupy slots 1–12.
        ''' </summary>
        Private mlblKey(12) As System.Windows.Forms.Label
        Private mbtnKey(12) As System.Windows.Forms.Button

        Public Sub New()
            Me.Size = New Size(1016, 100)
            mlblMsg = New System.Windows.Forms.Label With {.Name = "lblMsg", .Location = New Point(8, 4), .Size = New Size(760, 22),
                .BorderStyle = BorderStyle.Fixed3D, .BackColor = Color.White, .ForeColor = Color.Black,
                .Font = New Font("MS UI Gothic", 11.25!, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft}
            mpbrBar = New System.Windows.Forms.ProgressBar With {.Name = "pbrBar", .Location = New Point(776, 4), .Size = New Size(228, 22)}
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mpbrBar)
            For intI As Integer = 1 To 12
                ' Keys are 83 px apart, with an extra 4 px after every group of four. For example,
                ' key 5 sits at 8 + 332 + 4 = 344, and key 12 sits at 8 + 913 + 8 = 929, ending at
                ' 1009 inside the 1016 width.
                mlblKey(intI) = New System.Windows.Forms.Label With {.Name = "lblKey" & intI, .ForeColor = Color.Black,
                    .Location = New Point(8 + (intI - 1) * 83 + (intI - 1) \ 4 * 4, 32), .Size = New Size(80, 16),
                    .TextAlign = ContentAlignment.MiddleCenter}
                ' Tag stores the key number that btnKey_Click reads back. TabStop False keeps
                ' these buttons out of tab order.
                mbtnKey(intI) = New System.Windows.Forms.Button With {.Name = "btnKey" & intI, .Tag = intI,
                    .Location = New Point(mlblKey(intI).Left, 48), .Size = New Size(80, 44), .TabStop = False,
                    .Font = New Font("MS UI Gothic", 11.25!, FontStyle.Bold)}
                AddHandler mbtnKey(intI).Click, AddressOf btnKey_Click
                Me.Controls.Add(mlblKey(intI))
                Me.Controls.Add(mbtnKey(intI))
            Next
            ' This only resets the arrays. Nothing is drawn until cntsubFP_Disp(1) is called.
            mcntFP_Init()
        End Sub

        Public Sub mcntFP_Init()
            ' All 25 slots are reset. Slot 0 becomes False, so the next mode-1 display hides the
            ' whole panel.
            For intI As Integer = 0 To 24
                mcntFPintF_FUNC(intI) = False
                mcntFPstrL_NAME(intI) = ""
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = SystemColors.Control
                mcntFPcolFColor(intI) = SystemColors.ControlText
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
        End Sub

        ''' <summary>1 キー表示、5 案内メッセージ表示、6 プログレスバー表示</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1
                    Me.Visible = mcntFPintF_FUNC(0)
                    For intI As Integer = 1 To 12
                        mlblKey(intI).Text = mcntFPstrL_NAME(intI)
                        mbtnKey(intI).Text = mcntFPstrB_NAME(intI)
                        mbtnKey(intI).BackColor = mcntFPcolBColor(intI)
                        mbtnKey(intI).ForeColor = mcntFPcolFColor(intI)
                        ' A button shows only when it has a caption, and it is enabled by its
                        ' flag. The label above it is set whatever its value.
                        mbtnKey(intI).Visible = mcntFPstrB_NAME(intI) <> ""
                        mbtnKey(intI).Enabled = mcntFPintF_FUNC(intI)
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    ' Maximum is at least 1 and Value is clamped to 0..Maximum. For example, max 0
                    ' with current 5 gives Maximum 1 and Value 1.
                    mpbrBar.Maximum = Math.Max(mcntFPintPbar(0), 1)
                    mpbrBar.Value = Math.Max(0, Math.Min(mcntFPintPbar(1), mpbrBar.Maximum))
            End Select
            ' Refresh repaints at once, so messages and progress appear even while a long loop
            ' keeps the message queue busy.
            Me.Refresh()
        End Sub

        ''' <summary>キー番号 n（1–24）の押下を知らせる</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' The buttons raise only numbers 1–12. Numbers 13–24 can be raised only by calling
            ' this method directly.
            RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Sub btnKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' The key number comes from the Tag set in New, so each button reports its own number.
            cntFkey_Down_Chk(CInt(CType(sender, System.Windows.Forms.Button).Tag))
        End Sub
    End Class
End Namespace
