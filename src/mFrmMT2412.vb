' Hidden start-up form that prepares shared state and then hands the session to the modal range
' form gFrmプリント範囲. Load opens or adopts the database connection and gives it, with the common
' object, to every master object. It also copies the ini settings and name-master switches into
' globals. It then reads the layout XML, writing a default file first when none exists, into the
' global item, checkbox, radio and header arrays. Shown passes those arrays to the range form,
' builds its header and key footer and waits on ShowDialog, while key presses come back through
' gFrmプリント範囲_Out. Execute runs the aggregation form, folds its rows per store into gdtbMain, sorts
' them and shows them with totals in Frm問合せ.
Option Explicit On
Imports System.Xml.Serialization
Imports System.IO

Public Class mFrmMT2412
#Region "プロパティー"
    ''' <summary>
    ''' Layout definition that serializer reads from and writes to the screen-definition XML. Every
    ''' field holds one comma-separated line whose element 0 is a placeholder, and the parsers in
    ''' subXml_to_項目Data start at element 1. XmlSerializer uses the public field names as element
    ''' names, so a renamed field is not filled from an existing layout file.
    ''' </summary>
    Public Structure XmlData
        '----------------------------------------
        'ヘッダー
        '----------------------------------------
        Public Xml名称 As String
        Public Xmlタイトル As String

        '----------------------------------------
        'レイアウトファイル
        '----------------------------------------
        Public Xml店舗 As String
        Public Xml年月 As String
        Public Xml日付 As String
        Public Xml大分類 As String
        Public Xml分類 As String
        Public Xml部門 As String
        Public Xml仕入先 As String
        Public Xmlメーカー As String
        Public Xml商品 As String
        Public Xml得意先 As String
        Public Xml担当者 As String
        Public Xmlクラス As String
        Public Xml委託 As String
        Public Xmlレポート As String
        Public Xmlレジ As String
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xmlラジオ3 As String
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        ''' <summary>
        ''' Optional printer name. When it is not blank after trimming it is shown in header slot
        ''' 11. subXml_to_項目Data copies it to gstrPrinterNm whether or not it is blank.
        ''' </summary>
        Public Xmlプリンター As String

    End Structure
    ''' <summary>
    ''' True only when Load opened the connection through gobjCommDB itself. FormClosed closes the
    ''' connection only in that case, so a connection that was already open is left as it was.
    ''' </summary>
    Private mblnDBOpen As Boolean
    Public mXml画面定義 As XmlData

    Private serializer As New XmlSerializer(GetType(XmlData))

    ''' <summary>
    ''' Number of rows the aggregation form returned in the last execution. sub問合せ実行処理 zeroes it
    ''' first and subErr_Syori zeroes it on cancel. gFrmプリント範囲_Out opens the inquiry only when it is
    ''' above zero.
    ''' </summary>
    Private mdecRec_Cnt As Decimal = 0
    Private mdecRec_Cnt_M As Decimal = 0
    Private mdecRec_Cnt_T As Decimal = 0
    Private mTxtBox As NnsTextBox.NnsTextBox
    Private mintTag As Integer
    Private mstrCommand As String
    ''' <summary>
    ''' Progress step shown in the footer bar. sub問合せ実行処理 starts it at 1 of a maximum of 16, and the
    ''' bar is set back to 0 when the run ends.
    ''' </summary>
    Private mintStepCo As Integer
    ''' <summary>
    ''' Grand totals for the eight quantity columns of gdtbMain. sub問合せ実行 zeroes them and sub合計を作成する
    ''' adds every row into them. The results go to the total labels of Frm問合せ.
    ''' </summary>
    Private mintZAIKO_S As Integer
    Private mintSIIRE As Integer
    Private mintHENPIN As Integer
    Private mintIDO As Integer
    Private mintURI_S As Integer
    Private mintURI_T As Integer
    Private mintROSU As Integer
    Private mintZAIKO As Integer
#End Region '-------------------------------------------------------------------------------------------

#Region "定数宣言"
    '-----------
    'ファンクション
    '-----------
    Const C_F終了 As Integer = 1
    Const C_F中止 As Integer = 3
    Const C_F印刷 As Integer = 5        '
    Const C_F即印刷 As Integer = 6      '
    Const C_FＰＤＦ As Integer = 7
    Const C_FＣＳＶ As Integer = 8
    Const C_F検索 As Integer = 11       '
    Const C_F実行 As Integer = 12       '
    Const C_F担当 As Integer = 13       '
    Const C_F設定 As Integer = 17       '

    '-----------
    'ラジオボックス１コントロールコマンド
    '-----------
    Const C_RBN1_1 As Integer = 31
    Const C_RBN1_2 As Integer = 32
    Const C_RBN1_3 As Integer = 33
    Const C_RBN1_4 As Integer = 34
    Const C_RBN1_5 As Integer = 35
    Const C_RBN1_6 As Integer = 36
    '-----------
    'ラジオボックス２コントロールコマンド
    '-----------
    Const C_RBN2_1 As Integer = 41
    Const C_RBN2_2 As Integer = 42
    Const C_RBN2_3 As Integer = 43
    Const C_RBN2_4 As Integer = 44
    Const C_RBN2_5 As Integer = 45
    Const C_RBN2_6 As Integer = 46
    '-----------
    'ラジオボックス３コントロールコマンド
    '-----------
    Const C_RBN3_1 As Integer = 51
    Const C_RBN3_2 As Integer = 52
    Const C_RBN3_3 As Integer = 53
    Const C_RBN3_4 As Integer = 54
    Const C_RBN3_5 As Integer = 55
    Const C_RBN3_6 As Integer = 56

    '-----------
    'カーソルコントロールコマンド
    '-----------
    Const C_店舗 As Integer = 1
    Const C_年月 As Integer = 2
    Const C_日付 As Integer = 3
    Const C_大分 As Integer = 4
    Const C_分類 As Integer = 5
    Const C_部門 As Integer = 6
    Const C_仕入先 As Integer = 7
    Const C_メーカー As Integer = 8
    Const C_商品 As Integer = 9
    Const C_得意先 As Integer = 10
    Const C_担当者 As Integer = 11
    Const C_担当者変更 As Integer = 91
    Const C_クラス As Integer = 12
    Const C_委託 As Integer = 13
    Const C_レポート As Integer = 14
    Const C_レジ As Integer = 15

    '-----------
    'チェックボックスコントロールコマンド
    '-----------
    Const C_チェック1 As Integer = 1
    Const C_チェック2 As Integer = 2

    '-----------
    'ラジオボタンコントロールコマンド
    '-----------
    Const C_ラジオ1 As Integer = 1
    Const C_ラジオ2 As Integer = 2
    Const C_ラジオ3 As Integer = 3
    '-----------
    'ヘッダーコントロールコマンド
    '-----------
    Const C_ヘッダー1 As Integer = 1
    Const C_ヘッダー2 As Integer = 2
    Const C_ヘッダー3 As Integer = 3
    Const C_ヘッダー4 As Integer = 4

    '-----------
    '実行種別
    '-----------
    Const C_基本 As Integer = 0
    Const C_バラ As Integer = 1

    '-----------
    '集計区分
    '-----------
    Const C_P部門売上 As Integer = 1        '①部門売上
    Const C_P商品売上 As Integer = 1
    Const C_Pメーカー売上 As Integer = 1

#End Region '-------------------------------------------------------------------------------------------

#Region "メイン処理"
    ''' <summary>
    ''' Entry point. STAThread is needed for Windows Forms. Application.Run keeps the message loop
    ''' alive until this hidden form closes, which FrmMT2412_Shown does once the range form's dialog
    ''' returns.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Call Application.Run(New mFrmMT2412)
    End Sub
#End Region '-------------------------------------------------------------------------------------------

#Region "フォームがクローズされている"
    ''' <summary>
    ''' Runs last, after the range form has closed. It copies three session values back into the
    ''' shared settings before psb共通終了 runs, then drops the references to the shared objects. No
    ''' code may use those globals once this handler has run, because each of them is then Nothing.
    ''' </summary>
    Private Sub mFrmMT2412_FormClosed(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '----------------------------------------------------------------------------------
        ''初期設定.xmlの更新項目の設定
        '----------------------------------------------------------------------------------
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        ' The operator code is written as five digits, so 42 becomes "00042". The CSV path
        ' remembered by subＣＳＶ書出処理 is saved in the same step.
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
        '----------------------------------------------------------------------------------
        'データベース切断処理
        '----------------------------------------------------------------------------------
        Call gobjCommDB.psb共通終了()
        ' The connection is closed only when this form opened it; an adopted connection stays
        ' open.
        If mblnDBOpen = True Then
            Call gobjCommDB.mcnnMate.Close()
        End If

        '----------------------------------------------------------------------------------
        'クラスの廃棄
        '----------------------------------------------------------------------------------
        gobjCommDB = Nothing                    '!!!!!	共通オブジェクトの廃棄
        gobjTenpo = Nothing                     '!!!!!	店舗マスタオブジェクトの廃棄
        gobjDbnri = Nothing                     '!!!!!	DB管理マスタオブジェクトの廃棄
        gobjBunri = Nothing                     '!!!!!	分類マスタオブジェクトの廃棄
        gobjBumon = Nothing                     '!!!!!	部門マスタオブジェクトの廃棄
        gobjTanto = Nothing                     '!!!!!	担当者マスタオブジェクトの廃棄
        gobjSiire = Nothing                     '!!!!!	仕入先マスタオブジェクトの廃棄
        gobjMaker = Nothing                     '!!!!!	メーカーマスタオブジェクトの廃棄
        gobjRegmf = Nothing                     '!!!!!	レジマスタオブジェクトの廃棄
        gobjSystm = Nothing                     '!!!!!	システムマスタオブジェクトの廃棄
        gobjClass = Nothing                     '!!!!!	クラスマスタオブジェクトの廃棄
        gobjEigyo = Nothing                     '!!!!!	営業時刻設定オブジェクトの廃棄
        gobjSNAME = Nothing                     '!!!!!	名称マスタオブジェクトの廃棄
        gobjHINBAN = Nothing                    '!!!!!	品番マスタオブジェクトの廃棄
        gFrmMs_Get = Nothing                    '!!!!!	マスター名取得オブジェクトの廃棄
        gFrm集計明細 = Nothing
        gFrmプリント範囲 = Nothing

    End Sub
#End Region '-------------------------------------------------------------------------------------------

#Region "フォームがロードされた時"
    ''' <summary>
    ''' Order matters here. The common object must start before the connection is opened. Every
    ''' master object must receive the connection before any lookup runs. The settings must be read
    ''' before the name-master lookups, which use the company code. gdtbMain gets its columns last.
    ''' </summary>
    Private Sub mFrmMT2412_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        '----------------------------------------------------------------------------------
        'パス名取得
        '----------------------------------------------------------------------------------
        gstrAPL_PATH = Application.StartupPath '!!!!!	起動パス名を取得
        gobjCommDB.mstrPATH = gstrAPL_PATH      '!!!!!	操作パス格納()

        '----------------------------------------------------------------------------------
        '共通クラス初期化処理
        '----------------------------------------------------------------------------------
        If gobjCommDB.pfc共通開始() = False Then        '!!!!!	共通クラスの初期化
            ' End stops the whole program at once when the common object cannot start. The same
            ' happens below when the database cannot be opened.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If

        '----------------------------------------------------------------------------------
        'データベース接続
        '----------------------------------------------------------------------------------
        If mcnnMate.State = ConnectionState.Closed Then
            '！！！！ 上記メソッドを実行し成功ならDBオープン処理 ！！！
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If
            ' When mcnnMate was closed, gobjCommDB opens its own connection and this form adopts
            ' it and marks itself as the owner. Otherwise the already-open mcnnMate is given to
            ' gobjCommDB and mblnDBOpen stays False, so FormClosed will not close it.
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False

        End If

        ' Every master object and the three helper forms share the one connection chosen above, so
        ' these assignments must follow the connection branch.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	店舗マスタオブジェクトの共通クラス
        gobjDbnri.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	DB管理マスタオブジェクトの共通クラス
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate    '!!!!!	分類マスタオブジェクトの共通クラス
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate    '!!!!!	部門マスタオブジェクトの共通クラス
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	担当者マスタオブジェクトの共通クラス
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	仕入先マスタオブジェクトの共通クラス
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	メーカーマスタオブジェクトの共通クラス
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	商品マスタオブジェクトの共通クラス
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate       		 '!!!!!	次年度設定マスタオブジェクトの共通クラス
        gobjClass.mcnnMate = gobjCommDB.mcnnMate       		 '!!!!!	クラスマスタオブジェクトの共通クラス
        gobjEigyo.mcnnMate = gobjCommDB.mcnnMate       	'!!!!!	営業時刻設定オブジェクトの共通クラス
        gobjSNAME.mcnnMate = gobjCommDB.mcnnMate        '!!!!!	名称マスタオブジェクトの共通クラス
        gobjHINBAN.mcnnMate = gobjCommDB.mcnnMate       '!!!!!	品番マスタオブジェクトの共通クラス
        gobjRegmf.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	レジマスタオブジェクトの共通クラス
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate   '!!!!!	システムマスタオブジェクトの共通クラス
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate

        ' The master objects and the range form also receive the common object itself.
        gobjTenpo.mobjcommDB = gobjCommDB          '!!!!!	店舗マスタオブジェクトの共通クラス()
        gobjDbnri.mobjcommDB = gobjCommDB          '!!!!!	DB管理マスタオブジェクトの共通クラス()
        gobjBunri.mobjcommDB = gobjCommDB          '!!!!!	分類マスタオブジェクトの共通クラス()
        gobjBumon.mobjcommDB = gobjCommDB          '!!!!!	部門マスタオブジェクトの共通クラス()
        gobjTanto.mobjcommDB = gobjCommDB          '!!!!!	担当者マスタオブジェクトの共通クラス()
        gobjSiire.mobjcommDB = gobjCommDB          '!!!!!	仕入先マスタオブジェクトの共通クラス()
        gobjMaker.mobjcommDB = gobjCommDB          '!!!!!	メーカーマスタオブジェクトの共通クラス()
        gobjRegmf.mobjcommDB = gobjCommDB          '!!!!!	レジマスタオブジェクトの共通クラス()
        gobjSystm.mobjcommDB = gobjCommDB          '!!!!!	システムマスタオブジェクトの共通クラス()
        gobjSyohn.mobjcommDB = gobjCommDB          '!!!!!	商品マスタオブジェクトの共通クラス()
        gobjKmf.mobjcommDB = gobjCommDB          	 '!!!!!	次年度設定マスタオブジェクトの共通クラス()
        gobjClass.mobjcommDB = gobjCommDB          	'!!!!!	クラスマスタオブジェクトの共通クラス()
        gobjEigyo.mobjcommDB = gobjCommDB          	'!!!!!	営業時刻設定マスタオブジェクトの共通クラス()
        gobjSNAME.mobjcommDB = gobjCommDB          	'!!!!!	名称マスタオブジェクトの共通クラス()
        gobjHINBAN.mobjcommDB = gobjCommDB          	'!!!!!	品番マスタオブジェクトの共通クラス()
        gFrmプリント範囲.gobjCommDB = gobjCommDB

        '----------------------------------------------------------------------------------
        '初期設定.xml読込
        '----------------------------------------------------------------------------------
        gobjCommDB.pfcGetSysdate()
        ' The system date and time read by gobjCommDB are kept as the session start.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time


        ' Each setting is converted with CInt, CLng or CBool. A value that is not numeric, or not
        ' a Boolean for the run-check flag, raises an exception here and the load does not finish.
        gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)           'Integer型
        gintIni店舗 = CInt(gobjCommDB.Xml初期設定.Xml店舗)
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称       'String型
        gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)          'Integer型
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称       'String型
        glngIni担当者 = CLng(gobjCommDB.Xml初期設定.Xml担当者)
        gintInt複数起動 = CInt(gobjCommDB.Xml初期設定.Xml複数起動)      'Integer型
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH     'String型
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast     'String型
        gintIniCSV_READ_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_READ_Last)    'Integer型
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH    'String型()
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast    'String型()
        gintIniCSV_WRITE_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last)   'Integer型
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH    'String型()
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH    'String型()
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH    'String型()
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG      'String型()
        gintIni端末Level = CInt(gobjCommDB.Xml初期設定.Xml端末Level)      'Integer型
        gintIni担当Level = CInt(gobjCommDB.Xml初期設定.Xml担当Level)      'Integer型
        gintIniメンテMode = CInt(gobjCommDB.Xml初期設定.XmlメンテMode)      'Integer型
        gblnIni実行chk = CBool(gobjCommDB.Xml初期設定.Xml実行チェック)      'Boolean型
        gintIniSuperPassWord = CInt(gobjCommDB.Xml初期設定.XmlSuperPassWord)
        gintIniPrintNo = CInt(gobjCommDB.Xml初期設定.XmlPrintNo)
        gintIni検索 = CInt(gobjCommDB.Xml初期設定.Xml検索)

        ' The processing store from the ini can be replaced by 99999 further down. Throughout the
        ' form, 99999 selects range mode, where the store To field is read. Any other value fixes
        ' queries to that one store.
        gintIni処理店舗 = CInt(gobjCommDB.Xml初期設定.Xml処理店舗)
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = CInt(gobjCommDB.Xml初期設定.Xml週開始曜日)
        '----------------------------------------------------------------------------------
        '名称マスター単独設定値　取得
        '----------------------------------------------------------------------------------
        '******** 商品売上データ　店舗固定区分 ********
        gintSyohnTenpoLock = 0
        ' Name-master switch. It stays 0 unless fncその他名_get finds the row for this company with
        ' main key 999 and sub key 40; then VALUE1 becomes the setting. The blocks below reuse
        ' mudtSNAME(0) the same way with sub keys 49, 50, 52 and 55.
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社       '!!!!!	会社コード
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 40
            If .fncその他名_get = True Then
                gintSyohnTenpoLock = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With
        ' The product master object receives the same switch.
        gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock

        ' These defaults are set before the lookups, so a missing name-master row leaves each
        ' switch at 0.
        gintColor_Select = 0
        gintSize_Select = 0
        gintBIKOU_Disp = 0

        '******** 商品色選択 ********
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社       '!!!!!	会社コード
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 49
            If .fncその他名_get = True Then
                gintColor_Select = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        '******** 商品サイズ選択 ********
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社       '!!!!!	会社コード
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 50
            If .fncその他名_get = True Then
                gintSize_Select = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        '******** 品番表示　選択 ********
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社       '!!!!!	会社コード
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 52
            If .fncその他名_get = True Then
                gintBIKOU_Disp = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        '******** 商品検索　処理店舗のみ制御 ********
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社       '!!!!!	会社コード
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 55
            If .fncその他名_get = True Then
                ' Only a VALUE1 of 1 turns on range mode, and the range form is told the new
                ' processing store at once. Any other value keeps the store read from the ini.
                If CInt(.mudtSNAME(0).mdecVALUE1) = 1 Then
                    gintIni処理店舗 = 99999
                    gFrmプリント範囲.intIn処理店舗 = gintIni処理店舗
                End If
            End If
        End With


        '----------------------------------------------------------------------------------
        'コマンドパラメータ取得
        '----------------------------------------------------------------------------------
        mstrCommand = Command()
        ' This call must follow the Command() call above, because parsing the layout also splits
        ' mstrCommand into gudtCommandData.
        Call subXml_画面定義_Read()
        ' An unreadable layout file has closed the form; nothing more is loaded or shown.
        If Me.IsDisposed Then Exit Sub
        '---------------------------------------
        'システム情報の取得
        '----------------------------------------------------------------------------------
        Call gobjSystm.subシステム_Clear_All()                 '!!!!! システムマスター初期化処理
        ' The system master is cleared, keyed by company and searched. 期首 and 締日 are then read
        ' from row 0 whatever fncシステム_get returns.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社        '!!!!!	会社コード
        Call gobjSystm.fncシステム_get()                '!!!!! システムマスター検索処理
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME ' フォームロードで取得する

        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME
        ' gdtbMain gets its columns and primary key here, once. Later executions only clear its
        ' rows.
        Call subMainDataTable_Set()
    End Sub
#End Region '-------------------------------------------------------------------------------------------

#Region "gFrmプリント範囲を表示する"

    ''' <summary>
    ''' Handler for the range form's Frmプリント範囲_ShownGo event. In fixed-store mode it sets the store
    ''' item's From-To flag to 0, so only a single store is entered, and it selects the year-month
    ''' text for input.
    ''' </summary>
    Private Sub gFrmプリント範囲_ShownGo()
        If gintIni処理店舗 <> 99999 Then
            gFrmプリント範囲.gudt項目Data(C_店舗).mintToTxtFlag = 0
            gFrmプリント範囲.txt年月From.SelectAll()
        End If

    End Sub
#End Region '-------------------------------------------------------------------------------------------

    Private Sub FrmMT2412_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim intI As Integer
        ' Load may have closed the form after a bad layout file; nothing is set up in that case.
        If Me.IsDisposed Then Exit Sub

        With gFrmプリント範囲
            '-----------------------------------------------------------------------
            'プリント範囲からの移譲起動
            '-----------------------------------------------------------------------
            '印刷
            AddHandler .Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
            ' Frm問合せ raises the same event, so keys pressed on the inquiry form are dispatched by
            ' the same handler as those on the range form.
            AddHandler Frm問合せ.Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
            AddHandler .Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo

            '-----------------------------------------------------------------------
            '-----------------------------------------------------------------------
            .mstr画面定義_File = mstr画面定義_File         '!!!!! 画面定義.xmlファイル

            '--------------------------------------------------------------------------
            'Commond項目初期設定
            '--------------------------------------------------------------------------
            ReDim .gudtCommandData(gudtCommandData.Length)
            ' The range form works from the command, checkbox, radio and item arrays that Load
            ' filled, so these assignments must follow a successful subXml_to_項目Data.
            .gudtCommandData = gudtCommandData              '!!!!! Commond項目Data

            '--------------------------------------------------------------------------
            'チェックボックス項目初期設定
            '--------------------------------------------------------------------------
            ReDim .gudtチェックボックス項目Data(gudtチェックボックス項目Data.Length)
            .gudtチェックボックス項目Data = gudtチェックボックス項目Data          '!!!!! チェックボックス項目Data

            '--------------------------------------------------------------------------
            'ラジオボックス項目初期設定
            '--------------------------------------------------------------------------
            ReDim .gudtラジオボックス項目Data(gudtラジオボックス項目Data.Length)
            .gudtラジオボックス項目Data = gudtラジオボックス項目Data          '!!!!! ラジオボックス項目Data

            '--------------------------------------------------------------------------
            '項目初期設定
            '--------------------------------------------------------------------------
            ReDim .gudt項目Data(gudt項目Data.Length)
            .gudt項目Data = gudt項目Data                            '!!!!! 項目Data

            'ﾀｲﾄﾙの設定
            gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
            ' The title comes from element 17 of the title line, with trailing spaces trimmed. For
            ' the window text both ideographic and ASCII spaces are removed, so the default "商 品 在
            ' 庫 問 合 せ 表" becomes gstrPGMID followed by "商品在庫問合せ表".
            .Text = gstrPGMID & _
                    Replace(Replace(gHeaderTitle, "　", ""), " ", "")

            ' Header slots 0 to 8 hold the title, program name and version, then the store,
            ' terminal and operator numbers with their captions. Slot 11 is filled only when the
            ' layout names a printer.
            .CntHP.mcntHP_Init()               '!!!!!   変数初期化
            .CntHP.mcntHP_NAME(0) = gHeaderTitle     '!!!!!	メニュー名称 CONST で定義
            .CntHP.mcntHP_NAME(1) = gstrName        '!!!!!	プログラム名 CONST で定義
            .CntHP.mcntHP_NAME(2) = gstrVER      '!!!!!	バージョン番号 CONST で定義
            .CntHP.mcntHP_NAME(3) = "店舗番号:"     '!!!!!	直接入力内容
            .CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")              '!!!!!	直接入力内容
            .CntHP.mcntHP_NAME(5) = "端末番号:"              '!!!!!	直接入力内容
            .CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")                  '!!!!!	直接入力内容
            .CntHP.mcntHP_NAME(7) = "担当者:"                  '!!!!!	直接入力内容
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")                '!!!!!	直接入力内容
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
                .CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター                  '!!!!!	直接入力内容
            End If

            .CntHP.mcntHP_Disp()               '!!!!!	ヘッダー表示処理


            '----------------------------------------------------------------------------------
            'Fキーフッター初期化
            '----------------------------------------------------------------------------------
            .CntFP.mcntFP_Init()                    '!!!!!   変数初期化
            ' Each key gets an enabled flag, a label, a caption and two colours, all indexed by
            ' the C_F constants. Slot 0 is also set to True.
            .CntFP.mcntFPintF_FUNC(0) = True
            .CntFP.mcntFPintF_FUNC(C_F終了) = True         '!!!!! 終了
            .CntFP.mcntFPstrL_NAME(C_F終了) = "F1"          '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F終了) = "終了"        '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F終了) = Color.LightCoral '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F終了) = Color.Black   '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F中止) = False         		 '!!!!! 中止
            .CntFP.mcntFPstrL_NAME(C_F中止) = "F3"        	 '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F中止) = "中止"        '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F中止) = Color.LightPink '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F中止) = Color.Red   '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F印刷) = True         '!!!!! 印刷
            .CntFP.mcntFPstrL_NAME(C_F印刷) = "F5"        '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F印刷) = "表示"      '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F印刷) = gcolB表示 '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F印刷) = gcolF表示 '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F即印刷) = True          '!!!!! 即印刷
            .CntFP.mcntFPstrL_NAME(C_F即印刷) = "F6"        	 '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F即印刷) = "即印字"  '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F即印刷) = gcolB即印字   '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F即印刷) = gcolF即印字     '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_FＰＤＦ) = True          '!!!!! PDF
            .CntFP.mcntFPstrL_NAME(C_FＰＤＦ) = "F7"        	 '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_FＰＤＦ) = "ＰＤＦ"         '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_FＰＤＦ) = gcolBＰＤＦ     '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_FＰＤＦ) = gcolFＰＤＦ     '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_FＣＳＶ) = False          '!!!!! CSV
            .CntFP.mcntFPstrL_NAME(C_FＣＳＶ) = "F8"        	 '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_FＣＳＶ) = "ＣＳＶ"        '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_FＣＳＶ) = gcolBＣＳＶ     '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_FＣＳＶ) = gcolFＣＳＶ     '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F検索) = False          '!!!!! 検索
            .CntFP.mcntFPstrL_NAME(C_F検索) = "F11"        	 '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F検索) = "商品検索"        '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F検索) = gcolBＣＳＶ     '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F検索) = gcolFＣＳＶ     '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F実行) = True         '!!!!! 実行
            .CntFP.mcntFPstrL_NAME(C_F実行) = "F12"        '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F実行) = "実行"      '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F実行) = Color.White '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F実行) = Color.Black   '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F担当) = False         '!!!!! 担当
            .CntFP.mcntFPstrL_NAME(C_F担当) = "F1 "        '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F担当) = "担当者"      '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F担当) = Color.LightGray '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F担当) = Color.Black   '!!!!! ボタンの色②

            .CntFP.mcntFPintF_FUNC(C_F設定) = False         '!!!!! 設定
            .CntFP.mcntFPstrL_NAME(C_F設定) = "F5 "        '!!!!! Lable部
            .CntFP.mcntFPstrB_NAME(C_F設定) = "設定"      '!!!!! Button部
            .CntFP.mcntFPcolBColor(C_F設定) = Color.LightGray '!!!!! ボタンの色①
            .CntFP.mcntFPcolFColor(C_F設定) = Color.Black   '!!!!! ボタンの色②

            ' Copies enable flags 1 to 24 into the range form's Fkey array, which therefore needs
            ' at least 25 elements.
            For intI = 1 To 24
                .Fkey(intI) = .CntFP.mcntFPintF_FUNC(intI)
            Next
            .CntFP.cntsubFP_Disp(1)

            '--------------------------------------------------------------------------
            'その他
            '--------------------------------------------------------------------------
            .mblnChk_Cancel = False

            '----------------------------------------------------------------------------------
            'Fキーフッター及びHeader部共通処理
            '----------------------------------------------------------------------------------
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")                '!!!!!	直接入力内容
            .CntHP.mcntHP_Disp()               '!!!!!	ヘッダー表示処理
            ' These Fkey values replace the ones copied from the footer flags before
            ' subFkey_Function applies them. 中止 was False in the footer flags but ends True here.
            ' 表示, 即印字, ＰＤＦ and ＣＳＶ start disabled, and 検索, 担当 and 設定 start enabled.
            .Fkey(C_F終了) = True
            .Fkey(C_F中止) = True
            .Fkey(C_F印刷) = False
            .Fkey(C_F即印刷) = False
            .Fkey(C_FＰＤＦ) = False
            .Fkey(C_FＣＳＶ) = False
            .Fkey(C_F検索) = True
            .Fkey(C_F担当) = True
            .Fkey(C_F設定) = True
            .subFkey_Function()
            ' The range form is modal and runs the whole session. When it closes, this hidden host
            ' form closes too, ending the application. Mono ignores Close on a disabled form.
            .ShowDialog()
            ' Disposed now, while its fonts live: under Mono a form it owns, finalized later, lays it out again.
            .Dispose()
            Me.Enabled = True
            Me.Close()

        End With

    End Sub
    ''' <summary>
    ''' Turns the first command-line field, held in gudtCommandData(1), into a choice in radio group
    ''' 2, but only when that group's flag is 1. A missing or non-numeric value, or any number
    ''' outside 1 to 6, selects option 6. A value from 1 to 6 selects the option with that number,
    ''' so "3" sets mblnchkNm3_Chk. Only the chosen option is set to True; the others keep their
    ''' values.
    ''' </summary>
    Private Sub subCommand_処理()
        '-----------
        ' Params(0):処理区分/Params(1):取扱区分
        ' Params(2):基本/Params(3):店舗範囲指定区分
        ' Params(4):店舗検索区分/Params(5):ページNo
        '-----------

        'ラジオボックス2(対象カレンダー)
        With gFrmプリント範囲
            If .gudtラジオボックス項目Data(C_ラジオ2).mintFlag = 1 Then
                If gudtCommandData(1).mstrConnand = Nothing Then
                    .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                ElseIf Not IsNumeric(gudtCommandData(1).mstrConnand) Then '
                    .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                ElseIf CInt(gudtCommandData(1).mstrConnand) = 0 Then
                    .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                Else
                    Select Case CInt(gudtCommandData(1).mstrConnand)
                        Case 1
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm1_Chk = True
                        Case 2
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm2_Chk = True
                        Case 3
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm3_Chk = True
                        Case 4
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm4_Chk = True
                        Case 5
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm5_Chk = True
                        Case 6
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                        Case Else
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                    End Select

                End If
            End If
        End With
    End Sub
#Region "XMLファイル読込"

    ''' <summary>
    ''' The file path is the start-up folder followed by mstr画面定義_File. An existing file is
    ''' deserialized as Shift_JIS and then parsed. A missing file is first written with default
    ''' lines by subXML_NoFile and then parsed from those defaults.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        Dim XmlReader As StreamReader
        Dim ex As Exception
        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File

        '----------------------------------------------------------------------------------
        'XMLファイル読込
        '----------------------------------------------------------------------------------
        If File.Exists(mstrXml画面定義_File) Then    '初期設定ファイル	存在の時
            XmlReader = New StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try
                mXml画面定義 = CType(serializer.Deserialize(XmlReader), XmlData)
                XmlReader.Close()
                ' Parsing runs inside the Try. A field that is not a number, or a line with too
                ' few fields, therefore lands in the Catch just as malformed XML does.
                subXml_to_項目Data()
            Catch ex
                With gobjCommDB
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                ' Deserialize can throw before the Close in the Try, so the reader is closed here
                ' too; closing a StreamReader a second time has no effect. Closing the form ends
                ' the load, which Load detects through IsDisposed right after this call.
                XmlReader.Close()
                Me.Enabled = True
                Me.Close()

            End Try

        Else
            ' Without a file the defaults are written to disk first. The next start reads them
            ' from that file, where they can be edited.
            subXML_NoFile()
            subXml_to_項目Data()
        End If
    End Sub
    Private Sub subXML_NoFile()
        ' The name line lists the columns every item line uses. Element 1 is the caption, 2 the
        ' flag, 3 the key and 4 and 5 the position, continuing up to element 18 in the order
        ' sub各項目定義変換処理 reads them.
        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"  '//!!!MX
        mXml画面定義.Xmlタイトル = "Dummy,           ,0001,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,商 品 在 庫 問 合 せ 表                                    ,                  ,"  '//!!!MX
        ' Worked example for the 店舗 line: flag 1, key 1, position 220,124, From-To flag 1, initial
        ' range 0 to 99999, 5 bytes and copy flag 1. In the defaults only the 店舗, 年月, 日付, 部門 and
        ' 商品 lines carry flag 1.
        mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,001,0220,0124,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"  '//!!!MX
        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0001,002,0220,0176,0002,0001,0900,00000,0002,年月                  ,000000000,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"  '//!!!MX
        mXml画面定義.Xml日付 = "Dummy,基準日付*:     ,0001,003,0220,0202,0003,0001,0900,00000,0002,日付                  ,000000001,0000000000000,0000099999999,0000000008,00000000,日付を設定してください。                                   ,                  ,"  '//!!!MX
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0220,0232,0000,0001,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"  '//!!!MX
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0220,0232,0000,0001,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"  '//!!!MX
        mXml画面定義.Xml部門 = "Dummy,部門*:         ,0001,006,0220,0282,0004,0001,0005,00001,0000,部門                  ,000000000,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"  '//!!!MX
        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0000,007,0220,0438,0000,0001,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"  '//!!!MX
        mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0000,008,0220,0382,0000,0001,0009,00001,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"  '//!!!MX
        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0001,009,0220,0332,0005,0001,0101,00001,0000,商品　　              ,000000000,0000000000000,9999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"  '//!!!MX
        mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0000,010,0220,0554,0000,0001,0022,00001,0000,得意先　              ,000000001,0000000000000,9999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"  '//!!!MX
        mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0220,0234,0000,0001,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"  '//!!!MX
        mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,012,0220,0432,0000,0001,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"  '//!!!MX
        mXml画面定義.Xml委託 = "Dummy,委託   :     　,0000,013,0220,0554,0000,0001,0999,00001,0000,委託　　　            ,000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　,                  ,"  '//!!!MX
        mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,014,0220,0482,0000,0001,0999,00001,0000,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"  '//!!!MX
        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,015,0220,0480,0000,0001,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"  'MTX

        'チェックボックス1
        mXml画面定義.Xmlチェック1 = _
                "使用禁止,0,プリント店舗  ,220,520,590,062,1,152,024,個別店舗  ,1,388,024,店舗合計  ,0,588,024,NotUse    ,0,788,024,NotUse    ,0,588,024,NotUse    ,0,588,024,box6    ,,,"
        'チェックボックス2
        mXml画面定義.Xmlチェック2 = _
                "使用禁止,0,プリント店舗  ,222,400,590,062,1,152,024,個別店舗  ,1,388,024,店舗合計  ,0,588,024,NotUse    ,0,788,024,NotUse    ,0,588,024,NotUse    ,0,588,024,box6    ,,,"
        'ラジオボックス1
        mXml画面定義.Xmlラジオ1 = _
                "　使用禁止,0,対象項目  　  ,020,114,190,180,1,040,040,部門別    ,1,040,080,商品別    ,1,040,120,メーカー別,0,040,150,クラス別  ,0,588,024,NotUse    ,0,588,024,NotUse  ,,,"
        'ラジオボックス2
        mXml画面定義.Xmlラジオ2 = _
                "　使用禁止,0,対象カレンダー,020,114,190,220,1,040,040,部　門    ,1,040,080,商　品    ,1,040,120,メーカー  ,0,040,160,４半期    ,0,040,200,年　次    ,1,040,240,期間指定,,,"
        'ラジオボックス3
        mXml画面定義.Xmlラジオ3 = _
                "　使用禁止,0,月範囲は      ,220,480,590,062,1,152,024,カレンダー,1,338,024,締日単位  ,0,040,110,NotUse    ,0,040,150,NotUse    ,0,040,190,NotUse    ,0,060,240,NotUse  ,,,"  '//!!!MX

        'PrintA
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,店舗番号,店舗名称,開始在庫,仕入数,返品,移動,売上(定),売上(特),棚卸ﾛｽ,在庫数,,,,,,,,,,,,,,,,,,,,,,"
        'PrintB
        mXml画面定義.Xml帳票ヘッダーB = "Dummy,    ,        ,         ,        ,        ,      ,      ,        ,        ,      ,      ,        ,        ,      ,      ,,,,,,,,,,,,,,,,,"
        'PrintC
        mXml画面定義.Xml帳票ヘッダーC = "Dummy,商品,商品名称,売上数量,売上金額,構成比,前年比,売上数量,売上金額,構成比,前年比,売上数量,売上金額,構成比,前年比,,,,,,,,,,,,,,,,,"
        'PrintD
        mXml画面定義.Xml帳票ヘッダーD = "Dummy,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

        ' The default layout names no printer, so header slot 11 stays unset and gstrPrinterNm
        ' becomes empty.
        mXml画面定義.Xmlプリンター = ""
        ' The file is overwritten rather than appended to, using the same Shift_JIS encoding the
        ' reader uses.
        Dim XmlWriter As New StreamWriter(mstrXml画面定義_File, False, Shift_JIS)

        serializer.Serialize(XmlWriter, mXml画面定義)
        XmlWriter.Close()
    End Sub
    ''' <summary>
    ''' Splits each layout line on commas, hands it to the parser for its kind and stores the result
    ''' at the index its constant gives, then parses the command line. VB Split keeps empty fields,
    ''' so trailing commas yield empty strings rather than a shorter array.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        Dim strData() As String

        '----------------------------------------------------------------------------------
        'データの取り込み
        '----------------------------------------------------------------------------------
        gudt項目Data(0).mintHome = C_レポート

        strData = Split(mXml画面定義.Xmlタイトル, ",")
        Call sub各項目定義変換処理(strData, 0)
        strData = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strData, C_店舗)
        strData = Split(mXml画面定義.Xml年月, ",")
        Call sub各項目定義変換処理(strData, C_年月)
        strData = Split(mXml画面定義.Xml日付, ",")
        Call sub各項目定義変換処理(strData, C_日付)
        strData = Split(mXml画面定義.Xml大分類, ",")
        Call sub各項目定義変換処理(strData, C_大分)
        strData = Split(mXml画面定義.Xml分類, ",")
        Call sub各項目定義変換処理(strData, C_分類)
        strData = Split(mXml画面定義.Xml部門, ",")
        Call sub各項目定義変換処理(strData, C_部門)
        strData = Split(mXml画面定義.Xml仕入先, ",")
        Call sub各項目定義変換処理(strData, C_仕入先)
        strData = Split(mXml画面定義.Xmlメーカー, ",")
        Call sub各項目定義変換処理(strData, C_メーカー)
        strData = Split(mXml画面定義.Xml商品, ",")
        Call sub各項目定義変換処理(strData, C_商品)
        strData = Split(mXml画面定義.Xml得意先, ",")
        Call sub各項目定義変換処理(strData, C_得意先)
        strData = Split(mXml画面定義.Xml担当者, ",")
        Call sub各項目定義変換処理(strData, C_担当者)
        strData = Split(mXml画面定義.Xmlクラス, ",")
        Call sub各項目定義変換処理(strData, C_クラス)
        strData = Split(mXml画面定義.Xml委託, ",")
        Call sub各項目定義変換処理(strData, C_委託)
        strData = Split(mXml画面定義.Xmlレポート, ",")
        Call sub各項目定義変換処理(strData, C_レポート)
        strData = Split(mXml画面定義.Xmlレジ, ",")
        Call sub各項目定義変換処理(strData, C_レジ)

        strData = Split(mXml画面定義.Xmlチェック1, ",")
        subチェックボックス定義変換処理(strData, C_チェック1)

        strData = Split(mXml画面定義.Xmlチェック2, ",")
        subチェックボックス定義変換処理(strData, C_チェック2)

        strData = Split(mXml画面定義.Xmlラジオ1, ",")
        subラジオボックス定義変換処理(strData, C_ラジオ1)

        strData = Split(mXml画面定義.Xmlラジオ2, ",")
        subラジオボックス定義変換処理(strData, C_ラジオ2)

        strData = Split(mXml画面定義.Xmlラジオ3, ",")
        subラジオボックス定義変換処理(strData, C_ラジオ3)

        'ヘッダー
        strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー1)
        strData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー2)
        strData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー3)
        strData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー4)


        ' gstrPrinterNm receives the printer name even when it is blank.
        gstrPrinterNm = mXml画面定義.Xmlプリンター
        'コマンドパラメータ取得
        '----------------------------------------------------------------------------------

        'コマンドパラメータ分割取得    組み直し
        strData = Split(mstrCommand, ",")
        ' With no arguments, Command() returns an empty string, which Split turns into a single
        ' empty element. Only gudtCommandData(1) is then set, to an empty string.
        Call subＣｏｍｍａｎｄ項目定義変換処理(strData)

    End Sub
    ''' <summary>
    ''' Copies up to five command-line fields into gudtCommandData(1) to (5), shifted by one, so
    ''' "2,1" sets (1) to "2" and (2) to "1". Fields after the fifth are ignored, and slots past the
    ''' number of fields keep their earlier values.
    ''' </summary>
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
        Dim intI As Integer
        'ProgramName 	 
        For intI = 0 To strData.GetUpperBound(0)
            Select Case intI
                Case 0
                    gudtCommandData(1).mstrConnand = strData(0)
                Case 1
                    gudtCommandData(2).mstrConnand = strData(1)
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2)
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3)
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Copies elements 1 to 30 of a report-header line into HeaderNm1 to HeaderNm30. A line that
    ''' splits into fewer than 31 parts throws IndexOutOfRangeException. In the default 帳票ヘッダーA line
    ''' the first ten names run from 店舗番号 to 在庫数, and the rest are empty strings.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intIndex As Integer)

        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(intIndex).mstrHeaderNm30 = strData(30)

    End Sub
    ''' <summary>
    ''' Parses a checkbox-group line. Element 1 is the group flag, 2 the group caption and 3 to 6
    ''' the position and size. Six blocks of four elements follow, starting at 7, 11, 15, 19, 23 and
    ''' 27, each giving the show flag, X, Y and caption. CBool turns "1" into True and "0" into
    ''' False; in the default チェック1 line the first box, 個別店舗, is shown at 152,24.
    ''' </summary>
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intIndex As Integer)

        gudtチェックボックス項目Data(intIndex).mintFlag = CInt(strData(1))       '1	Flag設定
        gudtチェックボックス項目Data(intIndex).mstrGbxNm = strData(2)            '2	ｸﾞﾙｰﾌﾟﾎﾞｯｸｽ名設定
        gudtチェックボックス項目Data(intIndex).mintLocationX = CInt(strData(3))  '3	X座標設定
        gudtチェックボックス項目Data(intIndex).mintLocationY = CInt(strData(4))  '4	Y座標設定
        gudtチェックボックス項目Data(intIndex).mintSizeWidth = CInt(strData(5))  '5	横幅"サイズ"
        gudtチェックボックス項目Data(intIndex).mintSizeHeight = CInt(strData(6))    '6	縦幅"サイズ"

        gudtチェックボックス項目Data(intIndex).mblnchkNm1Flag = CBool(strData(7))   '7	チェックボックス1表示フラグ
        gudtチェックボックス項目Data(intIndex).mintchkNm1_X = CInt(strData(8))    '8	チェックボックス1	X座標
        gudtチェックボックス項目Data(intIndex).mintchkNm1_Y = CInt(strData(9))    '9	チェックボックス1	Y座標
        gudtチェックボックス項目Data(intIndex).mstrchkNm1 = strData(10)          '10	チェックボックス名1設定

        gudtチェックボックス項目Data(intIndex).mblnchkNm2Flag = CBool(strData(11))  '11	チェックボックス2表示フラグ
        gudtチェックボックス項目Data(intIndex).mintchkNm2_X = CInt(strData(12))     '12	チェックボックス2	X座標
        gudtチェックボックス項目Data(intIndex).mintchkNm2_Y = CInt(strData(13))      '13	チェックボックス2	Y座標
        gudtチェックボックス項目Data(intIndex).mstrchkNm2 = strData(14)          '14	チェックボックス名2設定

        gudtチェックボックス項目Data(intIndex).mblnchkNm3Flag = CBool(strData(15))  '15	チェックボックス3表示フラグ
        gudtチェックボックス項目Data(intIndex).mintchkNm3_X = CInt(strData(16))     '16	チェックボックス3	X座標
        gudtチェックボックス項目Data(intIndex).mintchkNm3_Y = CInt(strData(17))      '17	チェックボックス3	Y座標
        gudtチェックボックス項目Data(intIndex).mstrchkNm3 = strData(18)          '18	チェックボックス名3設定

        gudtチェックボックス項目Data(intIndex).mblnchkNm4Flag = CBool(strData(19)) '19	チェックボックス4表示フラグ
        gudtチェックボックス項目Data(intIndex).mintchkNm4_X = CInt(strData(20))     '20	チェックボックス4	X座標
        gudtチェックボックス項目Data(intIndex).mintchkNm4_Y = CInt(strData(21))     '21	チェックボックス4	Y座標
        gudtチェックボックス項目Data(intIndex).mstrchkNm4 = strData(22)          '22	チェックボックス名4設定

        gudtチェックボックス項目Data(intIndex).mblnchkNm5Flag = CBool(strData(23)) '23	チェックボックス5表示フラグ
        gudtチェックボックス項目Data(intIndex).mintchkNm5_X = CInt(strData(24))     '24	チェックボックス5	X座標
        gudtチェックボックス項目Data(intIndex).mintchkNm5_Y = CInt(strData(25))     '25	チェックボックス5	Y座標
        gudtチェックボックス項目Data(intIndex).mstrchkNm5 = strData(26)          '26	チェックボックス名5設定

        gudtチェックボックス項目Data(intIndex).mblnchkNm6Flag = CBool(strData(27)) '27	チェックボックス6表示フラグ
        gudtチェックボックス項目Data(intIndex).mintchkNm6_X = CInt(strData(28))     '28	チェックボックス6	X座標
        gudtチェックボックス項目Data(intIndex).mintchkNm6_Y = CInt(strData(29))     '29	チェックボックス6	Y座標
        gudtチェックボックス項目Data(intIndex).mstrchkNm6 = strData(30)          '30	チェックボックス名6設定

    End Sub
    ''' <summary>
    ''' Uses the same element layout as the checkbox lines, with the six blocks describing radio
    ''' options. In the default ラジオ2 line, option 6 is 期間指定, the option subCommand_処理 falls back to.
    ''' </summary>
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intIndex As Integer)


        gudtラジオボックス項目Data(intIndex).mintFlag = CInt(strData(1))       '1	Flag設定
        gudtラジオボックス項目Data(intIndex).mstrGbxNm = strData(2)         '2	ｸﾞﾙｰﾌﾟﾎﾞｯｸｽ名設定
        gudtラジオボックス項目Data(intIndex).mintLocationX = CInt(strData(3))       '3	X座標設定
        gudtラジオボックス項目Data(intIndex).mintLocationY = CInt(strData(4))       '4	Y座標設定
        gudtラジオボックス項目Data(intIndex).mintSizeWidth = CInt(strData(5))       '5	横幅"サイズ"
        gudtラジオボックス項目Data(intIndex).mintSizeHeight = CInt(strData(6))      '6	縦幅"サイズ"

        gudtラジオボックス項目Data(intIndex).mblnchkNm1Flag = CBool(strData(7))    '7	ラジオボックス1表示フラグ
        gudtラジオボックス項目Data(intIndex).mintchkNm1_X = CInt(strData(8))         '8	ラジオボックス1	X座標
        gudtラジオボックス項目Data(intIndex).mintchkNm1_Y = CInt(strData(9))       '9	ラジオボックス1	Y座標
        gudtラジオボックス項目Data(intIndex).mstrchkNm1 = strData(10)          '10	ラジオボックス名1設定

        gudtラジオボックス項目Data(intIndex).mblnchkNm2Flag = CBool(strData(11))    '11	ラジオボックス2表示フラグ
        gudtラジオボックス項目Data(intIndex).mintchkNm2_X = CInt(strData(12))       '12	ラジオボックス2	X座標
        gudtラジオボックス項目Data(intIndex).mintchkNm2_Y = CInt(strData(13))      '13	ラジオボックス2	Y座標
        gudtラジオボックス項目Data(intIndex).mstrchkNm2 = strData(14)          '14	ラジオボックス名2設定

        gudtラジオボックス項目Data(intIndex).mblnchkNm3Flag = CBool(strData(15))    '15	ラジオボックス3表示フラグ
        gudtラジオボックス項目Data(intIndex).mintchkNm3_X = CInt(strData(16))         '16	ラジオボックス3	X座標
        gudtラジオボックス項目Data(intIndex).mintchkNm3_Y = CInt(strData(17))       '17	ラジオボックス3	Y座標
        gudtラジオボックス項目Data(intIndex).mstrchkNm3 = strData(18)          '18	ラジオボックス名3設定

        gudtラジオボックス項目Data(intIndex).mblnchkNm4Flag = CBool(strData(19))   '19	ラジオボックス4表示フラグ
        gudtラジオボックス項目Data(intIndex).mintchkNm4_X = CInt(strData(20))      '20	ラジオボックス4	X座標
        gudtラジオボックス項目Data(intIndex).mintchkNm4_Y = CInt(strData(21))      '21	ラジオボックス4	Y座標
        gudtラジオボックス項目Data(intIndex).mstrchkNm4 = strData(22)          '22	ラジオボックス名4設定

        gudtラジオボックス項目Data(intIndex).mblnchkNm5Flag = CBool(strData(23))   '23	ラジオボックス5表示フラグ
        gudtラジオボックス項目Data(intIndex).mintchkNm5_X = CInt(strData(24))      '24	ラジオボックス5	X座標
        gudtラジオボックス項目Data(intIndex).mintchkNm5_Y = CInt(strData(25))      '25	ラジオボックス5	Y座標
        gudtラジオボックス項目Data(intIndex).mstrchkNm5 = strData(26)          '26	ラジオボックス名5設定

        gudtラジオボックス項目Data(intIndex).mblnchkNm6Flag = CBool(strData(27))   '27	ラジオボックス6表示フラグ
        gudtラジオボックス項目Data(intIndex).mintchkNm6_X = CInt(strData(28))      '28	ラジオボックス6	X座標
        gudtラジオボックス項目Data(intIndex).mintchkNm6_Y = CInt(strData(29))      '29	ラジオボックス6	Y座標
        gudtラジオボックス項目Data(intIndex).mstrchkNm6 = strData(30)          '30	ラジオボックス名6設定
    End Sub
    ''' <summary>
    ''' Parses one item line. Zero-padded numbers such as "0001" become 1. The initial From and To
    ''' use CLng because values such as the 商品 line's 9999999999999 exceed the Integer range.
    ''' Element 17 is the memo that FrmMT2412_Shown uses as the title for slot 0.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intIndex As Integer)

        gudt項目Data(intIndex).mstrName = strData(1)                             '1	ｺﾝﾄﾛｰﾙ名設定
        gudt項目Data(intIndex).mintFlag = CInt(strData(2))        '2	Flag設定
        gudt項目Data(intIndex).mintKey = CInt(strData(3))         '3	Keyｺｰﾄﾞ
        gudt項目Data(intIndex).mintPosX = CInt(strData(4))        '4	X座標設定
        gudt項目Data(intIndex).mintPosY = CInt(strData(5))        '5	Y座標設定
        gudt項目Data(intIndex).mintIndex = CInt(strData(6))       '6	Index番号
        gudt項目Data(intIndex).mintTabStop = CInt(strData(7))     '7	TBﾌﾗｸﾞ
        gudt項目Data(intIndex).mintHome = CInt(strData(8))        '8	Home-Position
        gudt項目Data(intIndex).mintOrder = CInt(strData(9))       '9	Order
        gudt項目Data(intIndex).mintNoteFlag = CInt(strData(10))   '10	"注意書き"使用フラグ
        gudt項目Data(intIndex).mstrNoteContents = strData(11)                    '11	"注意書き"内容
        gudt項目Data(intIndex).mintToTxtFlag = CInt(strData(12))   '12	From-To使用フラグ
        gudt項目Data(intIndex).mlngInitFrom = CLng(strData(13))   '13	初期値From
        gudt項目Data(intIndex).mlngInitTo = CLng(strData(14))     '14	初期値To
        gudt項目Data(intIndex).mintNnsMaxByte = CInt(strData(15))   '15	バイト数
        gudt項目Data(intIndex).mintCopyFlag = CInt(strData(16))   '16	前項目複写フラグ
        gudt項目Data(intIndex).mstrMemo1 = strData(17)                      '17	備考１
        gudt項目Data(intIndex).mstrMemo2 = strData(18)                           '18	備考２
    End Sub

