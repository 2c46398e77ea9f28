' Query form that, once shown, fills a header control with the title and a footer function-key
' control with four visible keys (F1 back, F5 display, F6 instant print, F7 PDF), then moves focus
' to the grid. F1 to F12 key presses on the form are turned into the numbers 1 to 12 and passed to
' the footer control, which reports the chosen key back through its cntFkey_Down event. F1 closes
' the form, while F5, F6 and F7 are handed on to subscribers of Frmプリント範囲_Out with the key number
' as the argument. gstrTitleName should be set before the form is shown, because Shown copies it
' into the header.
Imports MT2412.ModMT2412_Main

Public Class FrmMT2412_問合せ
    'ファンクション制御に必要な項目
    Private Fkey(24) As Boolean

#Region "インスタンス"
    Private mobj共通日付 As New cls共通.mCls日付管理                                        '日付管理機能インスタンス
    Private mobj4OUT5IN As New cls共通.mcls4Out5in                                                 '4Out5In処理機能インスタンス
#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' プロジェクト名 + タイトル名
    ''' </summary>
    Public gstrTitleName As String

    ''' <summary>
    ''' 週開始曜日
    ''' </summary>
    Public gintIni週開始曜日 As Integer

    ''' <summary>
    ''' 期首
    ''' </summary>
    Public mint期首 As Integer

    ''' <summary>
    ''' 締日
    ''' </summary>
    Public mint締日 As Integer

    ''' <summary>
    ''' 対象期間のパターン値を格納する変数
    ''' </summary>
    Public mintPType As Integer

    ''' <summary>カレンダーの開始日付値を格納する変数</summary>
    Private mdtmS_Date As Date

    ''' <summary>カレンダーの終了日付値を格納する変数</summary>
    Private mdtmE_Date As Date

    ''' <summary>開始日が終了日よりも先なら 1 を代入する変数</summary>
    Private mintS_E_DateSa As Integer

    ''' <summary>フォーカスを当てる開始場所を格納する変数</summary>
    Private mint開始場所 As Integer

    ''' <summary>フォーカスを当てる終了場所を格納する変数</summary>
    Private mint終了場所 As Integer

#End Region

#Region "定数 - ファンクション定数"

    ''' <summary>終了</summary>
    Private Const C_F終了 As Integer = 1

    ''' <summary>中止</summary>
    Private Const C_F中止 As Integer = 3

    ''' <summary>印刷</summary>
    Private Const C_F印刷 As Integer = 5

    ''' <summary>即印刷</summary>
    Private Const C_F即印刷 As Integer = 6

    ''' <summary>ＰＤＦ変換</summary>
    Private Const C_FＰＤＦ As Integer = 7

    ''' <summary>実行</summary>
    Private Const C_F実行 As Integer = 12

#End Region

