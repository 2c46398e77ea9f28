' Stand-in for the reporting library DataDynamics.ActiveReports (not that library): the preview control.
Namespace DataDynamics.ActiveReports
    ''' <summary>Document の 1 ページを画面に合わせて描く。NextPage / PreviousPage で頁を送る。</summary>
    Public Class Viewer
        Inherits System.Windows.Forms.UserControl

        Private mDocument As Document.Document
        ''' <summary>表示中のページ（0 から）</summary>
        Public ReadOnly Property PageIndex As Integer

        Public Sub New()
            Me.DoubleBuffered = True
            Me.BackColor = Color.Gray
        End Sub

        Public Property Document As Document.Document
            Get
                Return mDocument
            End Get
            Set(ByVal value As Document.Document)
                mDocument = value
                _PageIndex = 0
                Me.Invalidate()
            End Set
        End Property

        Public Sub NextPage()
            If _PageIndex < mDocument.Pages.Count - 1 Then _PageIndex += 1
            Me.Invalidate()
        End Sub

        Public Sub PreviousPage()
            If _PageIndex > 0 Then _PageIndex -= 1
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' Only the current page is drawn, scaled to fit the control. There is no toolbar, zoom or
        ''' scrolling as the library's viewer has.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDocument Is Nothing OrElse mDocument.Pages.Count = 0 Then Exit Sub
            Dim pg As Document.Page = mDocument.Pages(_PageIndex)
            '1 ポイント = sngZoom ピクセルの画像に描いてから貼る（Mono の libgdiplus は ScaleTransform 下の文字位置がずれるため）
            Dim sngZoom As Single = Math.Min((Me.ClientSize.Width - 16) / pg.Width, (Me.ClientSize.Height - 16) / pg.Height)
            If sngZoom <= 0 Then Exit Sub
            Using bmp As New Bitmap(CInt(pg.Width * sngZoom), CInt(pg.Height * sngZoom))
                bmp.SetResolution(72 * sngZoom, 72 * sngZoom)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.PageUnit = GraphicsUnit.Point
                    pg.Draw(g)
                End Using
                e.Graphics.DrawImageUnscaled(bmp, (Me.ClientSize.Width - bmp.Width) \ 2, (Me.ClientSize.Height - bmp.Height) \ 2)
            End Using
        End Sub
    End Class
End Namespace