#End Region '-------------------------------------------------------------------------------------------

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "画面定義ファイルの名称定数"
    ''' <summary>
    ''' Appended directly to Application.StartupPath, which has no trailing separator, so the
    ''' leading backslash supplies it. The same relative name is also given to the range form.
    ''' </summary>
    Private mstr画面定義_File As String = "\INI\MT2412_商品在庫問合せ表.xml"
#End Region  '---------------------------------------------------------------------------------
#Region "コモンダイアログ設定変数"
    ''' <summary>
    ''' Both the reader and the writer of the layout file use this encoding, so a file written by
    ''' subXML_NoFile reads back the same.
    ''' </summary>
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    Private mstrXml画面定義_File As String

#End Region '-------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Asks gobjCommDB to open a CSV file, then writes the heading and title rows followed by the
    ''' items. The suggested folder is the last one used when gintIniCSV_WRITE_Last is 1, otherwise
    ''' the configured one. The suggested name is the space-free title, an underscore, gstrPGMID and
    ''' ".csv". Each status from pfcCSV_Write_Main shows its own guide message.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        Dim intErr_Status As Integer


        With gobjCommDB
            If .FncGET_MSG(26, 26) = True Then
                gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し"
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"
        Call gobjCommDB.pfcCSV_Write_Main()
        intErr_Status = gobjCommDB.mintCSV_Write_Status
        Select Case intErr_Status

            Case 0                   '   ファイルがオープンされた

                If fncCSV_Write_Head() = True Then
                    If fncCSV_Write_Item() = True Then
                        With gobjCommDB
                            If .FncGET_MSG(27, 27) = True Then
                                gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                            End If

                        End With
                        gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示
                        ' The folder is remembered only after a complete write, and FormClosed
                        ' then saves it as the last CSV path.
                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                    End If
                End If

            Case 1       '   ファイル名未入力
                With gobjCommDB
                    If .FncGET_MSG(21, 21) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示
                End With

            Case 2        '   キャンセルクリック
                With gobjCommDB
                    If .FncGET_MSG(22, 22) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示
                End With

            Case Else                   '   オープンエラー

                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)     'ガイドメッセージ表示
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Writes a first line made of the space-free title followed by gstrPGMID in brackets and
    ''' vbNewLine, then the column-title row. Any write failure shows message 20 and returns False,
    ''' so no item rows follow.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean
        Dim strData As String

        strData = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(" & gstrPGMID & ")" & vbNewLine
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strData) = True Then
            If fncCSV_Write_Title() = True Then
                Return True
            Else
                Return False
            End If
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            Return False
        End If
    End Function
    Private Function fncCSV_Write_Title() As Boolean
        Dim strData As String
        strData = "店舗,店舗名称,伝票日付,時刻,Reg,伝票番号,区分,"
        strData += "行,商品コード,仕入先,部門,名　称,"
        strData += "数量,原単価,売単価,値引,売上合計,税抜売上,原価合計"


        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strData) = True Then
            Return True
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            Return False
        End If
    End Function

    Private Function fncCSV_Write_Item() As Boolean
    End Function
    ''' <summary>
    ''' Defines gdtbMain as an Integer TENPOCD primary key plus a name and eight quantity columns,
    ''' defaulting to an empty string or 0. Columns.Add throws for a name that already exists, so
    ''' this may run only once on a given table.
    ''' </summary>
    Private Sub subMainDataTable_Set()
        Dim colPK_Key(0) As DataColumn  'DataTable用プライマリキー定義
        Call gdtbMain.Clear()

        '******** プライマリキー ********
        colPK_Key(0) = gdtbMain.Columns.Add("TENPOCD", GetType(Integer))
        gdtbMain.Columns("TENPOCD").DefaultValue = 0
        ' The primary key lets subRowData_Syori find a store's row by TENPOCD, and it rejects a
        ' second row for the same store.
        gdtbMain.PrimaryKey = colPK_Key

        '******** 店舗名称 ********
        gdtbMain.Columns.Add("TENPONM", GetType(String))
        gdtbMain.Columns("TENPONM").DefaultValue = ""

        '******** 開始在庫 ********
        gdtbMain.Columns.Add("ZAIKO_S", GetType(Integer))
        gdtbMain.Columns("ZAIKO_S").DefaultValue = 0

        '******** 仕入数 ********
        gdtbMain.Columns.Add("SIIRE", GetType(Integer))
        gdtbMain.Columns("SIIRE").DefaultValue = 0

        '******** 返品 ********
        gdtbMain.Columns.Add("HENPIN", GetType(Integer))
        gdtbMain.Columns("HENPIN").DefaultValue = 0

        '******** 移動 ********
        gdtbMain.Columns.Add("IDO", GetType(Integer))
        gdtbMain.Columns("IDO").DefaultValue = 0

        '******** 売上(定) ********
        gdtbMain.Columns.Add("URI_S", GetType(Integer))
        gdtbMain.Columns("URI_S").DefaultValue = 0

        '******** 売上(特) ********
        gdtbMain.Columns.Add("URI_T", GetType(Integer))
        gdtbMain.Columns("URI_T").DefaultValue = 0

        '******** 棚卸ﾛｽ ********
        gdtbMain.Columns.Add("ROSU", GetType(Integer))
        gdtbMain.Columns("ROSU").DefaultValue = 0

        '******** 在庫数 ********
        gdtbMain.Columns.Add("ZAIKO", GetType(Integer))
        gdtbMain.Columns("ZAIKO").DefaultValue = 0

    End Sub

    ''' <summary>
    ''' Walks every row the aggregation form put into gudtOutTable_1 and folds it into gdtbMain.
    ''' With no rows the loop does not run.
    ''' </summary>
    Private Sub subdtbData_To_dtbMain_Syori()
        Dim intGroup As Integer


        With gFrm集計明細
            intGroup = .gudtOutTable_1.Rows.Count

            For rowCnt As Integer = 0 To intGroup - 1
                Call subRowData_Syori(.gudtOutTable_1.Rows(rowCnt))
            Next rowCnt
        End With

    End Sub
    ''' <summary>
    ''' Converts one aggregation row into gItemData and adds it to that store's row in gdtbMain.
    ''' gItemData is shared with subMain_Insert and subMain_Update, so it must be filled before
    ''' either runs. CDec throws for a DBNull cell, so every column read here must hold a value.
    ''' </summary>
    Private Sub subRowData_Syori(ByVal DRow As DataRow)
        Dim ShurowTenpo As DataRow
        Dim cols() As Object


        ReDim cols(0)
        gItemData.intTenpo = CInt(DRow.Item("GTENPO"))                   '// 店舗
        gItemData.decZAIKO_s = CDec(DRow.Item("TOT1_KOSU"))
        gItemData.decSIIRE = CDec(DRow.Item("SIR_KOSU"))
        gItemData.decHenpin = CDec(DRow.Item("SIR_H_KOSU"))            ' 返品

        ' The moved quantity is the sum of four columns; for example -5, 8, 0 and 2 give 5.
        gItemData.decIdo = CDec(DRow.Item("IDO_O_KOSU")) + CDec(DRow.Item("IDO_I_KOSU")) + _
                            CDec(DRow.Item("FUR_O_KOSU")) + CDec(DRow.Item("FUR_I_KOSU"))     ' 移動

        gItemData.decUri_S = CDec(DRow.Item("URIALL_S_KOSU")) '売上(定)
        gItemData.decuri_T = CDec(DRow.Item("URIALL_S_KOSU_S")) ' 売上(特)
        gItemData.decRosu = CDec(DRow.Item("ZAI_R_KOSU"))
        ' The closing stock is TOT2_KOSU minus both sales columns, for example 100 - 12 - 3 = 85.
        gItemData.decZaiko = CDec(DRow.Item("TOT2_KOSU")) - CDec(DRow.Item("URIALL_S_KOSU")) - CDec(DRow.Item("URIALL_S_KOSU_S"))
        '**************************************************************************
        'Mainへプラス・書き込み処理
        '**************************************************************************
        cols(0) = gItemData.intTenpo
        ' Find works on the single-column primary key TENPOCD set in subMainDataTable_Set, so
        ' cols must hold exactly one value. A store already in gdtbMain has this row's figures
        ' added to it. Any other store gets a new row.
        ShurowTenpo = gdtbMain.Rows.Find(cols)
        If ShurowTenpo Is Nothing Then  '//対象の店舗がない場合
            Call subMain_Insert()
        Else
            Call subMain_Update(ShurowTenpo)
        End If
    End Sub
    ''' <summary>
    ''' Creates the row for a store not yet in gdtbMain, with the name placeholder 未登録 and zero
    ''' quantities. It adds this row's figures and only then adds the row to the table, so the row
    ''' enters the table with its totals.
    ''' </summary>
    Private Sub subMain_Insert()
        Dim rowTenpo As DataRow

        '//店舗を追加
        rowTenpo = gdtbMain.NewRow()
        rowTenpo("TENPOCD") = gItemData.intTenpo
        '//店舗名は後からでも取得可能なので、初期設定する。
        rowTenpo("TENPONM") = "未登録"
        rowTenpo("ZAIKO_S") = 0
        rowTenpo("SIIRE") = 0
        rowTenpo("HENPIN") = 0
        rowTenpo("IDO") = 0

        rowTenpo("URI_S") = 0
        rowTenpo("URI_T") = 0
        rowTenpo("ROSU") = 0
        rowTenpo("ZAIKO") = 0
        Call subMain_Update(rowTenpo)
        gdtbMain.Rows.Add(rowTenpo)
    End Sub
    ''' <summary>
    ''' Adds each figure in gItemData to the running value in the row, so SIIRE 10 plus 4 becomes
    ''' 14. The columns are Integer, so each Decimal sum is converted back when it is stored.
    ''' </summary>
    Private Sub subMain_Update(ByVal rowFind As DataRow)
        rowFind("ZAIKO_S") = CDec(rowFind("ZAIKO_S")) + gItemData.decZAIKO_s
        rowFind("SIIRE") = CDec(rowFind("SIIRE")) + gItemData.decSIIRE '
        rowFind("HENPIN") = CDec(rowFind("HENPIN")) + gItemData.decHenpin '
        rowFind("IDO") = CDec(rowFind("IDO")) + gItemData.decIdo '
        rowFind("URI_S") = CDec(rowFind("URI_S")) + gItemData.decUri_S '
        rowFind("URI_T") = CDec(rowFind("URI_T")) + gItemData.decuri_T '
        rowFind("ROSU") = CDec(rowFind("ROSU")) + gItemData.decRosu '
        rowFind("ZAIKO") = CDec(rowFind("ZAIKO")) + gItemData.decZaiko '

    End Sub

    ''' <summary>
    ''' Handles every function key raised by the range form and by Frm問合せ; the argument is one of
    ''' the C_F constants. The progress bar and guide message are cleared before the key is handled.
    ''' </summary>
    Public Sub gFrmプリント範囲_Out(ByVal e As Integer)
        Dim intStatus As Integer = 0
        ' A new report form is created on every call and disposed once its key is done.
        Dim objFrmRptPrint As mFrmRptPrint = New mFrmRptPrint
        Dim objFrm設定 As FrmMT2412_設定
        With gFrmプリント範囲
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)      ' プログレスバー表示
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)    ' ガイドメッセージ表示
            Select Case e
                ' The settings form runs modally and is disposed before the footer is redrawn.
                Case C_F設定
                    objFrm設定 = New FrmMT2412_設定
                    Call objFrm設定.ShowDialog()
                    Call objFrm設定.Dispose()
                    objFrm設定 = Nothing
                    .CntFP.cntsubFP_Disp(1)
                Case C_F終了
                    ' The operator chosen on the range form is copied to the global first, so that
                    ' FormClosed saves it. Closing the range form also ends its ShowDialog in
                    ' FrmMT2412_Shown.
                    glngIni担当者 = .glngIni担当者 '
                    Call .Close()
                    Me.Close()
                Case C_F印刷
                    ' gintPrintType is set before the report form is shown: 1 for 表示, 2 for 即印字
                    ' and 3 for PDF.
                    gintPrintType = 1
                    Call objFrmRptPrint.ShowDialog()
                    Call objFrmRptPrint.Dispose()
                    objFrmRptPrint = Nothing
                Case C_F即印刷
                    gintPrintType = 2
                    Call objFrmRptPrint.ShowDialog()
                    Call objFrmRptPrint.Dispose()
                    objFrmRptPrint = Nothing
                Case C_FＰＤＦ
                    ' The PDF is produced only when the file dialog returned status 0. On any
                    ' other status the report form is not shown and is disposed at the end.
                    intStatus = subPDFFile_Out()
                    If intStatus = 0 Then
                        gintPrintType = 3
                        Call objFrmRptPrint.ShowDialog()
                        Call objFrmRptPrint.Dispose()
                        objFrmRptPrint = Nothing
                    End If
                Case C_F実行                                      ' 20 順番確認
                    ' Runs the query only when the check passes. The inquiry form opens only when
                    ' the aggregation returned at least one row.
                    If fnc実行条件チェック() = True Then
                        Call sub問合せ実行処理()
                        If mdecRec_Cnt > 0 Then
                            Call sub問合せ実行()
                            .CntFP.cntsubFP_Disp(1)
                        End If
                    End If
                Case C_F検索
                    Sub商品検索()

            End Select

            .mblnChk_Cancel = False
        End With
        ' The print branches set the reference to Nothing after disposing it. Every other branch
        ' leaves it set, and it is disposed here.
        If objFrmRptPrint IsNot Nothing Then objFrmRptPrint.Dispose()

    End Sub

    ''' <summary>
    ''' Returns False with a guide message when the product code is 0, or after that when the range
    ''' form reports an input error. The message for a zero product starts with the product label
    ''' minus its asterisks, so "商品*:" becomes "商品:".
    ''' </summary>
    Private Function fnc実行条件チェック() As Boolean
        Dim blnRet As Boolean = True
        Dim strItemName As String

        With gFrmプリント範囲
            strItemName = Replace(gFrmプリント範囲.lbl商品.Text, "*", "")
            If CLng(.txt商品From.Text) = 0 Then
                With gobjCommDB
                    If .FncGET_MSG(60, 60) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = strItemName.TrimEnd & .mstrMsg_1
                    End If
                End With
                .CntFP.cntsubFP_Disp(5)    ' ガイドメッセージ表示
                blnRet = False
                Return blnRet
            End If
            If .mblnERR_On = True Then
                With gobjCommDB
                    If .FncGET_MSG(17, 17) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                .CntFP.cntsubFP_Disp(5)    ' ガイドメッセージ表示
                blnRet = False
                Return blnRet
            End If
        End With
        Return blnRet
    End Function

    ''' <summary>
    ''' Opens the product search dialog with conditions taken from the range form. Condition 1 is
    ''' always the store: in range mode From to To, for example 1 to 5, otherwise only the From
    ''' store, and then the processing store is passed as well. Condition 2, the department, is
    ''' added only when its From value is not 0.
    ''' </summary>
    Private Sub Sub商品検索()
        Dim objFrmSYOHN_Get As New frmSYOHN_get.mFrmSYOHN_Get
        With objFrmSYOHN_Get
            .CommDB = gobjCommDB
            .intInkaisya = gintIni会社
            ReDim .In検索項目(20)
            .In検索項目(1).gintSet = 1
            If gintIni処理店舗 = 99999 Then
                .In検索項目(1).mlngInitFrom = CInt(gFrmプリント範囲.txt店舗From.Text)
                .In検索項目(1).mlngInitTo = CInt(gFrmプリント範囲.txt店舗To.Text)
            Else
                .In検索項目(1).mlngInitFrom = CInt(gFrmプリント範囲.txt店舗From.Text)
                .In検索項目(1).mlngInitTo = CInt(gFrmプリント範囲.txt店舗From.Text)
                .intInTENPO = gintIni処理店舗
            End If
            If CInt(gFrmプリント範囲.txt部門From.Text) <> 0 Then
                .In検索項目(2).gintSet = 1
                .In検索項目(2).mlngInitFrom = CInt(gFrmプリント範囲.txt部門From.Text)
                .In検索項目(2).mlngInitTo = CInt(gFrmプリント範囲.txt部門From.Text)
            End If
            Call objFrmSYOHN_Get.ShowDialog()
            ' Only when the dialog reports a selection through blnOutFLAG is the product field
            ' overwritten. The value is formatted with "#0", so 123 shows as "123", and then
            ' fnc入力チェック runs on the range form.
            If .blnOutFLAG Then
                gFrmプリント範囲.txt商品From.Text = Format(.lngOutJAN, "#0")
                gFrmプリント範囲.fnc入力チェック()
            End If

        End With
        Call objFrmSYOHN_Get.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the query conditions and the product master data into Frm問合せ, binds gdtbMain with its
    ''' totals and shows the inquiry modally. The store To controls follow the range form and are
    ''' hidden when its To field is hidden.
    ''' </summary>
    Private Sub sub問合せ実行()                        ' 20 順番確認
        Dim strTitleName As String
        Dim strSyk As String
        Dim strBui As String
        Dim strSizeCode As String

        Frm問合せ.lbl店舗から.Visible = True
        '----------------------------------------------------------------------------------
        '問合せ条件の設定
        '----------------------------------------------------------------------------------
        Frm問合せ.txt店舗To.Visible = True
        Frm問合せ.lbl店舗NmTo.Visible = True

        Frm問合せ.lblCond.Visible = True
        Frm問合せ.txtcond.Visible = True
        Frm問合せ.lblCondNm.Visible = True
        With gFrmプリント範囲
            If .txt店舗To.Visible = False Then
                Frm問合せ.lbl店舗から.Visible = False
                Frm問合せ.txt店舗To.Visible = False
                Frm問合せ.lbl店舗NmTo.Visible = False
            End If

            ' 対象項目
            Frm問合せ.lbl店舗.Text = Replace(.lbl店舗.Text, "*", " ")
            Frm問合せ.txt店舗From.Text = gFrmプリント範囲.txt店舗From.Text     ' 店舗番号
            Frm問合せ.lbl店舗NmFrom.Text = gFrmプリント範囲.lbl店舗NmFrom.Text
            Frm問合せ.txt店舗To.Text = gFrmプリント範囲.txt店舗To.Text     ' 店舗番号
            Frm問合せ.lbl店舗NmTo.Text = gFrmプリント範囲.lbl店舗NmTo.Text
            Frm問合せ.lbl年月.Text = Replace(gFrmプリント範囲.lbl年月.Text, "*", " ")
            Frm問合せ.txt年月From.Text = gFrmプリント範囲.txt年月From.Text
            ' The labels under the year-month take the range form's date From and To texts.
            Frm問合せ.lbl年月From.Text = gFrmプリント範囲.txt日付From.Text
            Frm問合せ.lbl年月To.Text = gFrmプリント範囲.txt日付To.Text

            Frm問合せ.gstrTitleName = "商品在庫問合せ表"


            Frm問合せ.lblCond.Text = Replace(.lbl商品.Text, "*", " ")                 ' 区分
            Frm問合せ.txtcond.Text = gFrmプリント範囲.txt商品From.Text     ' 区分
            Frm問合せ.lblCondNm.Text = gFrmプリント範囲.lbl商品NmFrom.Text

            Frm問合せ.mintPType = 1
        End With
        With gobjSyohn
            '-------------------------------------
            '商品マスタREAD
            '-------------------------------------
            .mintKaisya = gintIni会社                '会社コード() 'Integer型()
            ' The product master is read for the product code over the store range. In fixed-store
            ' mode the range is the single From store.
            .mlngCd = CLng(Frm問合せ.txtcond.Text)       '()       'Long型()
            .mintTenpo_S = CInt(Frm問合せ.txt店舗From.Text)       '()       'Long型()
            If gintIni処理店舗 = 99999 Then
                .mintTenpo_E = CInt(Frm問合せ.txt店舗To.Text)       '()       'Long型()
            Else
                .mintTenpo_E = .mintTenpo_S
            End If

            Call .FncSyohn_Check_Tenpo()
            Frm問合せ.lblCondNm.Text = .mstrSyohn_Name                       ' 対象区分名称

            Frm問合せ.txt最終仕入日.Text = Format(.mudtSYOHN(0).mintESDATE, "0000/00/00")
            Frm問合せ.txt最終売上日.Text = Format(.mudtSYOHN(0).mintUDATE, "0000/00/00")
            Frm問合せ.txt部門.Text = Format(.mudtSYOHN(0).mintBUMON, "########0")
            Frm問合せ.lbl部門Nm.Text = .mstrBumon_Name
            Frm問合せ.txt仕入先.Text = Format(.mudtSYOHN(0).mintSIIRE, "########0")
            Frm問合せ.lbl仕入先Nm.Text = .mstrSiire_Name
            Frm問合せ.txtメーカー.Text = Format(.mudtSYOHN(0).mintMAKER, "########0")
            Frm問合せ.lblメーカーNm.Text = .mstrMaker_Name
            ' Cost and selling prices are shown only when the store range is a single store.
            ' Otherwise their labels and fields are hidden.
            If .mintTenpo_S = .mintTenpo_E Then
                Frm問合せ.lblDkin.Visible = True
                Frm問合せ.txtdkin.Visible = True
                Frm問合せ.lblUkin.Visible = True
                Frm問合せ.txtukin.Visible = True
                Frm問合せ.txtdkin.Text = Format(.mudtSYOHN(0).mdecDKIN, "###,###,##0")
                Frm問合せ.txtukin.Text = Format(.mudtSYOHN(0).mdecUKIN, "###,###,##0")
            Else
                Frm問合せ.lblDkin.Visible = False
                Frm問合せ.txtdkin.Visible = False
                Frm問合せ.lblUkin.Visible = False
                Frm問合せ.txtukin.Visible = False

            End If

            strTitleName = ""
            strSyk = ""
            strBui = ""
            strSizeCode = ""
            ' gintBIKOU_Disp 0 hides the remark. A value of 1 shows the part number with its name,
            ' cut to 40 bytes, then colour and size cut to 10 bytes each, joined as 品番(名称)/色/サイズ.
            ' Colour and size come from name-master lookups when their switch is 0 and from the
            ' product's own text otherwise. Any other value leaves the remark controls as they
            ' are.
            Select Case gintBIKOU_Disp
                Case 0

                    Frm問合せ.lbl備考.Visible = False
                    Frm問合せ.txt備考.Visible = False

                Case 1

                    Frm問合せ.lbl備考.Visible = True
                    Frm問合せ.txt備考.Visible = True
                    strSyk = gFncバイトカット(.mudtSYOHN(0).mstrHINBAN & "(" & gFncHINBAN_NM_Get(.mudtSYOHN(0).mintMAKER, .mudtSYOHN(0).mstrHINBAN) & ")", 40)
                    If gintColor_Select = 0 Then
                        strBui = gFncバイトカット(gFncSNAME_NM_Get(8, .mudtSYOHN(0).mintCOLONO), 10)
                    Else
                        strBui = gFncバイトカット(.mudtSYOHN(0).mstrCOLOR, 10)
                    End If
                    If gintSize_Select = 0 Then
                        strSizeCode = gFncバイトカット(gFncSNAME_NM_Get(6, .mudtSYOHN(0).mintSIZENO), 10)
                    Else
                        strSizeCode = gFncバイトカット(.mudtSYOHN(0).mstrSSIZE, 10)
                    End If
                    strTitleName = strSyk & "/" & strBui & "/" & strSizeCode
                    Frm問合せ.txt備考.Text = strTitleName

            End Select

        End With

        ' The operator number is logged as 13 digits, so 42 becomes 0000000000042.
        Call gobjCommDB.psbログ出力(Frm問合せ.gstrTitleName & "を表示しました。,担当者 : " & Format(gFrmプリント範囲.glngIni担当者, "0000000000000"))

        With Frm問合せ
            .gintIni週開始曜日 = gintIni週開始曜日
            .mint期首 = gint期首
            .mint締日 = gint締日

            'ﾄｰﾀﾙ残数計算
            '----------------------------------------------------------------
            mintZAIKO_S = 0
            ' The totals are zeroed before sub合計を作成する, which adds to whatever they already hold.
            mintSIIRE = 0
            mintHENPIN = 0
            mintIDO = 0
            mintURI_S = 0
            mintURI_T = 0
            mintROSU = 0
            mintZAIKO = 0
            '合計を計算するメソッド
            '--------------------------------------------------
            If gdtbMain.Rows.Count > 15 Then
                ' The grid is 966 wide when gdtbMain has more than 15 rows and 950 otherwise.
                .dgvMT2412.Width = 966
            Else
                .dgvMT2412.Width = 950
            End If
            ' DataSource is assigned on every run because sub問合せ実行処理 replaces gdtbMain with a new
            ' sorted table each time.
            .dgvMT2412.DataSource = gdtbMain    'データセットを割り当てる
            Call sub合計を作成する()
            ' Totals are formatted with thousands separators, so 1234567 shows as "1,234,567" and
            ' 0 as "0".
            .lblZaiko_S.Text = Format(mintZAIKO_S, "###,###,##0")
            .lblSiire.Text = Format(mintSIIRE, "###,###,##0")
            .lblHenpin.Text = Format(mintHENPIN, "###,###,##0")
            .lblIdo.Text = Format(mintIDO, "###,###,##0")
            .lblUri_S.Text = Format(mintURI_S, "###,###,##0")
            .lblUri_T.Text = Format(mintURI_T, "###,###,##0")
            .lblRosu.Text = Format(mintROSU, "###,###,##0")
            .lblZaiko.Text = Format(mintZAIKO, "###,###,##0")

            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Adds every gdtbMain row into the eight totals. The sums are Integer, so with VB's default
    ''' overflow checking a total above 2,147,483,647 raises OverflowException.
    ''' </summary>
    Private Sub sub合計を作成する()
        Dim dtrMain As DataRow

        For Each dtrMain In gdtbMain.Rows
            mintZAIKO_S = mintZAIKO_S + CInt(dtrMain("ZAIKO_S"))
            mintSIIRE = mintSIIRE + CInt(dtrMain("SIIRE"))
            mintHENPIN = mintHENPIN + CInt(dtrMain("HENPIN"))
            mintIDO = mintIDO + CInt(dtrMain("IDO"))
            mintURI_S = mintURI_S + CInt(dtrMain("URI_S"))
            mintURI_T = mintURI_T + CInt(dtrMain("URI_T"))
            mintROSU = mintROSU + CInt(dtrMain("ROSU"))
            mintZAIKO = mintZAIKO + CInt(dtrMain("ZAIKO"))
        Next

    End Sub
    ''' <summary>
    ''' Fills the aggregation form's filter parameters from the range form: slot 3 holds the store,
    ''' slot 1 the date and slot 10 the product. It also sets the hint text in slot 4 and the common
    ''' flags. In sub問合せ実行処理 it runs after subPara_new.
    ''' </summary>
    Private Sub sub集計明細_共通項目作成()      ' 20 順番確認
        With gFrm集計明細

            .gintDataTableNo = 1    '設定不要?
            .gintBaraType = 1

            .gblnFrmDisp = True
            .gintTanaDate = 0   '設定不要?
            ' Passed through as text in the form of an optimizer hint comment naming the index
            ' urtzm_idx_1.
            .gParaヒント(4).strHinto = " /*+ INDEX(urtzm urtzm_idx_1) */ "
            '----------------------------------------------------------------------------
            '抽出条件　設定
            '----------------------------------------------------------------------------
            '店舗　　　
            If gudt項目Data(C_店舗).mintFlag = 1 Then
                ' Store filter, used only when the store item's flag is 1. In range mode, a range
                ' of 0 to 99999 or more means no store condition at all, while 1 to 3 filters
                ' stores 1 through 3. In fixed-store mode the filter is always the processing
                ' store alone.
                If gintIni処理店舗 = 99999 Then
                    If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
                        .gPara基本(3).blnWhereFlag = False
                    Else
                        .gPara基本(3).blnWhereFlag = True
                        .gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)
                        .gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)
                    End If
                Else
                    .gPara基本(3).blnWhereFlag = True
                    .gPara基本(3).lngFrom = gintIni処理店舗
                    .gPara基本(3).lngTo = gintIni処理店舗
                End If

            End If
            ' 日付
            .gPara基本(1).blnWhereFlag = True
            ' Dates are taken from the range form's text with the slashes removed, so a yyyy/mm/dd
            ' entry becomes an eight-digit number.
            .gPara基本(1).lngFrom = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
            .gPara基本(1).lngTo = CLng(Replace(gFrmプリント範囲.txt日付To.Text, "/", ""))

            ' 商品
            .gPara基本(10).blnWhereFlag = True
            ' The product From value is used as both ends, so exactly one product is selected.
            .gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
            .gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品From.Text)

        End With
    End Sub
    ''' <summary>
    ''' Uses the same file dialog as the CSV path but with the PDF folder, a .PDF name and filter.
    ''' It shows the guide message for the returned status and returns that status. The caller
    ''' prints only on 0.
    ''' </summary>
    Private Function subPDFFile_Out() As Integer
        Dim intErr_Status As Integer

        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        Call gobjCommDB.pfcCSV_Write_Main()
        intErr_Status = gobjCommDB.mintCSV_Write_Status
        Select Case intErr_Status

            Case 0                   '   ファイルがオープンされた
                With gobjCommDB
                    If .FncGET_MSG(29, 29) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

            Case 1           'ファイル未入力
                With gobjCommDB
                    If .FncGET_MSG(21, 21) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示
                End With


            Case 2
                With gobjCommDB
                    If .FncGET_MSG(23, 23) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示
                End With


            Case Else                   '   オープンエラー

                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)     'ガイドメッセージ表示

                End With
        End Select

        Return intErr_Status

    End Function
    ''' <summary>
    ''' Runs one query. It resets the row count, loads store rows into gdtbMain, prepares and shows
    ''' the aggregation form, and folds its output into gdtbMain per store. It then replaces
    ''' gdtbMain with a copy sorted by TENPOCD. On cancel it stops through subErr_Syori, which
    ''' leaves mdecRec_Cnt at 0 so no inquiry is shown.
    ''' </summary>
    Private Sub sub問合せ実行処理()
        Dim strSortFKey As String = "TENPOCD"          '//問合せ表ソート用フィールド名
        Dim dtbMain_Temp As DataTable
        Dim dvwMain As DataView
        Dim drvSort As DataRowView

        mintStepCo = 1
        With gFrmプリント範囲
            ' The progress bar has a maximum of 16 and starts at step 1. One more step is shown
            ' after the parameters are prepared.
            .CntFP.mcntFPintPbar(0) = 16
            .CntFP.mcntFPintPbar(1) = mintStepCo
            .CntFP.cntsubFP_Disp(6)
            With gobjCommDB
                If .FncGET_MSG(37, 37) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5) ' ガイドメッセージ表示

            '----------------------------------------------------------------------------
            '       カレンダー情報の取得開始
            '----------------------------------------------------------------------------
            gblnItemTenpo = gFrmプリント範囲.chk1_1.Checked       ' 個別店舗？
            ' The two checkbox states are kept in globals for the rest of the run.
            gblnAllTenpo = gFrmプリント範囲.chk1_2.Checked        ' 全店計？
            '----------------------------------------------------------------------------
            '       カレンダー情報の取得終了
            '----------------------------------------------------------------------------

            '----------------------------------------------------------------------------
            '       売上データの取得開始
            '----------------------------------------------------------------------------
            Call gdtbMain.Clear()
            ' Rows left from the previous run are removed before this run's store rows are loaded.
            mdecRec_Cnt = 0

            ' Any rows gobjTenpo adds here exist before the aggregation, so subRowData_Syori finds
            ' them by TENPOCD and adds to them.
            Call subMain_Table_Date_set()

            ' subPara_new runs before the common filters are set, and the get flags below are set
            ' after both.
            Call gFrm集計明細.subPara_new()
            Call sub集計明細_共通項目作成()    '! 20
            mintStepCo = mintStepCo + 1
            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = mintStepCo
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

            '----------------------------------------------------------------------------
            '抽出データの並び順　設定
            '----------------------------------------------------------------------------
            '---------------------------------------------------------------------------
            '集計項目の設定
            '---------------------------------------------------------------------------
            With gFrm集計明細
                ' Chooses which figures the aggregation form collects and with which weights. The
                ' indexes and the 1 and -1 weights are interpreted by gFrm集計明細.
                .gPara基本(3).intGroup = 0 '??
                .gPara取得(41).blnGetFlag = True
                .gPara取得(42).blnGetFlag = True
                .gPara取得(1).blnGetFlag = True
                .gPara取得(1).intTotal41 = 1
                .gPara取得(1).intTotal42 = 1
                .gPara取得(8).blnGetFlag = True
                .gPara取得(8).intTotal41 = 1
                .gPara取得(8).intTotal42 = 1
                '----------------------------------------------------------------


                .gPara取得(10).blnGetFlag = True
                .gPara取得(10).intTotal41 = 1
                .gPara取得(10).intTotal42 = 1
                .gPara取得(11).blnGetFlag = True
                .gPara取得(11).intTotal41 = -1
                .gPara取得(11).intTotal42 = -1
                .gPara取得(14).blnGetFlag = True
                .gPara取得(14).intTotal42 = 1
                .gPara取得(15).blnGetFlag = True
                .gPara取得(15).intTotal42 = 1      ' ##20007/30　条件-1恐らく意味なし
                .gPara取得(17).blnGetFlag = True
                .gPara取得(17).intTotal42 = 1      ' ##20007/30　条件-1恐らく意味なし
                .gPara取得(18).blnGetFlag = True
                .gPara取得(18).intTotal42 = 1      ' ##20007/30　条件-1恐らく意味なし
                .gPara取得(19).blnGetFlag = True
                .gPara取得(19).intTotal42 = 1      ' ##20007/30　条件-1恐らく意味なし
                .gPara取得(20).blnGetFlag = True
                .gPara取得(20).intTotal42 = 1      ' ##20007/30　条件-1恐らく意味なし

                .gPara取得(52).blnGetFlag = True
                .gPara取得(3).blnGetFlag = True
                .gPara取得(3).intTotal42 = 1
                .gPara明細(1).blnGetFlag = True        '! 20
                .gPara明細(13).blnGetFlag = True        '! 20

                ' ShowDialog performs the aggregation. When it is not cancelled, the output row
                ' count is added to mdecRec_Cnt. On cancel the run ends before any folding or
                ' sorting.
                .ShowDialog()
                If .gblnCancel = False Then
                    '----------------------------------------------------------------------------
                    '       集計明細からのデータ取得
                    '----------------------------------------------------------------------------
                    mdecRec_Cnt = mdecRec_Cnt + .gudtOutTable_1.Rows.Count

                Else
                    '--------------------------------------------
                    'エラー中止処理
                    '--------------------------------------------
                    Call subErr_Syori()
                    Exit Sub
                End If
            End With
            Call subdtbData_To_dtbMain_Syori()

            '//テーブルをソート
            dvwMain = gdtbMain.DefaultView          '//ソート済みの結果
            ' The view sorts by TENPOCD in ascending order. Each row is imported into a clone,
            ' which has the columns and primary key but no rows, and the clone then becomes
            ' gdtbMain. The old table is cleared only after the import, since ImportRow copies the
            ' values.
            dtbMain_Temp = gdtbMain.Clone()     '/ソート条件に合うデータのみを格納するテーブル
            dvwMain.Sort = strSortFKey
            For Each drvSort In dvwMain
                dtbMain_Temp.ImportRow(drvSort.Row)
            Next

            gdtbMain.Clear()        '一時的に格納してたテーブルをクリア
            gdtbMain = dtbMain_Temp     '//ソート済みのデータ群を戻す

            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0  '//最後に戻す
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

            gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            ' With no rows the user is told so. Focus goes to the store From field when it is
            ' enabled, otherwise to the date From field.
            If mdecRec_Cnt = 0 Then
                With gobjCommDB
                    If .FncGET_MSG(15, 15) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                If gFrmプリント範囲.txt店舗From.Enabled = True Then
                    gFrmプリント範囲.txt店舗From.Focus()
                Else
                    gFrmプリント範囲.txt日付From.Focus()
                End If
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Asks gobj日付管理 for the date range of a single year-month, passing 期首 and 締日. The eight-digit
    ''' start and end values are formatted as ####/##/## before CDate turns them into dates.
    ''' </summary>
    Private Sub subDate_get(ByVal intSouYyyyMm As Integer)
        '----------------------------------------------------------------------------
        '       カレンダー情報の取得開始
        '----------------------------------------------------------------------------
        With gobj日付管理
            .mint期首 = gint期首
            .mint締日 = gint締日
            .mintStart年月度 = intSouYyyyMm
            .mintEnd年月度 = intSouYyyyMm
            Call .Fnc年月範囲取得()
            gdtmS_Date = CDate(Format(.mintStart月日付, "0000/00/00"))
            gdtmE_Date = CDate(Format(.mintEnd月日付, "0000/00/00"))

        End With
    End Sub
    ''' <summary>
    ''' Loads the store rows for the chosen range into gdtbMain through gobjTenpo. In fixed-store
    ''' mode From and To are the same store.
    ''' </summary>
    Private Sub subMain_Table_Date_set()
        Dim intTenpoFrom As Integer
        Dim intTenpoTo As Integer

        intTenpoFrom = CInt(gFrmプリント範囲.txt店舗From.Text)           ' 店舗番号
        If gintIni処理店舗 = 99999 Then
            intTenpoTo = CInt(gFrmプリント範囲.txt店舗To.Text)           ' 店舗番号
        Else
            intTenpoTo = intTenpoFrom
        End If


        '******** 店舗マスタの取得 ********
        gobjTenpo.mintKAISYA = gintIni会社
        Call gobjTenpo.Fnc店舗をDataTableへ(gdtbMain, intTenpoFrom, intTenpoTo)

    End Sub
    ''' <summary>
    ''' Cancel path: shows a message and zeroes the row count so the caller skips the inquiry. It
    ''' also clears the progress bar and the guide message.
    ''' </summary>
    Private Sub subErr_Syori()

        MsgBox("エラーが発生しましたので、処理を中止してください。")

        mdecRec_Cnt = 0             ' 読込件数
        With gFrmプリント範囲

            '--------------------------------------------
            'ガイダンス表示
            '--------------------------------------------
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)      ' プログレスバー表示
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)    ' ガイドメッセージ表示
        End With
    End Sub

End Class