#Region "定数 - パターン定数"

    ''' <summary>部門売上表パターン1</summary>
    Private Const C_P部門売上 As Integer = 1

    ''' <summary>商品売上表パターン1</summary>
    Private Const C_P商品売上 As Integer = 1

    ''' <summary>メーカー売上表パターン1</summary>
    Private Const C_Pメーカー売上 As Integer = 1

#End Region

    ''' <summary>
    ''' プリント範囲デリゲート定義
    ''' </summary>
    Public Delegate Sub Frmプリント範囲_OutEventHandler(ByVal e As Integer)

    ''' <summary>
    ''' プリント領域イベント　デリゲート宣言
    ''' </summary>
    Public Event Frmプリント範囲_Out As Frmプリント範囲_OutEventHandler

#Region "フォームロード"
    Private Sub FrmMT2412_問合せ_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' The footer arrays are indexed by key number, so each C_F constant is used as the slot index
    ''' (F1 is slot 1, F5 is slot 5). Slot 0 is set as the overall display switch.
    ''' </summary>
    Private Sub FrmMT2412_問合せ_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'コントロール初期処理
        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()

        'ヘッダー部の処理状況を表す文字列の配列（mcntHP_NAME）を初期化し、ユーザーコントロール上に表示します。
        CntHP.mcntHP_NAME(0) = Me.gstrTitleName

        '指定されたヘッダー部（mcntHP_NAME）をユーザーコントロール上に表示します。
        CntHP.mcntHP_Disp()

        'Fkyeの表示制御をTrue（表示）に設定
        CntFP.mcntFPintF_FUNC(0) = True
        'F1を表示設定にする
        CntFP.mcntFPintF_FUNC(C_F終了) = True
        'プロパティ設定 シンボル
        CntFP.mcntFPstrL_NAME(C_F終了) = "F1"
        'プロパティ設定 名称
        CntFP.mcntFPstrB_NAME(C_F終了) = "戻る"
        'ボタン色初期設定 BackColor
        CntFP.mcntFPcolBColor(C_F終了) = Color.LightCoral
        'ボタン色初期設定 ForeColor
        CntFP.mcntFPcolFColor(C_F終了) = Color.Black

        'F5を表示設定にする
        CntFP.mcntFPintF_FUNC(C_F印刷) = True
        'プロパティ設定 シンボル
        CntFP.mcntFPstrL_NAME(C_F印刷) = "F5"
        'プロパティ設定 名称
        CntFP.mcntFPstrB_NAME(C_F印刷) = "表示"
        'ボタン色初期設定 BackColor
        CntFP.mcntFPcolBColor(C_F印刷) = gcolB表示
        'ボタン色初期設定 ForeColor
        CntFP.mcntFPcolFColor(C_F印刷) = gcolF表示

        'F6を表示設定にする
        CntFP.mcntFPintF_FUNC(C_F即印刷) = True
        'プロパティ設定 シンボル
        CntFP.mcntFPstrL_NAME(C_F即印刷) = "F6"
        'プロパティ設定 名称
        CntFP.mcntFPstrB_NAME(C_F即印刷) = "即印字"
        'ボタン色初期設定 BackColor
        CntFP.mcntFPcolBColor(C_F即印刷) = gcolB即印字
        'ボタン色初期設定 ForeColor
        CntFP.mcntFPcolFColor(C_F即印刷) = gcolF即印字

        'F7を表示設定にする
        CntFP.mcntFPintF_FUNC(C_FＰＤＦ) = True
        'プロパティ設定 シンボル
        CntFP.mcntFPstrL_NAME(C_FＰＤＦ) = "F7"
        'プロパティ設定 名称
        CntFP.mcntFPstrB_NAME(C_FＰＤＦ) = "ＰＤＦ"
        'ボタン色初期設定 BackColor
        CntFP.mcntFPcolBColor(C_FＰＤＦ) = gcolBＰＤＦ
        'ボタン色初期設定 ForeColor
        CntFP.mcntFPcolFColor(C_FＰＤＦ) = gcolFＰＤＦ

        '有効・無効化
        Dim intI As Integer
        ' Copies the display flags for slots 1 to 24 into Fkey after the four keys have been
        ' configured, so Fkey(1), Fkey(5), Fkey(6) and Fkey(7) are True. Slot 0 is not copied.
        For intI = 1 To 24
            Fkey(intI) = CntFP.mcntFPintF_FUNC(intI)
        Next

        '指定されたフッダー部（mcntFP_FUNC）をユーザーコントロール上に表示します。
        Call CntFP.cntsubFP_Disp(1)

        '### サブルーチン Sub 処理開始()
        Call sub処理開始()

        ' Focus moves to the grid only after the header, footer and start routine have run, so the
        ' first keystrokes go to the grid.
        Me.dgvMT2412.Focus()

    End Sub

#End Region


#Region "キーボードイベントプロシージャー"

    '画面起動後、キー押下のイベントプロシージャー
    Private Sub FrmMT2412_問合せ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Keys.F1 is 112 and Keys.F12 is 123, so subtracting 111 maps the pressed key to 1 through
        ' 12. For example, F5 (116) becomes 5, which matches C_F印刷.
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            CntFP.cntFkey_Down_Chk((e.KeyCode - 111))
        End If

    End Sub

    ''' <summary>
    ''' Receives the function number chosen through the footer control. Numbers other than the four
    ''' cases below fall through without any action.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        'キー押下処理
        Select Case e
            Case C_F終了
                Me.Close()                                          'F1終了

            ' The print keys are not acted on here. Subscribers to Frmプリント範囲_Out receive the same
            ' number (for example 6 for F6) and decide how to print, display or convert to PDF.
            Case C_F即印刷
                RaiseEvent Frmプリント範囲_Out(C_F即印刷)          'F6即印刷

            Case C_F印刷
                RaiseEvent Frmプリント範囲_Out(C_F印刷)             'F5印刷

            Case C_FＰＤＦ
                RaiseEvent Frmプリント範囲_Out(C_FＰＤＦ)           'F7ＰＤＦ


        End Select

        '処理終了
        e = 0

    End Sub

#End Region

#Region "サブルーチン"

    ''' <summary>
    ''' Called once from Shown, after the footer is drawn and before the grid takes focus.
    ''' </summary>
    Private Sub sub処理開始()

    End Sub

#End Region

End Class
