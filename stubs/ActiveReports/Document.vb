' Stand-in for the reporting library DataDynamics.ActiveReports (not that library): the pages a run makes, drawn
' from one list of drawing items to the screen and the printer (System.Drawing) and to PDF (PDFsharp).
Namespace DataDynamics.ActiveReports.Document
    ''' <summary>Run が作ったページとしおり。印刷と PDF 書出しを持つ。</summary>
    Public Class Document
        Public ReadOnly Pages As New List(Of Page)
        ''' <summary>しおりの文字とページ番号（1 から）</summary>
        Public ReadOnly Bookmarks As New List(Of KeyValuePair(Of String, Integer))

        ''' <summary>プリンター strPrinterNm（空なら既定のプリンター）へ全ページを印刷する</summary>
        Public Sub Print(ByVal strPrinterNm As String)
            ' Takes a printer name and prints at once, with no print dialog and no progress
            ' window. This differs from the library's Print, which takes flags that choose whether
            ' those dialogs are shown.
            Dim intPage As Integer = 0
            Using pd As New System.Drawing.Printing.PrintDocument
                If strPrinterNm <> "" Then pd.PrinterSettings.PrinterName = strPrinterNm
                pd.DefaultPageSettings.Landscape = Pages(0).Width > Pages(0).Height
                pd.PrintController = New System.Drawing.Printing.StandardPrintController
                AddHandler pd.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                             e.Graphics.PageUnit = GraphicsUnit.Point
                                             Pages(intPage).Draw(e.Graphics)
                                             intPage += 1
                                             e.HasMorePages = intPage < Pages.Count
                                         End Sub
                pd.Print()
            End Using
        End Sub

        ''' <summary>全ページを PDF ファイル strFile に書く（日本語は IPA ゴシック、しおりはアウトライン）</summary>
        Public Sub SavePdf(ByVal strFile As String)
            ' The library's Document has no such member; its PDF output comes from a separate
            ' PdfExport class.
            If Not TypeOf GlobalFontSettings.FontResolver Is IpaFontResolver Then GlobalFontSettings.FontResolver = New IpaFontResolver
            Using pdf As New PdfDocument
                For Each pg As Page In Pages
                    Dim pdfPage As PdfPage = pdf.AddPage()
                    pdfPage.Width = XUnit.FromPoint(pg.Width)
                    pdfPage.Height = XUnit.FromPoint(pg.Height)
                    Using xg As XGraphics = XGraphics.FromPdfPage(pdfPage)
                        pg.Draw(xg)
                    End Using
                Next
                For Each bm As KeyValuePair(Of String, Integer) In Bookmarks
                    pdf.Outlines.Add(bm.Key, pdf.Pages(bm.Value - 1))
                Next
                pdf.Save(strFile)
            End Using
        End Sub
    End Class

    ''' <summary>1 ページ：大きさ（ポイント）と描画項目の並び</summary>
    Public Class Page
        Public ReadOnly Width As Single
        Public ReadOnly Height As Single
        Friend ReadOnly Items As New List(Of DrawItem)

        Friend Sub New(ByVal sngWidth As Single, ByVal sngHeight As Single)
            Width = sngWidth
            Height = sngHeight
        End Sub

        ''' <summary>g（単位はポイントにしておく）へ描く</summary>
        Public Sub Draw(ByVal g As Graphics)
            For Each item As DrawItem In Items
                Select Case item.Kind
                    Case 0
                        Using br As New SolidBrush(item.Color)
                            g.FillRectangle(br, item.X, item.Y, item.W, item.H)
                        End Using
                    Case 1
                        Using pn As New Pen(item.Color, item.Weight)
                            g.DrawLine(pn, item.X, item.Y, item.X + item.W, item.Y + item.H)
                        End Using
                    Case Else
                        Using fnt As New Font(item.FontName, item.FontSize, If(item.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point),
                              br As New SolidBrush(item.Color), sf As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
                            sf.Alignment = CType(item.Align, StringAlignment)
                            sf.LineAlignment = StringAlignment.Center
                            g.DrawString(item.Text, fnt, br, New RectangleF(item.X, item.Y, item.W, item.H), sf)
                        End Using
                End Select
            Next
        End Sub

        Friend Sub Draw(ByVal xg As XGraphics)
            For Each item As DrawItem In Items
                Dim xcol As XColor = XColor.FromArgb(item.Color.ToArgb)
                Select Case item.Kind
                    Case 0
                        xg.DrawRectangle(New XSolidBrush(xcol), item.X, item.Y, item.W, item.H)
                    Case 1
                        xg.DrawLine(New XPen(xcol, item.Weight), item.X, item.Y, item.X + item.W, item.Y + item.H)
                    Case Else
                        xg.DrawString(item.Text, New XFont(item.FontName, item.FontSize, If(item.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular)),
                                      New XSolidBrush(xcol), New XRect(item.X, item.Y, item.W, item.H),
                                      {XStringFormats.CenterLeft, XStringFormats.Center, XStringFormats.CenterRight}(item.Align))
                End Select
            Next
        End Sub
    End Class

    ''' <summary>描画項目：Kind 0 塗り、1 線（(X,Y) から (X+W,Y+H)）、2 文字（枠の中に Align 0 左 1 中央 2 右、上下中央）</summary>
    Friend Class DrawItem
        Public Kind As Integer
        Public X As Single
        Public Y As Single
        Public W As Single
        Public H As Single
        Public Color As Color
        Public Weight As Single
        Public Text As String
        Public FontName As String
        Public FontSize As Single
        Public Bold As Boolean
        Public Align As Integer

        Public Sub New(ByVal intKind As Integer, ByVal sngX As Single, ByVal sngY As Single, ByVal sngW As Single, ByVal sngH As Single,
                       ByVal col As Color, Optional ByVal sngWeight As Single = 0)
            Kind = intKind
            X = sngX
            Y = sngY
            W = sngW
            H = sngH
            Color = col
            Weight = sngWeight
        End Sub
    End Class

    ''' <summary>どの書体名にも IPA ゴシックを返す（太字は擬似）</summary>
    Friend Class IpaFontResolver
        Implements IFontResolver

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' Every family name resolves to the one IPA Gothic file. PDF text therefore ignores
            ' the item's FontName, while the screen and printer paths use it.
            Return New FontResolverInfo("IPAGothic", isBold, isItalic)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return IO.File.ReadAllBytes("/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf")
        End Function
    End Class
End Namespace
