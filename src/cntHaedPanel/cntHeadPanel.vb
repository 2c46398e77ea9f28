Namespace cntHaedPanel
    ''' <summary>
    ''' 画面ヘッダー。mcntHP_NAME：0 タイトル、1 名称、2 バージョン、3–8 見出しと値（店舗・端末・担当者）、11 プリンター。
    ''' </summary>
    Public Class cntHeadPanel
        Inherits System.Windows.Forms.UserControl

        Public mcntHP_NAME(11) As String
        Private mlblName(11) As System.Windows.Forms.Label

        Public Sub New()
            ' Position and width tables are indexed like mcntHP_NAME. The zero entries at 9 and 10
            ' are never read because those slots get no label.
            Dim intX() As Integer = {300, 8, 8, 700, 790, 700, 790, 700, 790, 0, 0, 700}
            Dim intY() As Integer = {20, 8, 28, 6, 6, 26, 26, 46, 46, 0, 0, 66}
            Dim intW() As Integer = {400, 280, 280, 90, 200, 90, 200, 90, 200, 0, 0, 300}
            Me.BackColor = Color.Navy
            Me.Size = New Size(1008, 88)
            For intI As Integer = 0 To 11
                ' Slots 9 and 10 stay Nothing in mlblName, which is why mcntHP_Disp checks for
                ' Nothing before setting text.
                If intI = 9 Or intI = 10 Then Continue For
                mlblName(intI) = New System.Windows.Forms.Label With {
                    .Name = "lblName" & intI, .ForeColor = Color.White, .AutoSize = False,
                    .Location = New Point(intX(intI), intY(intI)), .Size = New Size(intW(intI), 20),
                    .Font = New Font("MS UI Gothic", 11.25!, FontStyle.Bold)}
                Me.Controls.Add(mlblName(intI))
            Next
            ' The title label in slot 0 is enlarged after the loop, overriding the common 20-pixel
            ' height and font set inside it.
            mlblName(0).Font = New Font("MS UI Gothic", 18.0!, FontStyle.Bold)
            mlblName(0).Size = New Size(400, 32)
            mlblName(0).TextAlign = ContentAlignment.MiddleCenter
        End Sub

        Public Sub mcntHP_Init()
            For intI As Integer = 0 To 11
                ' All twelve slots are cleared, including 9 and 10, which have no label.
                mcntHP_NAME(intI) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To 11
                ' Only created labels are updated, so text put in mcntHP_NAME(9) or (10) is kept
                ' but never shown.
                If mlblName(intI) IsNot Nothing Then mlblName(intI).Text = mcntHP_NAME(intI)
            Next
        End Sub
    End Class
End Namespace
