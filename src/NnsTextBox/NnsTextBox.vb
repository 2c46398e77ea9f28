Namespace NnsTextBox
    ''' <summary>
    ''' 入力用テキストボックス。NnsSelAll：入ったとき全選択、NnsNextFocus：Enter で次へ、NnsMaxByte：Shift_JIS バイト数の上限。
    ''' </summary>
    Public Class NnsTextBox
        Inherits System.Windows.Forms.TextBox

        Public Enum CHAR_MODE
            標準 = 0
        End Enum

        Public Enum USE_MODE
            標準 = 0
        End Enum

        ''' <summary>
        ''' No code in this class reads the properties other than NnsSelAll, NnsNextFocus and
        ''' NnsMaxByte. They are only stored.
        ''' </summary>
        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        ''' <summary>
        ''' The default of 32767 bytes effectively leaves input unlimited until a screen sets a
        ''' smaller value.
        ''' </summary>
        Public Property NnsMaxByte As Integer = 32767
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            ' BeginInvoke defers SelectAll until focus handling has finished. A mouse click that
            ' gives focus would otherwise move the caret afterwards and clear the selection.
            If NnsSelAll Then Me.BeginInvoke(New MethodInvoker(AddressOf SelectAll))
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' e.Handled is checked after MyBase.OnKeyDown, so a KeyDown handler on the screen can
            ' claim Enter first. SuppressKeyPress stops the Enter key from also reaching
            ' OnKeyPress. Focus then moves forward through tab stops, into nested controls, and
            ' wraps at the end.
            If NnsNextFocus AndAlso e.KeyCode = Keys.Enter AndAlso Not e.Handled Then
                e.SuppressKeyPress = True
                Me.FindForm().SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            ' Control characters such as Backspace pass unchecked, so deleting is never blocked.
            If Char.IsControl(e.KeyChar) Then Exit Sub
            ' The typed character is appended at the end instead of at the caret. This is fine
            ' because the byte count does not depend on position. For example, with NnsMaxByte 4
            ' and text "あい" (4 bytes), typing "a" gives 5 bytes; the cut result differs from the
            ' candidate, so the key is rejected.
            Dim strNew As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength) & e.KeyChar
            If gFncバイトカット(strNew, NnsMaxByte) <> strNew Then e.Handled = True
        End Sub
    End Class
End Namespace
