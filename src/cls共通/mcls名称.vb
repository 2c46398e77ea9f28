Namespace cls共通
    ''' <summary>名称マスタ（SNAME）</summary>
    Public Class mcls名称
        Inherits mclsマスタ

        Public Structure udtSNAME
            Public mintKAISYA As Integer
            Public mintMAIN As Integer
            Public mlngSUB As Long
            Public mstrNAME As String
            Public mdecVALUE1 As Decimal
        End Structure
        ''' <summary>
        ''' Slot 0 holds the key fields (KAISYA, MAIN, SUB) and receives NAME and VALUE1.
        ''' </summary>
        Public mudtSNAME(0) As udtSNAME

        ''' <summary>会社・MAIN・SUB の名称と値を読む。無いときは False</summary>
        Public Function fncその他名_get() As Boolean
            With mudtSNAME(0)
                Dim dtb As DataTable = FncSelect("SELECT NAME, VALUE1 FROM SNAME WHERE KAISYA = @p0 AND MAIN = @p1 AND SUB = @p2",
                                                 .mintKAISYA, .mintMAIN, .mlngSUB)
                ' On a miss, NAME and VALUE1 keep their previous values. This is why
                ' gFncSNAME_NM_Get relies on the return value rather than on the field.
                If dtb.Rows.Count = 0 Then Return False
                .mstrNAME = CStr(dtb.Rows(0)("NAME"))
                .mdecVALUE1 = CDec(dtb.Rows(0)("VALUE1"))
            End With
            Return True
        End Function
    End Class
End Namespace
