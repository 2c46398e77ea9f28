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

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDocument Is Nothing OrElse mDocument.Pages.Count = 0 Then Exit Sub
            Dim pg As Document.Page = mDocument.Pages(_PageIndex)
            Dim g As Graphics = e.Graphics
            Dim sngW As Single = Me.ClientSize.Width * 72 / g.DpiX
            Dim sngH As Single = Me.ClientSize.Height * 72 / g.DpiY
            Dim sngZoom As Single = Math.Min((sngW - 12) / pg.Width, (sngH - 12) / pg.Height)
            g.PageUnit = GraphicsUnit.Point
            g.TranslateTransform((sngW - pg.Width * sngZoom) / 2, (sngH - pg.Height * sngZoom) / 2)
            g.ScaleTransform(sngZoom, sngZoom)
            g.FillRectangle(Brushes.White, 0, 0, pg.Width, pg.Height)
            pg.Draw(g)
        End Sub
    End Class
End Namespace
