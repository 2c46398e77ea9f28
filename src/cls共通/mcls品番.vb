Namespace cls共通
    ''' <summary>品番マスタ（HINBAN）</summary>
    Public Class mcls品番
        Inherits mclsマスタ

        ''' <summary>
        ''' Must be set before Fnc品番名_Get. gFncHINBAN_NM_Get does this on every call.
        ''' </summary>
        Public mintKAISYA As Integer

        ''' <summary>メーカー・品番の名称。無いときは ""</summary>
        Public Function Fnc品番名_Get(ByVal lngMaker As Long, ByVal strHinban As String) As String
            ' Nothing for the part number is sent as "", so the query receives a string value.
            Dim dtb As DataTable = FncSelect("SELECT HINBANNM FROM HINBAN WHERE KAISYA = @p0 AND MAKER = @p1 AND HINBAN = @p2",
                                             mintKAISYA, lngMaker, If(strHinban, ""))
            ' A miss returns "". Otherwise only the first row is used.
            If dtb.Rows.Count = 0 Then Return ""
            Return CStr(dtb.Rows(0)("HINBANNM"))
        End Function
    End Class
End Namespace
