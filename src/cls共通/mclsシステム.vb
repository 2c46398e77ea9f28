Namespace cls共通
    ''' <summary>システムマスタ（SYSTM）</summary>
    Public Class mclsシステム
        Inherits mclsマスタ

        Public Structure udtSYSTM
            Public mintKAISYA As Integer
            Public mintHAJIME As Integer
            Public mintSIME As Integer
        End Structure
        ''' <summary>
        ''' Slot 0 is used both as the lookup key (KAISYA) and as the result.
        ''' </summary>
        Public mudtSYSTM(0) As udtSYSTM

        Public Sub subシステム_Clear_All()
            ' This resets every field, including KAISYA, to 0. KAISYA must be set again before
            ' calling fncシステム_get.
            mudtSYSTM(0) = New udtSYSTM
        End Sub

        ''' <summary>会社のシステム情報（期首・締日）を読む。無いときは False</summary>
        Public Function fncシステム_get() As Boolean
            ' Only the first row is read. On a miss, HAJIME and SIME keep their previous values.
            Dim dtb As DataTable = FncSelect("SELECT HAJIME, SIME FROM SYSTM WHERE KAISYA = @p0", mudtSYSTM(0).mintKAISYA)
            If dtb.Rows.Count = 0 Then Return False
            mudtSYSTM(0).mintHAJIME = CInt(dtb.Rows(0)("HAJIME"))
            mudtSYSTM(0).mintSIME = CInt(dtb.Rows(0)("SIME"))
            Return True
        End Function
    End Class
End Namespace
