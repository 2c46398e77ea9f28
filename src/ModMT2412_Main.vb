''' <summary>
''' 商品在庫問合せ表の共通変数・共通オブジェクト・共通関数
''' </summary>
Public Module ModMT2412_Main
#Region "定数"
    ''' <summary>
    ''' Program ID. psbログ出力 uses it both as the log file name and as the second field of each log
    ''' line.
    ''' </summary>
    Public Const gstrPGMID As String = "MT2412"
    Public Const gstrName As String = "商品在庫問合せ表"
    Public Const gstrVER As String = "Ver 1.0.0"

    'ファンクションキーの色
    Public gcolB表示 As Color = Color.LightSkyBlue
    ''' <summary>
    ''' Colour pairs are kept per output mode (表示, 即印字, ＰＤＦ, ＣＳＶ). They are variables, not
    ''' constants, so they can be changed at run time.
    ''' </summary>
    Public gcolF表示 As Color = Color.Black
    Public gcolB即印字 As Color = Color.LightGreen
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Plum
    Public gcolFＣＳＶ As Color = Color.Black
#End Region

#Region "構造体"
    ''' <summary>
    ''' Settings for one input item. gudt項目Data(15) holds 16 of these, indexed 0–15.
    ''' </summary>
    Public Structure udt項目Data
        Public mstrName As String
        Public mintFlag As Integer
        Public mintKey As Integer
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        Public mintToTxtFlag As Integer
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>
    ''' One command string per entry. gudt CommandData(5) holds six entries, indexed 0–5.
    ''' </summary>
    Public Structure udtCommandData
        Public mstrConnand As String
    End Structure

    ''' <summary>チェックボックス・ラジオボックス共通の定義</summary>
    Public Structure udtBox項目Data
        ''' <summary>
        ''' Each box group holds up to six options. Each option has a show flag, X/Y position,
        ''' caption and checked state, and the group carries its own position and size.
        ''' </summary>
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mintLocationX As Integer
        Public mintLocationY As Integer
        Public mintSizeWidth As Integer
        Public mintSizeHeight As Integer
        Public mblnchkNm1Flag As Boolean
        Public mintchkNm1_X As Integer
        Public mintchkNm1_Y As Integer
        Public mstrchkNm1 As String
        Public mblnchkNm2Flag As Boolean
        Public mintchkNm2_X As Integer
        Public mintchkNm2_Y As Integer
        Public mstrchkNm2 As String
        Public mblnchkNm3Flag As Boolean
        Public mintchkNm3_X As Integer
        Public mintchkNm3_Y As Integer
        Public mstrchkNm3 As String
        Public mblnchkNm4Flag As Boolean
        Public mintchkNm4_X As Integer
        Public mintchkNm4_Y As Integer
        Public mstrchkNm4 As String
        Public mblnchkNm5Flag As Boolean
        Public mintchkNm5_X As Integer
        Public mintchkNm5_Y As Integer
        Public mstrchkNm5 As String
        Public mblnchkNm6Flag As Boolean
        Public mintchkNm6_X As Integer
        Public mintchkNm6_Y As Integer
        Public mstrchkNm6 As String
        Public mblnchkNm1_Chk As Boolean
        Public mblnchkNm2_Chk As Boolean
        Public mblnchkNm3_Chk As Boolean
        Public mblnchkNm4_Chk As Boolean
        Public mblnchkNm5_Chk As Boolean
        Public mblnchkNm6_Chk As Boolean
    End Structure

    ''' <summary>
    ''' Thirty header name strings for one report. gudt帳票ヘッダー項目Data(4) holds five such sets.
    ''' </summary>
    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
        Public mstrHeaderNm15 As String
        Public mstrHeaderNm16 As String
        Public mstrHeaderNm17 As String
        Public mstrHeaderNm18 As String
        Public mstrHeaderNm19 As String
        Public mstrHeaderNm20 As String
        Public mstrHeaderNm21 As String
        Public mstrHeaderNm22 As String
        Public mstrHeaderNm23 As String
        Public mstrHeaderNm24 As String
        Public mstrHeaderNm25 As String
        Public mstrHeaderNm26 As String
        Public mstrHeaderNm27 As String
        Public mstrHeaderNm28 As String
        Public mstrHeaderNm29 As String
        Public mstrHeaderNm30 As String
    End Structure

    ''' <summary>店舗ごとの集計値</summary>
    Public Structure udtItemData
        ''' <summary>
        ''' Store code followed by its decimal totals. gItemData holds one instance at a time.
        ''' </summary>
        Public intTenpo As Integer
        Public decZAIKO_s As Decimal
        Public decSIIRE As Decimal
        Public decHenpin As Decimal
        Public decIdo As Decimal
        Public decUri_S As Decimal
        Public decuri_T As Decimal
        Public decRosu As Decimal
        Public decZaiko As Decimal
    End Structure
#End Region

