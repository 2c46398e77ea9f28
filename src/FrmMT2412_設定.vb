''' <summary>
''' 設定：インストールされたプリンターから 1 つを選ぶ。OK で画面定義ファイルの Xmlプリンター に書き、
''' gstrPrinterNm とヘッダーのプリンター（11）を変える。取消（Esc）では何も変えない。
''' </summary>
Public Class FrmMT2412_設定
    Inherits System.Windows.Forms.Form

    Public lblプリンター As New System.Windows.Forms.Label
    Public lstプリンター As New System.Windows.Forms.ListBox
    Public WithEvents btnOK As New System.Windows.Forms.Button
    Public btn取消 As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "設定"
        Me.ClientSize = New Size(360, 260)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Font = New Font("MS UI Gothic", 11.25!)
        lblプリンター.Text = "プリンター:"
        lblプリンター.SetBounds(10, 10, 340, 22)
        lstプリンター.SetBounds(10, 36, 340, 176)
        ' Each installed printer name is added in the order the printing library returns it, so
        ' the list holds only names that exist on this machine.
        For Each strPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            lstプリンター.Items.Add(strPrinter)
        Next
        ' 空はいつものプリンターを表す
        lstプリンター.SelectedItem = If(gstrPrinterNm = "", New System.Drawing.Printing.PrinterSettings().PrinterName, gstrPrinterNm)
        btnOK.Text = "OK"
        btnOK.SetBounds(180, 222, 80, 28)
        btn取消.Text = "取消"
        btn取消.SetBounds(270, 222, 80, 28)
        btn取消.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lblプリンター, lstプリンター, btnOK, btn取消})
        ' Enter presses btnOK, which runs btnOK_Click.
        Me.AcceptButton = btnOK
        Me.CancelButton = btn取消
    End Sub

    ''' <summary>選んだプリンターを画面定義ファイル（Shift_JIS）とヘッダーへ</summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(mFrmMT2412.XmlData))
        Dim Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim strFile As String = gstrAPL_PATH & gFrmプリント範囲.mstr画面定義_File
        Dim udtXml As mFrmMT2412.XmlData
        ' If no item is selected, the method returns before touching the file, and the dialog
        ' stays open. This happens, for example, when the preselected name is not one of the
        ' listed printers.
        If lstプリンター.SelectedItem Is Nothing Then Exit Sub
        ' The whole definition is read and then written back. Every other field survives, and only
        ' Xmlプリンター changes. Reading and writing both use Shift_JIS so the file keeps one encoding.
        Using XmlReader As New System.IO.StreamReader(strFile, Shift_JIS)
            udtXml = CType(serializer.Deserialize(XmlReader), mFrmMT2412.XmlData)
        End Using
        udtXml.Xmlプリンター = CStr(lstプリンター.SelectedItem)
        ' False means the file is overwritten, not appended to.
        Using XmlWriter As New System.IO.StreamWriter(strFile, False, Shift_JIS)
            serializer.Serialize(XmlWriter, udtXml)
        End Using
        ' The global and the header change only after the write succeeds. If reading or writing
        ' throws, both keep the old printer.
        gstrPrinterNm = udtXml.Xmlプリンター
        ' Header slot 11 holds the printer name. mcntHP_Disp redraws the header so the new name
        ' shows at once.
        gFrmプリント範囲.CntHP.mcntHP_NAME(11) = gstrPrinterNm
        gFrmプリント範囲.CntHP.mcntHP_Disp()
        ' Setting DialogResult closes the modal dialog and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
