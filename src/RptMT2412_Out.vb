' Prints a per-store listing of the shared table gdtbMain, with the inquiry form's search
' conditions and configured column captions in the page header. The constructor loads the layout
' resource and binds each section's controls by position. DataInitialize then fills the header
' labels, registers the unbound fields, resets the counters and sets the progress-bar maximum. The
' engine then calls FetchData for each row: it copies and formats one gdtbMain row into the
' fields, advances mintI and updates the progress display until it signals EOF. Detail_Format runs
' for each printed row to add a bookmark and to alternate the row shading with its own counter i.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class RptMT2412_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Zero-based index of the next gdtbMain row that FetchData will read. It only ever increases
    ''' and DataInitialize does not reset it, so one instance walks the table once.
    ''' </summary>
    Dim mintI As Integer = 0
    ''' <summary>
    ''' Counter that drives the alternating row shading in Detail_Format. The initial 1 is replaced
    ''' with 0 in DataInitialize, so the first printed row counts as even.
    ''' </summary>
    Dim i As Integer = 1
    Dim mintGyo As Integer
    Dim mintDataMax As Integer
    ''' <summary>
    ''' This initializer runs while the instance is constructed, before InitializeReport. gdtbMain
    ''' must therefore already exist when New is called, or a NullReferenceException follows. The
    ''' row count is fixed at that moment, so rows added afterwards are never fetched.
    ''' </summary>
    Dim mintDitailMax As Integer = gdtbMain.Rows.Count
    Dim mintMaxPage As Integer
    Dim mintPage As Integer
    Dim mbln1LinePrint As Boolean
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private lblH19 As DataDynamics.ActiveReports.Label
    Private lblH20 As DataDynamics.ActiveReports.Label
    Private lblH18 As DataDynamics.ActiveReports.Label
    Private lblH17 As DataDynamics.ActiveReports.Label
    Private lblH16 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblH4 As DataDynamics.ActiveReports.Label
    Private lblH5 As DataDynamics.ActiveReports.Label
    Private lblH6 As DataDynamics.ActiveReports.Label
    Private lblH7 As DataDynamics.ActiveReports.Label
    Private lblH8 As DataDynamics.ActiveReports.Label
    Private lblH9 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    Private lblH12 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    Private lblH3 As DataDynamics.ActiveReports.Label
    Private lblH2 As DataDynamics.ActiveReports.Label
    Private lblH1 As DataDynamics.ActiveReports.Label
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private Label19 As DataDynamics.ActiveReports.Label
    Private lblH_TENPO_CD As DataDynamics.ActiveReports.Label
    Private lblH_TENPO_NM As DataDynamics.ActiveReports.Label
    Private lblH21 As DataDynamics.ActiveReports.Label
    Private lblH22 As DataDynamics.ActiveReports.Label
    Private lblH23 As DataDynamics.ActiveReports.Label
    Private lblH24 As DataDynamics.ActiveReports.Label
    Private lblH25 As DataDynamics.ActiveReports.Label
    Private lblH26 As DataDynamics.ActiveReports.Label
    Private lblH27 As DataDynamics.ActiveReports.Label
    Private lblH28 As DataDynamics.ActiveReports.Label
    Private lblH29 As DataDynamics.ActiveReports.Label
    Private lblH30 As DataDynamics.ActiveReports.Label
    Private lbl1 As DataDynamics.ActiveReports.Label
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl6 As DataDynamics.ActiveReports.Label
    Private lbl1Kara As DataDynamics.ActiveReports.Label
    Private lbl2Kara As DataDynamics.ActiveReports.Label
    Private lbl4Kara As DataDynamics.ActiveReports.Label
    Private lbl3Kara As DataDynamics.ActiveReports.Label
    Private lbl1From As DataDynamics.ActiveReports.Label
    Private lbl1To As DataDynamics.ActiveReports.Label
    Private lbl2From As DataDynamics.ActiveReports.Label
    Private lbl2To As DataDynamics.ActiveReports.Label
    Private lbl3From As DataDynamics.ActiveReports.Label
    Private lbl4From As DataDynamics.ActiveReports.Label
    Private lbl3To As DataDynamics.ActiveReports.Label
    Private lbl4To As DataDynamics.ActiveReports.Label
    Private lbl5Kara As DataDynamics.ActiveReports.Label
    Private lbl6Kara As DataDynamics.ActiveReports.Label
    Private lbl5From As DataDynamics.ActiveReports.Label
    Private lbl6From As DataDynamics.ActiveReports.Label
    Private lbl5To As DataDynamics.ActiveReports.Label
    Private lbl6To As DataDynamics.ActiveReports.Label
    Private lbl7 As DataDynamics.ActiveReports.Label
    Private lbl8 As DataDynamics.ActiveReports.Label
    Private lbl7Kara As DataDynamics.ActiveReports.Label
    Private lbl8Kara As DataDynamics.ActiveReports.Label
    Private lbl7From As DataDynamics.ActiveReports.Label
    Private lbl8From As DataDynamics.ActiveReports.Label
    Private lbl7To As DataDynamics.ActiveReports.Label
    Private lbl8To As DataDynamics.ActiveReports.Label
    Private lbl9 As DataDynamics.ActiveReports.Label
    Private lbl10 As DataDynamics.ActiveReports.Label
    Private lbl9Kara As DataDynamics.ActiveReports.Label
    Private lbl9From As DataDynamics.ActiveReports.Label
    Private lbl10From As DataDynamics.ActiveReports.Label
    Private lbl9To As DataDynamics.ActiveReports.Label
    Private lbl10To As DataDynamics.ActiveReports.Label
    Private lbl10Kara As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    Private lbl12 As DataDynamics.ActiveReports.Label
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private txtZAIKO_S As DataDynamics.ActiveReports.TextBox
    Private txtSIIRE As DataDynamics.ActiveReports.TextBox
    Private txtHENPIN As DataDynamics.ActiveReports.TextBox
    Private txtIDO As DataDynamics.ActiveReports.TextBox
    Private txtURI_S As DataDynamics.ActiveReports.TextBox
    Private txtURI_T As DataDynamics.ActiveReports.TextBox
    Private txtROSU As DataDynamics.ActiveReports.TextBox
    Private txtZAIKO As DataDynamics.ActiveReports.TextBox
    Private txtTENPO_CD As DataDynamics.ActiveReports.TextBox
    Private txtTENPO_NM As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_ZAIKO As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_ROSU As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_URI_T As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_URI_S As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_IDO As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_HENPIN As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_SIIRE As DataDynamics.ActiveReports.TextBox
    Private txtTOTAL_ZAIKO_S As DataDynamics.ActiveReports.TextBox
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Line4 As DataDynamics.ActiveReports.Line

    Public Sub New()
        MyBase.New()
        ' Field initializers such as mintDitailMax have already run by this point, because VB runs
        ' them right after MyBase.New and before the rest of the constructor.
        Me.InitializeReport()
    End Sub

    Public Overloads Sub InitializeReport()
        ' Loads the layout from a resource embedded in this type's assembly. The resource name
        ' must match the embedded .rpx exactly, and every CType below depends on the sections and
        ' controls that this layout defines.
        Me.LoadLayout(Me.GetType, "MT2412.RptMT2412_Out.rpx")
        ' Sections are looked up by name, so these strings must match the section names in the
        ' layout.
        Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' Controls are bound by their position in PageHeader.Controls, not by name. If the
        ' layout's control order changes, a field can silently get the wrong control, or the CType
        ' throws InvalidCastException, for example when index 32 is no longer a Line.
        Me.lblH19 = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblH20 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblH18 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblH17 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblH16 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblH4 = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblH5 = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblH6 = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblH7 = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblH8 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblH9 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblH12 = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.PageHeader.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblH3 = CType(Me.PageHeader.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lblH2 = CType(Me.PageHeader.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lblH1 = CType(Me.PageHeader.Controls(19), DataDynamics.ActiveReports.Label)
        Me.txtHead = CType(Me.PageHeader.Controls(20), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(21), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(22), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(23), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(24), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(25), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(26), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(27), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(28), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(29), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(30), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(31), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.PageHeader.Controls(32), DataDynamics.ActiveReports.Line)
        Me.Label19 = CType(Me.PageHeader.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lblH_TENPO_CD = CType(Me.PageHeader.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lblH_TENPO_NM = CType(Me.PageHeader.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lblH21 = CType(Me.PageHeader.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lblH22 = CType(Me.PageHeader.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lblH23 = CType(Me.PageHeader.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lblH24 = CType(Me.PageHeader.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lblH25 = CType(Me.PageHeader.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lblH26 = CType(Me.PageHeader.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lblH27 = CType(Me.PageHeader.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lblH28 = CType(Me.PageHeader.Controls(43), DataDynamics.ActiveReports.Label)
        Me.lblH29 = CType(Me.PageHeader.Controls(44), DataDynamics.ActiveReports.Label)
        Me.lblH30 = CType(Me.PageHeader.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl1 = CType(Me.PageHeader.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.PageHeader.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.PageHeader.Controls(48), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.PageHeader.Controls(49), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.PageHeader.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.PageHeader.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.PageHeader.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.PageHeader.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.PageHeader.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lbl3Kara = CType(Me.PageHeader.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.PageHeader.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.PageHeader.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.PageHeader.Controls(58), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.PageHeader.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.PageHeader.Controls(60), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.PageHeader.Controls(61), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.PageHeader.Controls(62), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.PageHeader.Controls(63), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.PageHeader.Controls(64), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.PageHeader.Controls(65), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.PageHeader.Controls(66), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.PageHeader.Controls(67), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.PageHeader.Controls(68), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.PageHeader.Controls(69), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.PageHeader.Controls(70), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.PageHeader.Controls(71), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.PageHeader.Controls(72), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.PageHeader.Controls(73), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.PageHeader.Controls(74), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.PageHeader.Controls(75), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.PageHeader.Controls(76), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.PageHeader.Controls(77), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.PageHeader.Controls(78), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.PageHeader.Controls(79), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.PageHeader.Controls(80), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.PageHeader.Controls(81), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.PageHeader.Controls(82), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.PageHeader.Controls(83), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.PageHeader.Controls(84), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.PageHeader.Controls(85), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.PageHeader.Controls(86), DataDynamics.ActiveReports.Line)
        Me.lbl12 = CType(Me.PageHeader.Controls(87), DataDynamics.ActiveReports.Label)
        Me.lbl11 = CType(Me.PageHeader.Controls(88), DataDynamics.ActiveReports.Label)
        ' Each section numbers its controls from 0 on its own, so these Detail indices run 0 to 9
        ' independently of the page header's 0 to 88.
        Me.txtZAIKO_S = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtSIIRE = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtHENPIN = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtIDO = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtURI_S = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtURI_T = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtROSU = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtZAIKO = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtTENPO_CD = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTENPO_NM = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.TextBox)
        ' The report-footer controls are bound by position in the same way. Indices 0 to 7 must
        ' stay TextBoxes, 8 a Label and 9 a Line.
        Me.txtTOTAL_ZAIKO = CType(Me.ReportFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_ROSU = CType(Me.ReportFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_URI_T = CType(Me.ReportFooter.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_URI_S = CType(Me.ReportFooter.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_IDO = CType(Me.ReportFooter.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_HENPIN = CType(Me.ReportFooter.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_SIIRE = CType(Me.ReportFooter.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtTOTAL_ZAIKO_S = CType(Me.ReportFooter.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.Label7 = CType(Me.ReportFooter.Controls(8), DataDynamics.ActiveReports.Label)
        Me.Line4 = CType(Me.ReportFooter.Controls(9), DataDynamics.ActiveReports.Line)

    End Sub

#Region "初期処理"
    ''' <summary>
    ''' The engine raises DataInitialize once, before the first FetchData. All labels, field
    ''' registrations and counters that FetchData and Detail_Format rely on must be ready here.
    ''' </summary>
    Private Sub RptMT2412_Out_DataInitialize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DataInitialize
        ' Reads controls on the inquiry form held in Frm問合せ. That form must still be alive at this
        ' point, or the member accesses inside throw NullReferenceException.
        sub検索条件設定処理()
        subヘッダー項目設定処理()
        ReportFooter.Visible = True

        ' These are unbound fields. Each name is registered once here, before any value is
        ' assigned, and these are the keys that the assignments below and FetchData write to.
        Fields.Add("PGMID")
        Fields.Add("VER")
        Fields.Add("SEQ")
        Fields.Add("DATE")
        Fields.Add("TITLE")
        Fields.Add("TENPO_CD")
        Fields.Add("TENPO_NM")
        Fields.Add("ZAIKO_S")
        Fields.Add("SIIRE")
        Fields.Add("HENPIN")
        Fields.Add("IDO")
        Fields.Add("URI_S")
        Fields.Add("URI_T")
        Fields.Add("ROSU")
        Fields.Add("ZAIKO")

        ' Restarting at 0 makes the first row take the Gainsboro shading, because 0 Mod 2 = 0. The
        ' field's initial value of 1 is never used for shading.
        i = 0

        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        ' These four fields are set once and are not touched by FetchData, so every record carries
        ' the same program id, version, sequence and timestamp.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' With "#######0", a value of 42 gives "42" and 0 gives "0". Only the last digit is
        ' forced, and there are no group separators or leading zeros.
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' Now is read only once, at initialization, so every page shows the same print time. The
        ' label text and the Japanese unit characters in the pattern are copied around the date
        ' and time parts.
        Fields("DATE").Value = Format(Now(), "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        ' Slot 0 of the progress array gets the total row count. FetchData writes the running
        ' count into slot 1, so the display moves from 0 up to this maximum.
        gcntFP.mcntFPintPbar(0) = mintDitailMax

    End Sub

#Region "データセット取得"
    Private Sub RptMT2412_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        ' The test is equivalent to mintI >= mintDitailMax. With 3 rows, calls read rows 0, 1 and
        ' 2, and the fourth call sets EOF. With 0 rows the very first call ends the report, and no
        ' detail rows are printed.
        If mintI > mintDitailMax - 1 Then
            eArgs.EOF = True
            Exit Sub
        End If

        ' Reads the row at the current index. The source columns TENPOCD and TENPONM are spelled
        ' differently from the report fields TENPO_CD and TENPO_NM they fill.
        With gdtbMain.Rows(mintI)

            ' The title is rewritten for every record from gHeaderTitle rather than once in
            ' DataInitialize, so it holds whatever gHeaderTitle contains while the rows are
            ' fetched.
            Fields("TITLE").Value = gHeaderTitle

            ' "####0" prints the store code without separators: 7 becomes "7" and 12345 becomes
            ' "12345".
            Fields("TENPO_CD").Value = Format(.Item("TENPOCD"), "####0")
            Fields("TENPO_NM").Value = .Item("TENPONM")
            ' Each quantity becomes a string with thousands separators: 1234567 becomes
            ' "1,234,567", 0 becomes "0" and -2500 becomes "-2,500". The fields therefore carry
            ' text, not numbers, into the layout.
            Fields("ZAIKO_S").Value = Format(.Item("ZAIKO_S"), "###,###,##0")
            Fields("SIIRE").Value = Format(.Item("SIIRE"), "###,###,##0")
            Fields("HENPIN").Value = Format(.Item("HENPIN"), "###,###,##0")
            Fields("IDO").Value = Format(.Item("IDO"), "###,###,##0")
            Fields("URI_S").Value = Format(.Item("URI_S"), "###,###,##0")
            Fields("URI_T").Value = Format(.Item("URI_T"), "###,###,##0")
            Fields("ROSU").Value = Format(.Item("ROSU"), "###,###,##0")
            Fields("ZAIKO").Value = Format(.Item("ZAIKO"), "###,###,##0")


        End With

        ' The index advances only after the row has been copied. The next call then reads the
        ' following row, and the EOF test sees how many rows have already been delivered.
        mintI = mintI + 1

            ' Slot 1 receives the number of rows fetched so far. After the second of 3 rows the
            ' progress shows 2 of 3, and it reaches the maximum on the last row.
            gcntFP.mcntFPintPbar(1) = mintI
            Call gcntFP.cntsubFP_Disp(6)

            ' Returning EOF = False tells the engine that the fields just filled form a valid
            ' record, and that it should call FetchData again for the next one.
            eArgs.EOF = False


    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Runs each time a Detail section is formatted for a record. This is where per-row decoration
    ''' is added on top of the values FetchData supplied.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format

        ' The bookmark is built from whatever the two detail text boxes hold when this section
        ' formats. For code "105" and name "Shop", it reads "(店舗：105)Shop".
        Me.Detail.AddBookmark("(店舗：" + txtTENPO_CD.Text + ")" + txtTENPO_NM.Text)

        With Detail
            ' Even counts are shaded and odd counts are not. Since i starts at 0, rows 1, 3, 5 get
            ' Gainsboro and rows 2, 4, 6 keep the default, giving a striped listing.
            If i Mod 2 = 0 Then
                .BackColor = System.Drawing.Color.Gainsboro
            Else
                ' Color is a structure, so assigning Nothing gives Color.Empty, meaning no fill
                ' colour is set on this row. The shaded colour from the previous row does not
                ' carry over.
                .BackColor = Nothing
            End If
        End With

        ' The counter moves on only after the colour has been chosen, so the parity test above
        ' always sees the position of the current row.
        i += 1

    End Sub

    ''' <summary>
    ''' Copies the 30 configured column captions into the header labels, with caption N going to
    ''' label lblHN. The mapping is by name, so it is unaffected by the jumbled order in which the
    ''' labels are declared and bound.
    ''' </summary>
    Private Sub subヘッダー項目設定処理()
        ' Always reads element 1 of the caption array, so that element must be filled before the
        ' report runs.
        Dim j As Integer = 1
        lblH1.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm1
        lblH2.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm2
        lblH3.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm3
        lblH4.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm4
        lblH5.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm5
        lblH6.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm6
        lblH7.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm7
        lblH8.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm8
        lblH9.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm10
        lblH11.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm11
        lblH12.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm12
        lblH13.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm13
        lblH14.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm14
        lblH15.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm15
        lblH16.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm16
        lblH17.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm17
        lblH18.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm18
        lblH19.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm19
        lblH20.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm20
        lblH21.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm21
        lblH22.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm22
        lblH23.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm23
        lblH24.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm24
        lblH25.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm25
        lblH26.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm26
        lblH27.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm27
        lblH28.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm28
        lblH29.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm29
        lblH30.Text = gudt帳票ヘッダー項目Data(j).mstrHeaderNm30

    End Sub

    ''' <summary>
    ''' Copies the captions and entered values from the inquiry form into ten condition groups in
    ''' the page header. Each group has a caption label, a From value and, for range conditions, a
    ''' separator and a To value.
    ''' </summary>
    Private Sub sub検索条件設定処理()
        ' Takes a typed local reference to the form stored in Frm問合せ, so its specific controls can
        ' be read directly.
        Dim FR As FrmMT2412_問合せ = Frm問合せ

        ' Groups 1 and 2 are ranges. The caption, From value, separator and To value are all
        ' shown, for example the month range and the store range.
        lbl1.Visible = True
        lbl1From.Visible = True
        lbl1Kara.Visible = True
        lbl1To.Visible = True
        lbl1.Text = FR.lbl年月.Text
        lbl1From.Text = FR.lbl年月From.Text
        lbl1To.Text = FR.lbl年月To.Text

        lbl2.Visible = True
        lbl2From.Visible = True
        lbl2Kara.Visible = True
        lbl2To.Visible = True
        lbl2.Text = FR.lbl店舗.Text
        lbl2From.Text = FR.txt店舗From.Text
        lbl2To.Text = FR.txt店舗To.Text


        ' Groups 3 to 8 are single-value conditions. The separator and To label are hidden, and
        ' only the caption and the From value carry text.
        lbl3.Visible = True
        lbl3From.Visible = True
        lbl3Kara.Visible = False
        lbl3To.Visible = False
        lbl3.Text = FR.lblCond.Text
        lbl3From.Text = FR.txtcond.Text

        lbl4.Visible = True
        lbl4From.Visible = True
        lbl4Kara.Visible = False
        lbl4To.Visible = False
        lbl4.Text = FR.lbl部門.Text
        lbl4From.Text = FR.txt部門.Text

        lbl5.Visible = True
        lbl5From.Visible = True
        lbl5Kara.Visible = False
        lbl5To.Visible = False
        lbl5.Text = FR.Label9.Text
        lbl5From.Text = FR.txt最終仕入日.Text

        lbl6.Visible = True
        lbl6From.Visible = True
        lbl6Kara.Visible = False
        lbl6To.Visible = False
        lbl6.Text = FR.Label11.Text
        lbl6From.Text = FR.txt最終売上日.Text

        lbl7.Visible = True
        lbl7From.Visible = True
        lbl7Kara.Visible = False
        lbl7To.Visible = False
        lbl7.Text = FR.Label10.Text
        lbl7From.Text = FR.txt仕入先.Text

        lbl8.Visible = True
        lbl8From.Visible = True
        lbl8Kara.Visible = False
        lbl8To.Visible = False
        lbl8.Text = FR.Label12.Text
        lbl8From.Text = FR.txtメーカー.Text

        ' Groups 9 and 10 are shown or hidden together, depending only on whether the form's
        ' lblDkin is visible. Even when shown, they display a single value without a separator or
        ' To part.
        If FR.lblDkin.Visible = False Then
            lbl9.Visible = False
            lbl9From.Visible = False
            lbl9Kara.Visible = False
            lbl9To.Visible = False
            lbl10.Visible = False
            lbl10From.Visible = False
            lbl10Kara.Visible = False
            lbl10To.Visible = False
        Else
            lbl9.Visible = True
            lbl9From.Visible = True
            lbl9Kara.Visible = False
            lbl9To.Visible = False
            lbl10.Visible = True
            lbl10From.Visible = True
            lbl10Kara.Visible = False
            lbl10To.Visible = False
        End If

        ' The texts for groups 9 and 10 are copied whatever their visibility, so hidden labels
        ' still hold the form's current values.
        lbl9.Text = FR.lblDkin.Text
        lbl9From.Text = FR.txtdkin.Text

        lbl10.Text = FR.lblUkin.Text
        lbl10From.Text = FR.txtukin.Text


        ' Clears only this local reference. The form object held in Frm問合せ is left as it is.
        FR = Nothing
    End Sub

End Class
