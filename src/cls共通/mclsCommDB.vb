Imports System.IO
Imports System.Xml.Serialization

Namespace cls共通
    ''' <summary>
    ''' 共通クラス：初期設定.xml、データベース接続、メッセージ、ファイルダイアログ、ログ
    ''' </summary>
    Public Class mclsCommDB
        Public Structure XmlIniData
            Public Xml会社 As String
            Public Xml店舗 As String
            Public Xml名称 As String
            Public Xml端末 As String
            Public Xml端末名称 As String
            Public Xml担当者 As String
            Public Xml複数起動 As String
            Public Xmlオラクル As String
            Public XmlCSV_READ_PATH As String
            Public XmlCSV_READ_PATHLast As String
            Public XmlCSV_READ_Last As String
            Public XmlCSV_WRITE_PATH As String
            Public XmlCSV_WRITE_PATHLast As String
            Public XmlCSV_WRITE_Last As String
            Public XmlEXCEL_PATH As String
            Public XmlPDF_PATH As String
            Public XmlLOG_PATH As String
            Public XmlLOG As String
            Public Xml端末Level As String
            Public Xml担当Level As String
            Public XmlメンテMode As String
            Public Xml実行チェック As String
            Public XmlSuperPassWord As String
            Public XmlPrintNo As String
            Public Xml検索 As String
            Public Xml処理店舗 As String
            Public Xmlプリンター As String
            Public Xml週開始曜日 As String
        End Structure

        ''' <summary>起動パス</summary>
        Public mstrPATH As String
        ''' <summary>
        ''' pfc共通開始 must succeed first, because pfcDBOpen and psbログ出力 read these settings. psb共通終了
        ''' writes the whole structure back.
        ''' </summary>
        Public Xml初期設定 As XmlIniData
        ''' <summary>
        ''' pfcDBOpen replaces this connection. pfcGetSysdate and FncGET_MSG use it, so they need
        ''' pfcDBOpen to have returned True.
        ''' </summary>
        Public mcnnMate As Npgsql.NpgsqlConnection

        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String = ""
        ''' <summary>印刷通番（1–999）</summary>
        Public mintPrintSEQ_999 As Integer

        '書出しダイアログ
        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer

        ''' <summary>
        ''' Every file this class reads or writes uses Shift_JIS.
        ''' </summary>
        Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Private serializer As New XmlSerializer(GetType(XmlIniData))

        ''' <summary>
        ''' The path depends on mstrPATH, so mstrPATH must be set before pfc共通開始 or psb共通終了 is
        ''' called.
        ''' </summary>
        Private ReadOnly Property IniFile() As String
            Get
                Return mstrPATH & "\INI\初期設定.xml"
            End Get
        End Property

        ''' <summary>初期設定.xml を読む。無いか読めないときは False</summary>
        Public Function pfc共通開始() As Boolean
            ' A missing file returns False and leaves Xml初期設定 untouched.
            If Not File.Exists(IniFile) Then Return False
            Try
                Using XmlReader As New StreamReader(IniFile, Shift_JIS)
                    Xml初期設定 = CType(serializer.Deserialize(XmlReader), XmlIniData)
                End Using
                ' Val turns an empty or non-numeric XmlPrintNo into 0 instead of throwing. A
                ' malformed XML file is caught below and returns False.
                mintPrintSEQ_999 = CInt(Val(Xml初期設定.XmlPrintNo))
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>初期設定.xml を書き戻す</summary>
        Public Sub psb共通終了()
            ' The print counter is stored as a plain integer string. The file is then replaced
            ' entirely, because append is False.
            Xml初期設定.XmlPrintNo = Format(mintPrintSEQ_999, "0")
            Using XmlWriter As New StreamWriter(IniFile, False, Shift_JIS)
                serializer.Serialize(XmlWriter, Xml初期設定)
            End Using
        End Sub

        ''' <summary>Xmlオラクル の接続文字列でデータベースを開く。失敗は False</summary>
        Public Function pfcDBOpen() As Boolean
            Try
                ' Each call creates a new connection object in the field. If Open fails, the
                ' method returns False and the field holds the unopened connection.
                mcnnMate = New Npgsql.NpgsqlConnection(Xml初期設定.Xmlオラクル)
                mcnnMate.Open()
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>データベースの時計から mintSYSDATE（yyyymmdd）と mintSYSDATE_Time（hhmmss）を得る</summary>
        Public Function pfcGetSysdate() As Boolean
            ' LOCALTIMESTAMP comes from the database server, so both values follow the server's
            ' clock rather than the client's. For example, "093005" becomes the integer 93005.
            Using cmd As New Npgsql.NpgsqlCommand("SELECT TO_CHAR(LOCALTIMESTAMP, 'YYYYMMDD'), TO_CHAR(LOCALTIMESTAMP, 'HH24MISS')", mcnnMate)
                Using rdr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                    ' The query has no FROM clause, so it always yields exactly one row.
                    rdr.Read()
                    mintSYSDATE = CInt(rdr.GetString(0))
                    mintSYSDATE_Time = CInt(rdr.GetString(1))
                End Using
            End Using
            Return True
        End Function

        ''' <summary>メッセージ番号 intFrom–intTo の最初のメッセージを mstrMsg_1 へ。無いときは False</summary>
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            ' BETWEEN combined with ORDER BY and LIMIT 1 picks the lowest message number in the
            ' range. For example, if the range is 100–199 and messages 120 and 150 exist, message
            ' 120 is chosen.
            Using cmd As New Npgsql.NpgsqlCommand("SELECT MSG1 FROM MSG WHERE MSGNO BETWEEN @f AND @t ORDER BY MSGNO LIMIT 1", mcnnMate)
                cmd.Parameters.AddWithValue("f", intFrom)
                cmd.Parameters.AddWithValue("t", intTo)
                Dim objMsg As Object = cmd.ExecuteScalar()
                ' ExecuteScalar returns Nothing when no row matches, and that case returns False.
                If objMsg Is Nothing Then Return False
                mstrMsg_1 = CStr(objMsg)
            End Using
            Return True
        End Function

        ''' <summary>
        ''' 保存ダイアログ。mintCSV_Write_Status：0 選択、1 ファイル名なし、2 キャンセル、9 エラー
        ''' </summary>
        Public Function pfcCSV_Write_Main() As Boolean
            ' The name is cleared first, so after a cancel or an error the name stays empty.
            mstrCSV_Write_File_Name = ""
            Try
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = Path.Combine(mstrPATH, If(mstrCSV_Write_Path, ""))
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 2
                    ElseIf Path.GetFileName(dlg.FileName).Trim = "" Then
                        mintCSV_Write_Status = 1
                    Else
                        mstrCSV_Write_File_Name = dlg.FileName
                        ' The extension check ignores case. For example, with Filter_Chk ".csv",
                        ' "data" becomes "data.csv" while "DATA.CSV" is kept as is.
                        If Not mstrCSV_Write_File_Name.ToUpper.EndsWith(mstrCSV_Write_Filter_Chk.ToUpper) Then
                            mstrCSV_Write_File_Name &= mstrCSV_Write_Filter_Chk
                        End If
                        mstrCSV_Write_Path = Path.GetDirectoryName(mstrCSV_Write_File_Name)
                        mintCSV_Write_Status = 0
                    End If
                End Using
            Catch ex As Exception
                ' Any exception during the dialog sets status 9 and makes the function return
                ' False.
                mintCSV_Write_Status = 9
            End Try
            Return mintCSV_Write_Status = 0
        End Function

        ''' <summary>選ばれたファイルへ文字列を書く（blnAppend：追記）</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strData As String) As Boolean
            Try
                ' blnAppend False replaces the file; True adds to it. The target is the name
                ' chosen by pfcCSV_Write_Main, so that must have returned True first.
                Using writer As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Shift_JIS)
                    writer.Write(strData)
                End Using
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>XmlLOG が "1" のとき、XmlLOG_PATH のログへ日時とプログラムID付きで 1 行追記する</summary>
        Public Sub psbログ出力(ByVal strData As String)
            ' Only the exact string "1" turns logging on. Any other value, including Nothing,
            ' skips it.
            If Xml初期設定.XmlLOG <> "1" Then Exit Sub
            Dim strDir As String = Path.Combine(mstrPATH, Xml初期設定.XmlLOG_PATH)
            ' CreateDirectory does nothing if the folder already exists. An absolute XmlLOG_PATH
            ' is used as is by Path.Combine.
            Directory.CreateDirectory(strDir)
            ' Each line is the timestamp, the program ID and the data, joined by commas. All lines
            ' go to "<program ID>.log".
            File.AppendAllText(Path.Combine(strDir, gstrPGMID & ".log"),
                               Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & gstrPGMID & "," & strData & vbNewLine, Shift_JIS)
        End Sub
    End Class
End Namespace
