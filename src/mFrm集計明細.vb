''' <summary>
''' 集計明細：日別在庫移動（URTZM）を店舗ごとに集計する。ShowDialog で経過を表示し、1 回の問合せを実行して閉じる。
''' </summary>
Public Class mFrm集計明細
    Inherits System.Windows.Forms.Form

    Public Structure udtParaヒント
        Public strHinto As String
    End Structure
    Public Structure udtPara基本
        Public blnWhereFlag As Boolean
        Public lngFrom As Long
        Public lngTo As Long
        Public intGroup As Integer
    End Structure
    Public Structure udtPara取得
        Public blnGetFlag As Boolean
        Public intTotal41 As Integer
        Public intTotal42 As Integer
    End Structure
    Public Structure udtPara明細
        Public blnGetFlag As Boolean
    End Structure

    Public gcnnMate As Npgsql.NpgsqlConnection
    Public gintDataTableNo As Integer
    Public gintBaraType As Integer
    Public gblnFrmDisp As Boolean
    Public gintTanaDate As Integer
    Public gParaヒント(9) As udtParaヒント
    ''' <summary>1 日付、3 店舗、10 商品</summary>
    Public gPara基本(20) As udtPara基本
    Public gPara取得(99) As udtPara取得
    Public gPara明細(20) As udtPara明細
    ''' <summary>True：問合せに失敗した</summary>
    Public gblnCancel As Boolean
    ''' <summary>店舗ごとに 1 行</summary>
    Public gudtOutTable_1 As New DataTable

    Private mlblMsg As New System.Windows.Forms.Label

    Public Sub New()
        Me.Text = "集計中"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(320, 60)
        mlblMsg.Dock = DockStyle.Fill
        mlblMsg.TextAlign = ContentAlignment.MiddleCenter
        mlblMsg.Text = "集計しています…"
        Me.Controls.Add(mlblMsg)
        ' Parameter arrays start cleared, so the caller sets only the conditions it needs.
        subPara_new()
    End Sub

    ''' <summary>条件をすべて初期化する</summary>
    Public Sub subPara_new()
        ' ReDim without Preserve replaces each array with default elements, turning every flag
        ' off.
        ReDim gParaヒント(9)
        ReDim gPara基本(20)
        ReDim gPara取得(99)
        ReDim gPara明細(20)
        gblnCancel = False
    End Sub

    ''' <summary>
    ''' 表示されるたびに集計して閉じる（Mono は 2 回目以降の ShowDialog で Shown を起こさない）。
    ''' 閉じるのは DialogResult で：Mono は別のモーダル画面がアクティブな間の Close を無視する。
    ''' </summary>
    Private Sub mFrm集計明細_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Hiding the form also raises VisibleChanged, so only the change to visible starts a run.
        If Not Me.Visible Then Exit Sub
        ' BeginInvoke defers the work until the pending show finishes, so Refresh can paint the
        ' label before the blocking query.
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             Me.Refresh()
                                             sub集計実行()
                                             ' DialogResult is set even after a failure, so
                                             ' callers tell success from failure by gblnCancel.
                                             Me.DialogResult = DialogResult.OK
                                         End Sub))
    End Sub

    Private Sub sub集計実行()
        Const C_移動 As String = "SIR_KOSU + SIR_H_KOSU + IDO_O_KOSU + IDO_I_KOSU + FUR_O_KOSU + FUR_I_KOSU + ZAI_R_KOSU"
        Const C_売上 As String = "URI_KOSU + URI_T_KOSU"
        Dim lngDateFrom As Long = 0
        ' With no date condition, the range 0 to 99999999 covers every yyyymmdd value.
        Dim lngDateTo As Long = 99999999
        Dim strSQL As String

        If gPara基本(1).blnWhereFlag Then
            lngDateFrom = gPara基本(1).lngFrom
            lngDateTo = gPara基本(1).lngTo
        End If
        strSQL = "SELECT" & gParaヒント(4).strHinto & " TENPO AS GTENPO"
        For Each strCol As String In {"SIR_KOSU", "SIR_H_KOSU", "IDO_O_KOSU", "IDO_I_KOSU", "FUR_O_KOSU", "FUR_I_KOSU", "ZAI_R_KOSU"}
            ' Each movement column is summed only for days from the start date. The WHERE clause
            ' already caps days at the end date.
            strSQL &= ", SUM(CASE WHEN HIDUKE >= @dfrom THEN " & strCol & " ELSE 0 END) AS " & strCol
        Next
        strSQL &= ", SUM(CASE WHEN HIDUKE >= @dfrom THEN URI_KOSU ELSE 0 END) AS URIALL_S_KOSU" &
                  ", SUM(CASE WHEN HIDUKE >= @dfrom THEN URI_T_KOSU ELSE 0 END) AS URIALL_S_KOSU_S" &
                  ", SUM(CASE WHEN HIDUKE < @dfrom THEN " & C_移動 & " - " & C_売上 & " ELSE 0 END) AS TOT1_KOSU" &
                  ", SUM(" & C_移動 & ") - SUM(CASE WHEN HIDUKE < @dfrom THEN " & C_売上 & " ELSE 0 END) AS TOT2_KOSU" &
                  " FROM URTZM WHERE KAISYA = @kaisya AND HIDUKE <= @dto"
        ' Store and product conditions are appended only when flagged, while their parameters are
        ' bound either way.
        If gPara基本(3).blnWhereFlag Then strSQL &= " AND TENPO BETWEEN @tfrom AND @tto"
        If gPara基本(10).blnWhereFlag Then strSQL &= " AND JAN BETWEEN @jfrom AND @jto"
        strSQL &= " GROUP BY TENPO ORDER BY TENPO"

        gblnCancel = False
        ' A fresh table for each run keeps rows from an earlier run out of the result.
        gudtOutTable_1 = New DataTable
        Try
            Using cmd As New Npgsql.NpgsqlCommand(strSQL, gcnnMate)
                cmd.Parameters.AddWithValue("kaisya", gintIni会社)
                cmd.Parameters.AddWithValue("dfrom", CInt(lngDateFrom))
                cmd.Parameters.AddWithValue("dto", CInt(lngDateTo))
                cmd.Parameters.AddWithValue("tfrom", CInt(gPara基本(3).lngFrom))
                cmd.Parameters.AddWithValue("tto", CInt(gPara基本(3).lngTo))
                cmd.Parameters.AddWithValue("jfrom", gPara基本(10).lngFrom)
                cmd.Parameters.AddWithValue("jto", gPara基本(10).lngTo)
                Using rdr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                    gudtOutTable_1.Load(rdr)
                End Using
            End Using
        Catch ex As Exception
            ' Any failure is reported only through gblnCancel, and the exception is not rethrown.
            gblnCancel = True
        End Try
    End Sub
End Class
