Namespace frmSYOHN_get
    ''' <summary>
    ''' 商品検索ダイアログ。会社・店舗範囲（In検索項目(1)）・部門（In検索項目(2)、gintSet 1 のとき）で絞った商品を
    ''' 商品コードごとに 1 行（最も若い店舗のもの）並べ、商品名の部分一致でさらに絞る。
    ''' Enter かダブルクリックで選んだコードを lngOutJAN に返し（blnOutFLAG True）、Esc では何も返さない。
    ''' </summary>
    Public Class mFrmSYOHN_Get
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' One search range: gintSet 1 switches the range on, and mlngInitFrom and mlngInitTo are
        ''' its inclusive bounds.
        ''' </summary>
        Public Structure udt検索項目
            Public gintSet As Integer
            Public mlngInitFrom As Long
            Public mlngInitTo As Long
        End Structure

        Public CommDB As cls共通.mclsCommDB
        Public intInkaisya As Integer
        Public intInTENPO As Integer
        ''' <summary>
        ''' Read at index 1 (store) and index 2 (department), so the caller must supply an array
        ''' reaching at least index 2.
        ''' </summary>
        Public In検索項目() As udt検索項目
        Public blnOutFLAG As Boolean
        Public lngOutJAN As Long

        Public lbl商品名 As New System.Windows.Forms.Label
        Public WithEvents txt商品名 As New System.Windows.Forms.TextBox
        Public WithEvents lvw商品 As New System.Windows.Forms.ListView
        Public WithEvents btn選択 As New System.Windows.Forms.Button
        Public btn取消 As New System.Windows.Forms.Button

        Public Sub New()
            Me.Text = "商品検索"
            Me.ClientSize = New Size(720, 480)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Font = New Font("MS UI Gothic", 11.25!)
            lbl商品名.Text = "商品名:"
            lbl商品名.SetBounds(10, 14, 80, 22)
            txt商品名.SetBounds(90, 10, 300, 22)
            lvw商品.SetBounds(10, 42, 700, 390)
            lvw商品.View = View.Details
            lvw商品.FullRowSelect = True
            lvw商品.MultiSelect = False
            lvw商品.HideSelection = False
            lvw商品.Columns.Add("商品コード", 150, HorizontalAlignment.Right)
            lvw商品.Columns.Add("商品名", 280)
            lvw商品.Columns.Add("部門", 130)
            lvw商品.Columns.Add("メーカー", 130)
            btn選択.Text = "選択"
            btn選択.SetBounds(540, 442, 80, 28)
            btn取消.Text = "取消"
            btn取消.SetBounds(630, 442, 80, 28)
            btn取消.DialogResult = DialogResult.Cancel
            Me.Controls.AddRange(New Control() {lbl商品名, txt商品名, lvw商品, btn選択, btn取消})
            Me.AcceptButton = btn選択
            Me.CancelButton = btn取消
        End Sub

        Private Sub mFrmSYOHN_Get_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            ' Reset on every load so a reused dialog reports nothing until a row is chosen.
            ' lngOutJAN is not cleared, so callers should test blnOutFLAG first.
            blnOutFLAG = False
            sub商品一覧表示()
        End Sub

        Private Sub txt商品名_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt商品名.TextChanged
            ' Each change to the name text reruns the whole query with the new fragment.
            sub商品一覧表示()
        End Sub

        ''' <summary>条件に合う商品を一覧に並べ、先頭を選ぶ</summary>
        Private Sub sub商品一覧表示()
            ' DISTINCT ON (S.JAN) keeps the first row per code under the final ORDER BY S.JAN,
            ' S.TENPO, which is the row of the lowest store number. The name filter is a substring
            ' match through STRPOS on the trimmed text.
            Dim strSQL As String = "SELECT DISTINCT ON (S.JAN) S.JAN, S.SYOHNNM, COALESCE(B.BUMONNM, '') AS BUMONNM, COALESCE(M.MAKERNM, '') AS MAKERNM" &
                " FROM SYOHN S" &
                " LEFT JOIN BUMON B ON B.KAISYA = S.KAISYA AND B.BUMON = S.BUMON" &
                " LEFT JOIN MAKER M ON M.KAISYA = S.KAISYA AND M.MAKER = S.MAKER" &
                " WHERE S.KAISYA = @KAISYA AND STRPOS(S.SYOHNNM, @SYOHNNM) > 0"
            Using cmd As New Npgsql.NpgsqlCommand()
                cmd.Connection = CommDB.mcnnMate
                cmd.Parameters.AddWithValue("KAISYA", intInkaisya)
                cmd.Parameters.AddWithValue("SYOHNNM", txt商品名.Text.Trim)
                ' Range conditions are appended only when enabled. Their parameters are added
                ' alongside, so the SQL and the parameter list stay in step.
                If In検索項目(1).gintSet = 1 Then
                    strSQL &= " AND S.TENPO BETWEEN @TENPO_S AND @TENPO_E"
                    cmd.Parameters.AddWithValue("TENPO_S", CInt(In検索項目(1).mlngInitFrom))
                    cmd.Parameters.AddWithValue("TENPO_E", CInt(In検索項目(1).mlngInitTo))
                End If
                If In検索項目(2).gintSet = 1 Then
                    strSQL &= " AND S.BUMON BETWEEN @BUMON_S AND @BUMON_E"
                    cmd.Parameters.AddWithValue("BUMON_S", CInt(In検索項目(2).mlngInitFrom))
                    cmd.Parameters.AddWithValue("BUMON_E", CInt(In検索項目(2).mlngInitTo))
                End If
                ' ORDER BY is attached last because the optional conditions must come before it,
                ' and DISTINCT ON needs JAN to lead the ordering.
                cmd.CommandText = strSQL & " ORDER BY S.JAN, S.TENPO"
                ' BeginUpdate suspends redrawing while the list is cleared and refilled row by
                ' row.
                lvw商品.BeginUpdate()
                lvw商品.Items.Clear()
                Using rdr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        lvw商品.Items.Add(New ListViewItem(New String() {CStr(rdr("JAN")), CStr(rdr("SYOHNNM")), CStr(rdr("BUMONNM")), CStr(rdr("MAKERNM"))}))
                    End While
                End Using
                lvw商品.EndUpdate()
            End Using
            ' Selecting the first row lets Enter (the AcceptButton) take the top hit without the
            ' user touching the list.
            If lvw商品.Items.Count > 0 Then lvw商品.Items(0).Selected = True
        End Sub

        ''' <summary>選ばれている商品のコードを返して閉じる（Enter・ダブルクリック）</summary>
        Private Sub btn選択_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn選択.Click, lvw商品.DoubleClick
            ' With no row selected nothing is returned and the dialog stays open.
            If lvw商品.SelectedItems.Count = 0 Then Exit Sub
            ' Column 0 holds the product code, so the item's Text is the code, and CLng turns it
            ' back into a number.
            lngOutJAN = CLng(lvw商品.SelectedItems(0).Text)
            blnOutFLAG = True
            ' Setting DialogResult closes the modal dialog and makes ShowDialog return OK.
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
