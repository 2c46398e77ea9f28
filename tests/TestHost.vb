Imports System.Threading
Imports System.Xml.Serialization

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the real program (mFrmMT2412 on an STA thread, as mono MT2412.exe does) against the test database,
''' and drives its forms from inside their own message loop.
''' </summary>
Public Module TestHost
    Public ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly IniFile As String = Path.Combine(AppDir, "INI", "初期設定.xml")
    Public ReadOnly LayoutFile As String = Path.Combine(AppDir, "INI", "MT2412_商品在庫問合せ表.xml")
    Public ReadOnly ConnStr As String = If(Environment.GetEnvironmentVariable("MT2412_TEST_DB"),
                                           "Host=localhost;Database=mt2412_test;Username=mt2412;Password=mt2412")
    ''' <summary>Texts of the message boxes shown during the last run, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private mFailure As Exception
    ''' <summary>
    ''' Mono's finalizer of a closed form reaches into its owner form; once the owner of an earlier run is collected
    ''' too, that fails on its fonts and ends the process. The forms of every run are kept (mKeep), and at the end
    ''' the process exits with the runner's exit code without finalizers.
    ''' </summary>
    Private ReadOnly mKeep As New HashSet(Of Form)
    Private Declare Sub ExitNow Lib "libc" Alias "_exit" (ByVal status As Integer)
    Private ReadOnly mExitHook As Boolean = HookExit()

    Private Function HookExit() As Boolean
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() ExitNow(Environment.ExitCode)
        Return True
    End Function
    Private mWaits As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

    Public Sub Sql(ByVal text As String, ByVal ParamArray values() As Object)
        Using cnn As New Npgsql.NpgsqlConnection(ConnStr)
            cnn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(text, cnn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function ReadIni() As cls共通.mclsCommDB.XmlIniData
        Using reader As New StreamReader(IniFile, Text.Encoding.GetEncoding("Shift_JIS"))
            Return CType(New XmlSerializer(GetType(cls共通.mclsCommDB.XmlIniData)).Deserialize(reader), cls共通.mclsCommDB.XmlIniData)
        End Using
    End Function

    ''' <summary>
    ''' A first start: the database holds only company 1's system row (calendar months), store 1 本店 and operator 1;
    ''' 初期設定.xml names store 1, terminal 1, operator 1, processing store 1 and the test database; no layout file.
    ''' </summary>
    Public Sub NewStart(Optional ByVal operatorCode As String = "00001", Optional ByVal printNo As String = "0")
        For Each table As String In {"URTZM", "SYOHN", "HINBAN", "TANTO", "MAKER", "SIIRE", "BUMON", "TENPO", "SNAME", "SYSTM"}
            Sql("DELETE FROM " & table)
        Next
        Sql("INSERT INTO SYSTM VALUES (1, 4, 31)")
        Sql("INSERT INTO TENPO VALUES (1, 1, '本店')")
        Sql("INSERT INTO TANTO VALUES (1, 1, '山田')")
        File.Delete(LayoutFile)
        Dim ini As cls共通.mclsCommDB.XmlIniData = ReadIni()
        ini.Xmlオラクル = ConnStr
        ini.Xml会社 = "1"
        ini.Xml店舗 = "1"
        ini.Xml端末 = "1"
        ini.Xml担当者 = operatorCode
        ini.Xml処理店舗 = "1"
        ini.XmlPrintNo = printNo
        ini.XmlLOG = "1"
        Using writer As New StreamWriter(IniFile, False, Text.Encoding.GetEncoding("Shift_JIS"))
            Call New XmlSerializer(GetType(cls共通.mclsCommDB.XmlIniData)).Serialize(writer, ini)
        End Using
    End Sub

    ''' <summary>
    ''' Runs the program until it ends. script runs once the condition screen is shown; message boxes are
    ''' recorded in Messages and closed. A failure inside the run, or a run longer than the limit, fails the test.
    ''' </summary>
    Public Sub RunProgram(ByVal script As Action, Optional ByVal seconds As Integer = 90)
        Messages.Clear()
        mWaits.Clear()
        mFailure = Nothing
        Dim thread As New Thread(
            Sub()
                GetType(ModMT2412_Main).TypeInitializer.Invoke(Nothing, Nothing)
                Dim started As Date = Now
                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick, Sub() OnTick(started, seconds)
                AddHandler Application.ThreadException, AddressOf OnThreadException
                If script IsNot Nothing Then WhenShown(gFrmプリント範囲, Sub() script())
                mKeep.UnionWith({gFrmプリント範囲, gFrm集計明細, Frm問合せ})
                timer.Start()
                Dim host As New mFrmMT2412
                mKeep.Add(host)
                Try
                    Application.Run(host)
                Catch ex As Exception
                    mFailure = ex
                End Try
                timer.Stop()
                RemoveHandler Application.ThreadException, AddressOf OnThreadException
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ' A program stuck in a dialog that no longer ends is left behind on its thread.
        If Not thread.Join((seconds + 10) * 1000) Then Throw New TimeoutException("The program did not end in " & seconds & " s.")
        If mFailure IsNot Nothing Then Throw New Exception("The program run failed: " & mFailure.Message, mFailure)
    End Sub

    ''' <summary>Runs action once, right after form is next shown.</summary>
    Public Sub WhenShown(ByVal form As Form, ByVal action As Action)
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      RemoveHandler form.Shown, handler
                      form.BeginInvoke(New MethodInvoker(Sub() Guard(action)))
                  End Sub
        AddHandler form.Shown, handler
    End Sub

    ''' <summary>Runs action once on the first open form (a dialog the program makes itself) that match accepts; call it inside the script.</summary>
    Public Sub WhenOpen(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        mWaits.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, action))
    End Sub

    ''' <summary>
    ''' Enters stores 1–storeTo, November 2026 and the product, presses F12, runs inside in the inquiry window, then
    ''' F1 there and on the condition screen.
    ''' </summary>
    Public Sub Inquire(ByVal storeTo As String, ByVal jan As Long, ByVal inside As Action)
        RunProgram(Sub()
                       With gFrmプリント範囲
                           Enter(.txt店舗From, "1")
                           Enter(.txt店舗To, storeTo)
                           Enter(.txt年月From, "2026/11")
                           Enter(.txt商品From, CStr(jan))
                           WhenShown(Frm問合せ, Sub()
                                                 inside()
                                                 Press(Frm問合せ.CntFP, 1)
                                             End Sub)
                           Press(.CntFP, 12)
                           Press(.CntFP, 1)
                       End With
                   End Sub)
    End Sub

    ''' <summary>The inquiry window's grid rows, then its totals line.</summary>
    Public Function InquiryLines() As List(Of String)
        Dim lines As New List(Of String)
        For Each row As DataGridViewRow In Frm問合せ.dgvMT2412.Rows
            lines.Add(String.Join(" ", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue)))
        Next
        lines.Add(String.Join(" ", {Frm問合せ.lblZaiko_S, Frm問合せ.lblSiire, Frm問合せ.lblHenpin, Frm問合せ.lblIdo,
                                    Frm問合せ.lblUri_S, Frm問合せ.lblUri_T, Frm問合せ.lblRosu, Frm問合せ.lblZaiko}.Select(Function(l) l.Text)))
        Return lines
    End Function

    ''' <summary>Presses function key n (13–24 are Shift+F1–F12) on a form's footer panel.</summary>
    Public Sub Press(ByVal panel As cntFkeyPanel.cntFkeyPanel, ByVal key As Integer)
        panel.cntFkey_Down_Chk(key)
    End Sub

    ''' <summary>Types text into a box and leaves it, as the user does with Enter.</summary>
    Public Sub Enter(ByVal box As Windows.Forms.TextBox, ByVal text As String)
        box.Focus()
        box.Text = text
        box.FindForm().SelectNextControl(box, True, True, True, True)
    End Sub

    Public Function Shown(ByVal control As Control, ByVal name As String) As String
        Return control.Controls(name).Text
    End Function

    Private Sub Guard(ByVal action As Action)
        Try
            action()
        Catch ex As Exception
            Fail(ex)
        End Try
    End Sub

    Private Sub OnThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Fail(e.Exception)
    End Sub

    Private Sub Fail(ByVal ex As Exception)
        If mFailure Is Nothing Then mFailure = ex
        For Each form As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            form.Close()
        Next
        Application.ExitThread()
    End Sub

    Private Sub OnTick(ByVal started As Date, ByVal seconds As Integer)
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList
            mKeep.Add(form)
            If form.GetType.Name = "MessageBoxForm" AndAlso form.Visible Then
                Messages.Add(CStr(form.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
                form.Close()
                Continue For
            End If
            For Each wait In mWaits.ToList
                If form.Visible AndAlso wait.Key.Invoke(form) Then
                    mWaits.Remove(wait)
                    Dim found As Form = form
                    form.BeginInvoke(New MethodInvoker(Sub() Guard(Sub() wait.Value.Invoke(found))))
                End If
            Next
        Next
        If (Now - started).TotalSeconds > seconds Then Fail(New TimeoutException("The program did not end in " & seconds & " s."))
    End Sub
End Module
