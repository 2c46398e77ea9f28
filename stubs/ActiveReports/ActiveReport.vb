' Stand-in for the reporting library DataDynamics.ActiveReports (not that library): a small report engine with
' only the members MT2412 calls. The layout is this stand-in's own XML (see LoadLayout); every measure is in points.
Namespace DataDynamics.ActiveReports
    ''' <summary>
    ''' 帳票。LoadLayout でレイアウトを読み、Run で DataInitialize を 1 回、FetchData を EOF まで起こして
    ''' ページ（描画項目の並び）を Document に作る。
    ''' </summary>
    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Document.Document
        Private mSections As New Dictionary(Of String, Section)

        '用紙（幅・高さ）と余白（左右・上・下）
        Private msngWidth As Single
        Private msngHeight As Single
        Private msngLeft As Single
        Private msngTop As Single
        Private msngBottom As Single
        Private mstrFontName As String

        '作成中のページと、その中の次に置く位置
        Private mpgPage As Global.DataDynamics.ActiveReports.Document.Page
        Private msngY As Single
        ''' <summary>総ページ数を Run の終わりに入れる描画項目</summary>
        Private mlstPageCount As New List(Of Global.DataDynamics.ActiveReports.Document.DrawItem)

        ''' <summary>
        ''' typ のアセンブリに埋め込まれたレイアウトを読む。
        ''' &lt;Report Width Height Left Top Bottom FontName&gt; の下に &lt;Section Name Height&gt;、その下に順に
        ''' &lt;Label|TextBox|Line Name X Y W H Text FontSize Bold Align Border DataField Summary Visible&gt;。
        ''' Summary は GrandTotal（DataField の数値の総合計）、PageNumber、PageCount。Line は (X,Y) から (X+W,Y+H)。
        ''' </summary>
        Public Sub LoadLayout(ByVal typ As Type, ByVal strResource As String)
            Dim xmlLayout As New Xml.XmlDocument
            Using stmLayout As IO.Stream = typ.Assembly.GetManifestResourceStream(strResource)
                xmlLayout.Load(stmLayout)
            End Using
            Dim xmlRoot As Xml.XmlElement = xmlLayout.DocumentElement
            msngWidth = fncNum(xmlRoot, "Width", 842)
            msngHeight = fncNum(xmlRoot, "Height", 595)
            msngLeft = fncNum(xmlRoot, "Left", 0)
            msngTop = fncNum(xmlRoot, "Top", 0)
            msngBottom = fncNum(xmlRoot, "Bottom", 0)
            mstrFontName = xmlRoot.GetAttribute("FontName")
            mSections.Clear()
            For Each xmlSec As Xml.XmlElement In xmlRoot.SelectNodes("Section")
                Dim sec As Section
                Select Case xmlSec.GetAttribute("Name")
                    Case "ReportHeader" : sec = New ReportHeader
                    Case "PageHeader" : sec = New PageHeader
                    Case "Detail" : sec = New Detail
                    Case "PageFooter" : sec = New PageFooter
                    Case Else : sec = New ReportFooter
                End Select
                sec.Height = fncNum(xmlSec, "Height", 0)
                For Each xmlCtl As Xml.XmlElement In xmlSec.SelectNodes("*")
                    Dim ctl As ARControl
                    Select Case xmlCtl.Name
                        Case "Label" : ctl = New Label
                        Case "TextBox" : ctl = New TextBox
                        Case Else : ctl = New Line
                    End Select
                    With ctl
                        .Name = xmlCtl.GetAttribute("Name")
                        .X = fncNum(xmlCtl, "X", 0)
                        .Y = fncNum(xmlCtl, "Y", 0)
                        .W = fncNum(xmlCtl, "W", 0)
                        .H = fncNum(xmlCtl, "H", 0)
                        .Text = xmlCtl.GetAttribute("Text")
                        .FontSize = fncNum(xmlCtl, "FontSize", 9)
                        .Bold = xmlCtl.GetAttribute("Bold") = "1"
                        .Align = Array.IndexOf({"Left", "Center", "Right"}, xmlCtl.GetAttribute("Align"))
                        .Border = xmlCtl.GetAttribute("Border") = "1"
                        .DataField = xmlCtl.GetAttribute("DataField")
                        .Summary = xmlCtl.GetAttribute("Summary")
                        .Visible = xmlCtl.GetAttribute("Visible") <> "0"
                    End With
                    sec.Controls.Add(ctl)
                Next
                mSections(xmlSec.GetAttribute("Name")) = sec
            Next
        End Sub

        Private Function fncNum(ByVal xmlEl As Xml.XmlElement, ByVal strName As String, ByVal sngDefault As Single) As Single
            If xmlEl.GetAttribute(strName) = "" Then Return sngDefault
            Return Single.Parse(xmlEl.GetAttribute(strName), Globalization.CultureInfo.InvariantCulture)
        End Function

        Public ReadOnly Property Sections(ByVal strName As String) As Section
            Get
                Return mSections(strName)
            End Get
        End Property

        ''' <summary>
        ''' データを最後まで読んでページを作る。ページヘッダーは各ページの先頭、明細は 1 行ごと、レポートフッターは最後。
        ''' </summary>
        Public Sub Run()
            ' Only DataInitialize, FetchData and each section's Format are raised. The library's
            ' ReportStart, ReportEnd, NoData, BeforePrint and AfterPrint events have no
            ' counterpart here, and there are no group sections.
            Dim lstTotal As New List(Of ARControl)
            Dim eArgs As New FetchEventArgs

            Document.Pages.Clear()
            Document.Bookmarks.Clear()
            mlstPageCount.Clear()
            mpgPage = Nothing
            For Each sec As Section In mSections.Values
                ' The only summaries are a grand-total sum, the page number and the page count,
                ' all chosen by one Summary string. The library's SummaryType and SummaryFunc also
                ' give page totals, subtotals, counts, averages and the like.
                lstTotal.AddRange(sec.Controls.Where(Function(c) c.Summary = "GrandTotal"))
            Next
            For Each ctl As ARControl In lstTotal
                ctl.mdecTotal = 0
            Next

            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                eArgs.EOF = False
                RaiseEvent FetchData(Me, eArgs)
                If eArgs.EOF Then Exit Do
                For Each ctl As ARControl In lstTotal
                    Dim decValue As Decimal
                    Decimal.TryParse(Convert.ToString(Fields(ctl.DataField).Value), Globalization.NumberStyles.Number, Nothing, decValue)
                    ctl.mdecTotal += decValue
                Next
                subSection出力(mSections("Detail"))
            Loop
            subSection出力(mSections("ReportFooter"))
            If mpgPage Is Nothing Then subNewPage()
            subDraw(mSections("PageFooter"), msngHeight - msngBottom - mSections("PageFooter").Height)

            For Each item As Global.DataDynamics.ActiveReports.Document.DrawItem In mlstPageCount
                item.Text = CStr(Document.Pages.Count)
            Next
        End Sub

        ''' <summary>区域の値を入れて Format を起こし、入らなければ改ページして置く</summary>
        Private Sub subSection出力(ByVal sec As Section)
            subBind(sec)
            sec.subFormat()
            If Not sec.Visible Then Exit Sub
            ' A section always keeps its layout height and moves whole to a new page. Nothing like
            ' the library's CanGrow or CanShrink sizing happens.
            If mpgPage Is Nothing OrElse msngY + sec.Height > msngHeight - msngBottom - mSections("PageFooter").Height Then subNewPage()
            subPut(sec)
        End Sub

        Private Sub subNewPage()
            If mpgPage IsNot Nothing Then subDraw(mSections("PageFooter"), msngHeight - msngBottom - mSections("PageFooter").Height)
            mpgPage = New Global.DataDynamics.ActiveReports.Document.Page(msngWidth, msngHeight)
            Document.Pages.Add(mpgPage)
            msngY = msngTop
            For Each sec As Section In If(Document.Pages.Count = 1, {mSections("ReportHeader"), mSections("PageHeader")}, {mSections("PageHeader")})
                subBind(sec)
                sec.subFormat()
                If sec.Visible Then subPut(sec)
            Next
        End Sub

        ''' <summary>区域を現在位置に置いて位置を進め、区域のしおりを現在のページで記録する</summary>
        Private Sub subPut(ByVal sec As Section)
            subDraw(sec, msngY)
            msngY += sec.Height
            For Each strBookmark As String In sec.mlstBookmark
                Document.Bookmarks.Add(New KeyValuePair(Of String, Integer)(strBookmark, Document.Pages.Count))
            Next
            sec.mlstBookmark.Clear()
        End Sub

        Private Sub subBind(ByVal sec As Section)
            For Each ctl As ARControl In sec.Controls
                Select Case ctl.Summary
                    Case "GrandTotal"
                        ctl.Text = Format(ctl.mdecTotal, "#,##0")
                    Case "PageNumber"
                        ctl.Text = CStr(Document.Pages.Count)
                    Case Else
                        If ctl.DataField <> "" Then ctl.Text = Convert.ToString(Fields(ctl.DataField).Value)
                End Select
            Next
        End Sub

        ''' <summary>区域の背景と見えるコントロールを描画項目にする</summary>
        Private Sub subDraw(ByVal sec As Section, ByVal sngY As Single)
            Dim items As List(Of Global.DataDynamics.ActiveReports.Document.DrawItem) = mpgPage.Items
            If sec.BackColor.A > 0 Then items.Add(New Global.DataDynamics.ActiveReports.Document.DrawItem(0, msngLeft, sngY, msngWidth - 2 * msngLeft, sec.Height, sec.BackColor))
            For Each ctl As ARControl In sec.Controls
                If Not ctl.Visible Then Continue For
                Dim sngX As Single = msngLeft + ctl.X
                Dim sngTop As Single = sngY + ctl.Y
                If TypeOf ctl Is Line Then
                    items.Add(New Global.DataDynamics.ActiveReports.Document.DrawItem(1, sngX, sngTop, ctl.W, ctl.H, Color.Black, 1))
                    Continue For
                End If
                If ctl.Border Then
                    Dim sngBox As Single() = {0, 0, ctl.W, 0, 0, ctl.H, ctl.W, 0, 0, 0, 0, ctl.H, ctl.W, 0, 0, ctl.H}
                    For intI As Integer = 0 To 12 Step 4
                        items.Add(New Global.DataDynamics.ActiveReports.Document.DrawItem(1, sngX + sngBox(intI), sngTop + sngBox(intI + 1), sngBox(intI + 2), sngBox(intI + 3), Color.Black, 0.5))
                    Next
                End If
                If ctl.Text = "" AndAlso ctl.Summary <> "PageCount" Then Continue For
                Dim item As New Global.DataDynamics.ActiveReports.Document.DrawItem(2, sngX, sngTop, ctl.W, ctl.H, Color.Black) With {
                    .Text = ctl.Text, .FontName = mstrFontName, .FontSize = ctl.FontSize, .Bold = ctl.Bold, .Align = Math.Max(ctl.Align, 0)}
                items.Add(item)
                If ctl.Summary = "PageCount" Then mlstPageCount.Add(item)
            Next
        End Sub
    End Class

    Public Class Field
        Public Value As Object
    End Class

    Public Class FieldCollection
        Private mFields As New Dictionary(Of String, Field)
        Public Sub Add(ByVal strName As String)
            mFields(strName) = New Field
        End Sub
        Default Public ReadOnly Property Item(ByVal strName As String) As Field
            Get
                Return mFields(strName)
            End Get
        End Property
    End Class

    ''' <summary>区域に置くコントロール（位置・大きさはポイント、区域の左上から）</summary>
    Public MustInherit Class ARControl
        Public Name As String
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property DataField As String = ""
        Friend X As Single
        Friend Y As Single
        Friend W As Single
        Friend H As Single
        Friend FontSize As Single
        Friend Bold As Boolean
        ''' <summary>0 左、1 中央、2 右</summary>
        Friend Align As Integer
        Friend Border As Boolean
        Friend Summary As String
        Friend mdecTotal As Decimal
    End Class
    Public Class Label
        Inherits ARControl
    End Class
    Public Class TextBox
        Inherits ARControl
    End Class
    Public Class Line
        Inherits ARControl
    End Class

    Public MustInherit Class Section
        Public ReadOnly Controls As New List(Of ARControl)
        Public Property Visible As Boolean = True
        Public Property BackColor As Color
        Friend Height As Single
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Friend mlstBookmark As New List(Of String)
        ''' <summary>この区域を置くページのしおりに加える</summary>
        Public Sub AddBookmark(ByVal strText As String)
            mlstBookmark.Add(strText)
        End Sub
        Friend Sub subFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class
    Public Class ReportHeader
        Inherits Section
    End Class
    Public Class PageHeader
        Inherits Section
    End Class
    Public Class Detail
        Inherits Section
    End Class
    Public Class PageFooter
        Inherits Section
    End Class
    Public Class ReportFooter
        Inherits Section
    End Class
End Namespace