#Region "共通オブジェクト"
    ''' <summary>
    ''' Module-level connection. mclsCommDB and each mclsマスタ subclass carry their own mcnnMate
    ''' field, and FncSelect uses the object's own field. A master object can therefore query only
    ''' after its field holds an open connection.
    ''' </summary>
    Public mcnnMate As New Npgsql.NpgsqlConnection
    Public gobjCommDB As New cls共通.mclsCommDB
    Public gobjTenpo As New cls共通.mcls店舗
    Public gobjSystm As New cls共通.mclsシステム
    Public gobjSNAME As New cls共通.mcls名称
    Public gobjSyohn As New cls共通.mcls商品
    Public gobjHINBAN As New cls共通.mcls品番
    ''' <summary>
    ''' These ten objects are plain mclsマスタ instances. By themselves they offer only the protected
    ''' FncSelect, so they cannot run queries from outside.
    ''' </summary>
    Public gobjDbnri As New cls共通.mclsマスタ
    Public gobjBunri As New cls共通.mclsマスタ
    Public gobjBumon As New cls共通.mclsマスタ
    Public gobjTanto As New cls共通.mclsマスタ
    Public gobjSiire As New cls共通.mclsマスタ
    Public gobjMaker As New cls共通.mclsマスタ
    Public gobjKmf As New cls共通.mclsマスタ
    Public gobjClass As New cls共通.mclsマスタ
    Public gobjEigyo As New cls共通.mclsマスタ
    Public gobjRegmf As New cls共通.mclsマスタ
    Public gobj日付管理 As New cls共通.mCls日付管理

    ''' <summary>
    ''' These forms are created the first time the module is touched, and they then live for the
    ''' whole run.
    ''' </summary>
    Public gFrmプリント範囲 As New mFrmプリント範囲
    Public gFrm集計明細 As New mFrm集計明細
    Public gFrmMs_Get As New mFrmMs_Get
    Public Frm問合せ As New FrmMT2412_問合せ
    ''' <summary>レポート出力中のフッターパネル</summary>
    Public gcntFP As cntFkeyPanel.cntFkeyPanel
#End Region

#Region "初期設定値"
    ''' <summary>
    ''' FrmMT2412_設定 builds the screen definition path as gstrAPL_PATH followed directly by the file
    ''' name. Either this value or the file name must therefore supply the path separator.
    ''' </summary>
    Public gstrAPL_PATH As String
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    ''' <summary>
    ''' Printer read from the startup settings. The settings dialog reads and writes gstrPrinterNm
    ''' instead.
    ''' </summary>
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
#End Region

#Region "処理変数"
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gint期首 As Integer
    Public gint締日 As Integer
    Public gintSyohnTenpoLock As Integer
    Public gintColor_Select As Integer
    Public gintSize_Select As Integer
    Public gintBIKOU_Disp As Integer
    Public gblnItemTenpo As Boolean
    Public gblnAllTenpo As Boolean
    Public gdtmS_Date As Date
    Public gdtmE_Date As Date
    ''' <summary>1 表示 / 2 即印字 / 3 ＰＤＦ</summary>
    Public gintPrintType As Integer
    ''' <summary>
    ''' An empty gstrPrinterNm makes the settings dialog preselect the system default printer. It
    ''' starts empty, so the default is chosen until a printer is saved.
    ''' </summary>
    Public gstrPrinterNm As String = ""
    Public gHeaderTitle As String = ""

    Public gdtbMain As New DataTable
    Public gItemData As udtItemData

    ''' <summary>
    ''' Upper bounds give 16, 6, 3, 4 and 5 elements respectively.
    ''' </summary>
    Public gudt項目Data(15) As udt項目Data
    Public gudtCommandData(5) As udtCommandData
    Public gudtチェックボックス項目Data(2) As udtBox項目Data
    Public gudtラジオボックス項目Data(3) As udtBox項目Data
    Public gudt帳票ヘッダー項目Data(4) As udt帳票ヘッダー項目Data
#End Region

#Region "共通関数"
    ''' <summary>文字列を Shift_JIS で指定バイト数以内に切り詰める</summary>
    Public Function gFncバイトカット(ByVal strData As String, ByVal intByte As Integer) As String
        ' Characters are dropped from the end one at a time until the Shift_JIS byte count fits,
        ' so a 2-byte character is never split. For example, "あいう" is 6 bytes; with intByte 5 the
        ' loop removes "う" and returns "あい", which is 4 bytes.
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' Nothing is treated as "". An intByte of 0 empties the string.
        Dim strRet As String = If(strData, "")
        Do While sjis.GetByteCount(strRet) > intByte
            strRet = strRet.Substring(0, strRet.Length - 1)
        Loop
        Return strRet
    End Function

    ''' <summary>名称マスタの名称。無いときは ""</summary>
    Public Function gFncSNAME_NM_Get(ByVal intMain As Integer, ByVal lngSub As Long) As String
        ' This fills key slot 0 of the shared gobjSNAME, overwriting the previous key, before the
        ' lookup. On a miss, fncその他名_get leaves mstrNAME unchanged, so the function returns ""
        ' rather than the stale field.
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = intMain
            .mudtSNAME(0).mlngSUB = lngSub
            If .fncその他名_get = True Then
                Return .mudtSNAME(0).mstrNAME
            End If
        End With
        Return ""
    End Function

    ''' <summary>品番マスタの名称。無いときは ""</summary>
    Public Function gFncHINBAN_NM_Get(ByVal lngMaker As Long, ByVal strHinban As String) As String
        ' The company is set on the shared object every call, so the lookup always uses gintIni会社.
        gobjHINBAN.mintKAISYA = gintIni会社
        Return gobjHINBAN.Fnc品番名_Get(lngMaker, strHinban)
    End Function
#End Region
End Module
