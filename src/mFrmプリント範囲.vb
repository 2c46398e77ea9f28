''' <summary>
''' 条件入力画面。レイアウトデータ（gudt項目Data）から店舗・年月・日付・部門・商品を並べ、入力を確かめ、
''' ファンクションキーを Frmプリント範囲_Out で知らせる。問合せの間ずっとモーダルで開いている。
''' </summary>
Public Class mFrmプリント範囲
    Inherits System.Windows.Forms.Form

#Region "公開項目"
    ''' <summary>
    ''' Layout rows are indexed by the C_ item constants (1 store, 2 month, 3 date, 6 department, 9
    ''' product). Row 11 supplies the staff code's byte limit.
    ''' </summary>
    Public gudt項目Data() As udt項目Data
    Public gudtCommandData() As udtCommandData
    Public gudtチェックボックス項目Data() As udtBox項目Data
    Public gudtラジオボックス項目Data() As udtBox項目Data
    Public mstr画面定義_File As String
    Public mcnnMate As Npgsql.NpgsqlConnection
    Public gobjCommDB As cls共通.mclsCommDB
    ''' <summary>99999 のとき店舗範囲を入力できる</summary>
    Public intIn処理店舗 As Integer
    ''' <summary>担当者（表示のたびにモジュールの値から始まる）</summary>
    Public glngIni担当者 As Long
    Public mblnERR_On As Boolean
    Public mblnChk_Cancel As Boolean
    ''' <summary>
    ''' Indexes 1 to 24 mirror key numbers: F1 to F12 are 1 to 12, and Shift+F1 to Shift+F12 are 13
    ''' to 24. Index 0 is not read.
    ''' </summary>
    Public Fkey(24) As Boolean

    ''' <summary>
    ''' Raised for every enabled key number other than 3 and 13, after the inputs have been
    ''' rechecked.
    ''' </summary>
    Public Event Frmプリント範囲_Out(ByVal e As Integer)
    Public Event Frmプリント範囲_ShownGo()
#End Region

#Region "コントロール"
    Public WithEvents CntHP As New cntHaedPanel.cntHeadPanel
    Public WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel
    Public lbl店舗 As New System.Windows.Forms.Label
    Public WithEvents txt店舗From As New NnsTextBox.NnsTextBox
    Public WithEvents txt店舗To As New NnsTextBox.NnsTextBox
    Public lbl店舗NmFrom As New System.Windows.Forms.Label
    Public lbl店舗NmTo As New System.Windows.Forms.Label
    Public lbl年月 As New System.Windows.Forms.Label
    Public WithEvents txt年月From As New NnsTextBox.NnsTextBox
    Public lbl日付 As New System.Windows.Forms.Label
    Public WithEvents txt日付From As New NnsTextBox.NnsTextBox
    Public WithEvents txt日付To As New NnsTextBox.NnsTextBox
    Public lbl部門 As New System.Windows.Forms.Label
    Public WithEvents txt部門From As New NnsTextBox.NnsTextBox
    Public lbl部門NmFrom As New System.Windows.Forms.Label
    Public lbl商品 As New System.Windows.Forms.Label
    Public WithEvents txt商品From As New NnsTextBox.NnsTextBox
    Public lbl商品NmFrom As New System.Windows.Forms.Label
    Public gbxチェック1 As New System.Windows.Forms.GroupBox
    Public chk1_1 As New System.Windows.Forms.CheckBox
    Public chk1_2 As New System.Windows.Forms.CheckBox
#End Region

    ''' <summary>
    ''' These numbers are both indexes into gudt項目Data and the Tag of each text box. txt_Enter and
    ''' the error message use them to find the layout row.
    ''' </summary>
    Private Const C_店舗 As Integer = 1
    Private Const C_年月 As Integer = 2
    Private Const C_日付 As Integer = 3
    Private Const C_部門 As Integer = 6
    Private Const C_商品 As Integer = 9
    Private Const C_F中止 As Integer = 3
    ''' <summary>
    ''' 13 is Shift+F1, because the KeyDown handler adds 12 for Shift.
    ''' </summary>
    Private Const C_F担当 As Integer = 13

    ''' <summary>
    ''' Layout is applied on the first Shown only. Later showings just reset the values.
    ''' </summary>
    Private mblnLaidOut As Boolean
    ''' <summary>
    ''' Set by any change to the month text, including the code's own writes, so code that writes
    ''' the month clears it afterwards.
    ''' </summary>
    Private mblnMonthChanged As Boolean

    Public Sub New()
        Me.Text = gstrPGMID
        Me.ClientSize = New Size(1016, 720)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.KeyPreview = True
        Me.BackColor = Color.FromArgb(224, 224, 224)
        CntHP.Location = New Point(0, 0)
        CntFP.Location = New Point(0, 620)
        gbxチェック1.Controls.Add(chk1_1)
        gbxチェック1.Controls.Add(chk1_2)
        gbxチェック1.Visible = False
        Me.Controls.AddRange(New Control() {CntHP, CntFP, lbl店舗, txt店舗From, lbl店舗NmFrom, txt店舗To, lbl店舗NmTo,
            lbl年月, txt年月From, lbl日付, txt日付From, txt日付To, lbl部門, txt部門From, lbl部門NmFrom,
            lbl商品, txt商品From, lbl商品NmFrom, gbxチェック1})
        ' Only direct children are touched. Labels and input boxes get the bold font and start
        ' hidden until layout shows the Flag 1 items, while the header, footer and group box keep
        ' their own settings.
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is System.Windows.Forms.Label OrElse TypeOf ctl Is NnsTextBox.NnsTextBox Then
                ctl.Font = New Font("MS UI Gothic", 11.25!, FontStyle.Bold)
                ctl.Visible = False
                If TypeOf ctl Is NnsTextBox.NnsTextBox Then
                    With CType(ctl, NnsTextBox.NnsTextBox)
                        .NnsSelAll = True
                        .NnsNextFocus = True
                        .TextAlign = HorizontalAlignment.Right
                    End With
                End If
            End If
        Next
    End Sub

#Region "画面表示"
    Private Sub mFrmプリント範囲_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Each showing starts from the module's staff code, so a change made with Shift+F1 lasts
        ' only until the form is shown again.
        glngIni担当者 = ModMT2412_Main.glngIni担当者
        ' Raised before layout, so a handler can still fill in the layout data that is read just
        ' below.
        RaiseEvent Frmプリント範囲_ShownGo()
        If Not mblnLaidOut Then
            sub項目配置(C_店舗, lbl店舗, txt店舗From, txt店舗To, lbl店舗NmFrom, lbl店舗NmTo)
            sub項目配置(C_年月, lbl年月, txt年月From, Nothing, Nothing, Nothing)
            sub項目配置(C_日付, lbl日付, txt日付From, txt日付To, Nothing, Nothing)
            sub項目配置(C_部門, lbl部門, txt部門From, Nothing, lbl部門NmFrom, Nothing)
            sub項目配置(C_商品, lbl商品, txt商品From, Nothing, lbl商品NmFrom, Nothing)
            With gudtチェックボックス項目Data(1)
                ' The group box appears only when check-box row 1 has flag 1, and each check box
                ' is shown by its own flag.
                gbxチェック1.Visible = .mintFlag = 1
                gbxチェック1.Text = Trim(.mstrGbxNm)
                gbxチェック1.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
                chk1_1.SetBounds(.mintchkNm1_X, .mintchkNm1_Y, 150, 24)
                chk1_1.Text = Trim(.mstrchkNm1)
                chk1_1.Visible = .mblnchkNm1Flag
                chk1_2.SetBounds(.mintchkNm2_X, .mintchkNm2_Y, 150, 24)
                chk1_2.Text = Trim(.mstrchkNm2)
                chk1_2.Visible = .mblnchkNm2Flag
            End With
            mblnLaidOut = True
        End If
        sub初期値設定()
        ' Focus goes to the first visible, enabled box in this order. The store From box is
        ' skipped when it is disabled for a fixed store.
        For Each txt As NnsTextBox.NnsTextBox In {txt店舗From, txt店舗To, txt年月From, txt日付From, txt部門From, txt商品From}
            If txt.Visible AndAlso txt.Enabled Then
                txt.Focus()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>レイアウトの 1 項目を置く。Flag 1 の項目だけを表示し、To は ToTxtFlag 1 のときだけ</summary>
    Private Sub sub項目配置(ByVal intItem As Integer, ByVal lbl As System.Windows.Forms.Label, ByVal txtFrom As NnsTextBox.NnsTextBox,
                        ByVal txtTo As NnsTextBox.NnsTextBox, ByVal lblNmFrom As System.Windows.Forms.Label, ByVal lblNmTo As System.Windows.Forms.Label)
        With gudt項目Data(intItem)
            ' Width allows 11 pixels per byte with a floor of 7 bytes, plus 10. A limit of 5 gives
            ' 7 × 11 + 10 = 87, and a limit of 8 gives 98.
            Dim intWidth As Integer = Math.Max(.mintNnsMaxByte, 7) * 11 + 10
            ' The 150-pixel label sits at PosX, so the From box starts right after it. Boxes are
            ' raised 2 pixels to line up with the label text.
            Dim intX As Integer = .mintPosX + 150
            lbl.Text = Trim(.mstrName)
            lbl.SetBounds(.mintPosX, .mintPosY, 150, 22)
            lbl.Visible = .mintFlag = 1
            txtFrom.SetBounds(intX, .mintPosY - 2, intWidth, 22)
            txtFrom.NnsMaxByte = .mintNnsMaxByte
            txtFrom.Tag = intItem
            txtFrom.Visible = .mintFlag = 1
            ' intX advances past each placed control. With PosX 20 and width 87, From sits at 170,
            ' its name label at 261, To at 491 and the To name label at 582.
            intX += intWidth
            If lblNmFrom IsNot Nothing Then
                lblNmFrom.SetBounds(intX + 4, .mintPosY, 200, 22)
                lblNmFrom.Visible = txtFrom.Visible
                intX += 204
            End If
            If txtTo IsNot Nothing Then
                txtTo.SetBounds(intX + 30, .mintPosY - 2, intWidth, 22)
                txtTo.NnsMaxByte = .mintNnsMaxByte
                txtTo.Tag = intItem
                ' The To box needs both Flag 1 and ToTxtFlag 1.
                txtTo.Visible = .mintFlag = 1 And .mintToTxtFlag = 1
                If lblNmTo IsNot Nothing Then
                    lblNmTo.SetBounds(intX + 34 + intWidth, .mintPosY, 200, 22)
                    lblNmTo.Visible = txtTo.Visible
                End If
            End If
        End With
    End Sub

    ''' <summary>すべての項目を開始値に戻す</summary>
    Private Sub sub初期値設定()
        txt店舗From.Text = CStr(gudt項目Data(C_店舗).mlngInitFrom)
        txt店舗To.Text = CStr(gudt項目Data(C_店舗).mlngInitTo)
        ' The store From box is editable only in all-store mode (99999). Otherwise it is fixed to
        ' gintIni処理店舗.
        txt店舗From.Enabled = intIn処理店舗 = 99999
        If intIn処理店舗 <> 99999 Then txt店舗From.Text = CStr(gintIni処理店舗)
        ' Integer division by 100 drops the day from the yyyymmdd start date, leaving yyyymm,
        ' which the format shows as yyyy/MM.
        txt年月From.Text = Format(gintSTART_Date \ 100, "0000/00")
        sub日付範囲設定()
        txt部門From.Text = CStr(gudt項目Data(C_部門).mlngInitFrom)
        txt商品From.Text = CStr(gudt項目Data(C_商品).mlngInitFrom)
        ' Cleared because the writes above fire TextChanged on the month box.
        mblnMonthChanged = False
        ' Running the check here fills the name labels and sets the footer message for the
        ' starting values.
        fnc入力チェック()
    End Sub
#End Region

#Region "入力チェック"
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txt店舗From.Enter, txt店舗To.Enter, txt年月From.Enter,
            txt日付From.Enter, txt日付To.Enter, txt部門From.Enter, txt商品From.Enter
        ' While an error is flagged, the error message stays in the footer instead of the item's
        ' guide text.
        If mblnERR_On Then Exit Sub
        CntFP.mcntFPstrMsg = Trim(gudt項目Data(CInt(CType(sender, Control).Tag)).mstrMemo1)
        CntFP.cntsubFP_Disp(5)
    End Sub

    Private Sub txt年月From_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt年月From.TextChanged
        mblnMonthChanged = True
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt店舗From.Leave, txt店舗To.Leave, txt年月From.Leave,
            txt日付From.Leave, txt日付To.Leave, txt部門From.Leave, txt商品From.Leave
        ' Dates are recomputed only when leaving the month box after an edit that parses.
        ' Hand-edited dates therefore survive leaving any other box, and a bad month keeps the old
        ' dates.
        If sender Is txt年月From AndAlso mblnMonthChanged AndAlso fnc年月(txt年月From.Text) > 0 Then
            sub日付範囲設定()
        End If
        mblnMonthChanged = False
        fnc入力チェック()
    End Sub

    ''' <summary>数字の項目は数字だけを受け付ける</summary>
    Private Sub txt数字_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt店舗From.KeyPress, txt店舗To.KeyPress,
            txt部門From.KeyPress, txt商品From.KeyPress
        ' Control characters such as Backspace pass through, and every other non-digit is dropped.
        If Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then e.Handled = True
    End Sub

    ''' <summary>年月（yyyy/MM）を yyyymm に。正しくないときは 0</summary>
    Private Function fnc年月(ByVal strText As String) As Integer
        Dim dtm As Date
        ' Slashes are removed first, so both yyyy/MM and yyyymm parse. A month of 13 fails and
        ' yields 0.
        If Date.TryParseExact(strText.Replace("/", ""), "yyyyMM", Nothing, Globalization.DateTimeStyles.None, dtm) Then
            Return CInt(Format(dtm, "yyyyMM"))
        End If
        Return 0
    End Function

    ''' <summary>年月から締日に応じた日付範囲を日付 From–To へ</summary>
    Private Sub sub日付範囲設定()
        ' Fiscal start and closing day are refreshed on the shared date object before each range
        ' calculation.
        With gobj日付管理
            .mint期首 = gint期首
            .mint締日 = gint締日
            .mintStart年月度 = fnc年月(txt年月From.Text)
            .mintEnd年月度 = .mintStart年月度
            ' Leaves the date boxes untouched when the month cannot be parsed.
            If .mintStart年月度 = 0 Then Exit Sub
            .Fnc年月範囲取得()
            ' Rewriting the month normalizes it to yyyy/MM. This fires TextChanged, which both
            ' callers clear afterwards.
            txt年月From.Text = Format(.mintStart年月度, "0000/00")
            txt日付From.Text = Format(.mintStart月日付, "0000/00/00")
            txt日付To.Text = Format(.mintEnd月日付, "0000/00/00")
        End With
    End Sub

    ''' <summary>日付（yyyy/MM/dd または yyyymmdd）を yyyymmdd に。正しくないときは 0</summary>
    Private Function fnc日付(ByVal txt As NnsTextBox.NnsTextBox) As Integer
        Dim dtm As Date
        If Date.TryParseExact(txt.Text.Replace("/", ""), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dtm) Then
            ' A valid date is written back in yyyy/MM/dd form, so yyyymmdd input is normalized as
            ' a side effect.
            txt.Text = Format(dtm, "yyyy/MM/dd")
            Return CInt(Format(dtm, "yyyyMMdd"))
        End If
        Return 0
    End Function

    ''' <summary>数字の項目。空は 0 とし、数字でないときは -1</summary>
    Private Function fnc数値(ByVal txt As NnsTextBox.NnsTextBox) As Long
        Dim lngValue As Long
        ' An empty box is written back as 0 and read as 0.
        If txt.Text.Trim = "" Then txt.Text = "0"
        ' Non-numbers and negatives give -1 and leave the text as typed. Valid values are
        ' rewritten without leading zeros, so 007 becomes 7.
        If Not Long.TryParse(txt.Text, lngValue) OrElse lngValue < 0 Then Return -1
        txt.Text = CStr(lngValue)
        Return lngValue
    End Function

    ''' <summary>
    ''' 全項目を確かめて名称を表示する。最初の誤りで mblnERR_On と案内メッセージを立て、正しければ両方を消す。
    ''' </summary>
    Public Function fnc入力チェック() As Boolean
        Dim txtErr As NnsTextBox.NnsTextBox = Nothing
        ' Every box is parsed first, which also normalizes its text, before names are looked up or
        ' an error is chosen.
        Dim lngTenpoFrom As Long = fnc数値(txt店舗From)
        Dim lngTenpoTo As Long = fnc数値(txt店舗To)
        Dim lngBumon As Long = fnc数値(txt部門From)
        Dim lngSyohn As Long = fnc数値(txt商品From)
        Dim intDateFrom As Integer = fnc日付(txt日付From)
        Dim intDateTo As Integer = fnc日付(txt日付To)

        ' With a fixed store, the range collapses to that single store.
        If intIn処理店舗 <> 99999 Then lngTenpoTo = lngTenpoFrom
        ' Store lookups use the last five digits (123456 Mod 100000 = 23456), and department
        ' lookups use the last four. A missing master row shows as an empty name.
        lbl店舗NmFrom.Text = If(lngTenpoFrom < 0, "", If(gFrmMs_Get.Fnc店舗名_Get(gintIni会社, CInt(lngTenpoFrom Mod 100000)), ""))
        lbl店舗NmTo.Text = If(lngTenpoTo < 0, "", If(gFrmMs_Get.Fnc店舗名_Get(gintIni会社, CInt(lngTenpoTo Mod 100000)), ""))
        lbl部門NmFrom.Text = If(lngBumon <= 0, "", If(gFrmMs_Get.Fnc部門名_Get(gintIni会社, CInt(lngBumon Mod 10000)), ""))
        lbl商品NmFrom.Text = ""
        ' The product name is looked up across the store range, and only when both store values
        ' are valid.
        If lngSyohn > 0 AndAlso lngTenpoFrom >= 0 AndAlso lngTenpoTo >= 0 Then
            lbl商品NmFrom.Text = If(gFrmMs_Get.Fnc商品名_Get(gintIni会社, CInt(lngTenpoFrom Mod 100000), CInt(lngTenpoTo Mod 100000), lngSyohn), "")
        End If

        ' The first failing item in screen order wins: store From; store To or From > To (5 to 3
        ' fails); month; date From; date To or From > To; department; then product.
        If lngTenpoFrom < 0 Then
            txtErr = txt店舗From
        ElseIf lngTenpoTo < 0 Or lngTenpoFrom > lngTenpoTo Then
            txtErr = txt店舗To
        ElseIf fnc年月(txt年月From.Text) = 0 Then
            txtErr = txt年月From
        ElseIf intDateFrom = 0 Then
            txtErr = txt日付From
        ElseIf intDateTo = 0 Or intDateFrom > intDateTo Then
            txtErr = txt日付To
        ElseIf lngBumon < 0 Then
            txtErr = txt部門From
        ElseIf lngSyohn < 0 Or (lngSyohn > 0 And lbl商品NmFrom.Text = "") Then
            txtErr = txt商品From
        End If

        mblnERR_On = txtErr IsNot Nothing
        CntFP.mcntFPstrMsg = ""
        If mblnERR_On Then
            ' The message is the item name with asterisks removed, followed by message 17 when
            ' FncGET_MSG finds it.
            CntFP.mcntFPstrMsg = Replace(Trim(gudt項目Data(CInt(txtErr.Tag)).mstrName), "*", "")
            If gobjCommDB.FncGET_MSG(17, 17) Then CntFP.mcntFPstrMsg &= " " & gobjCommDB.mstrMsg_1
        End If
        CntFP.cntsubFP_Disp(5)
        Return Not mblnERR_On
    End Function
#End Region

#Region "ファンクションキー"
    ''' <summary>Fkey に従って各キーを有効・無効にする</summary>
    Public Sub subFkey_Function()
        For intI As Integer = 1 To 24
            ' Each key's enabled state comes from Fkey, and then the panel is redrawn.
            CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
        Next
        CntFP.cntsubFP_Disp(1)
    End Sub

    Private Sub mFrmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            e.Handled = True
            ' Shift adds 12, so Shift+F1 reaches key number 13.
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        ' The range test comes first, so Fkey is never indexed outside 1 to 24. Keys not enabled
        ' in Fkey are ignored.
        If e < 1 Or e > 24 OrElse Not Fkey(e) Then Exit Sub
        Select Case e
            Case C_F中止
                sub初期値設定()
            Case C_F担当
                sub担当者変更()
            Case Else
                ' Passing txt年月From as the sender makes a pending month edit recompute the dates
                ' before the final check.
                txt_Leave(txt年月From, EventArgs.Empty)     ' キーは項目を離れないので、ここで確かめる
                RaiseEvent Frmプリント範囲_Out(e)
        End Select
    End Sub

    ''' <summary>担当者コードを尋ね、担当者マスタにあれば担当者とヘッダーを変える</summary>
    Private Sub sub担当者変更()
        Dim strName As String = Nothing
        Dim lngCode As Long
        Using frm As New Form, txt As New NnsTextBox.NnsTextBox, btnOK As New Button, btnCancel As New Button
            frm.Text = "担当者"
            frm.Name = "frm担当者"
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ClientSize = New Size(260, 80)
            txt.SetBounds(10, 10, 240, 22)
            ' The staff code's byte limit comes from layout row 11.
            txt.NnsMaxByte = gudt項目Data(11).mintNnsMaxByte
            btnOK.SetBounds(90, 44, 75, 26)
            btnOK.Text = "OK"
            btnOK.DialogResult = DialogResult.OK
            btnCancel.SetBounds(175, 44, 75, 26)
            btnCancel.Text = "取消"
            btnCancel.DialogResult = DialogResult.Cancel
            frm.Controls.AddRange(New Control() {txt, btnOK, btnCancel})
            frm.AcceptButton = btnOK
            frm.CancelButton = btnCancel
            ' Cancel returns without touching the message, and the Using block still disposes the
            ' dialog and its controls.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Only a positive number is looked up. Anything else leaves strName Nothing and
            ' reports the staff member as not registered.
            If Long.TryParse(txt.Text, lngCode) AndAlso lngCode > 0 Then
                strName = gFrmMs_Get.Fnc担当者名_Get(gintIni会社, lngCode)
            End If
        End Using
        If strName Is Nothing Then
            CntFP.mcntFPstrMsg = "担当者が登録されていません。"
        Else
            glngIni担当者 = lngCode
            ' Header slot 8 holds the staff value, padded to five digits: 42 becomes 00042.
            CntHP.mcntHP_NAME(8) = Format(lngCode, "00000")
            CntHP.mcntHP_Disp()
            CntFP.mcntFPstrMsg = "担当者を " & strName & " に変更しました。"
        End If
        CntFP.cntsubFP_Disp(5)
    End Sub
#End Region
End Class
