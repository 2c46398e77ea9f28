Namespace cls共通
    ''' <summary>店舗マスタ（TENPO）</summary>
    Public Class mcls店舗
        Inherits mclsマスタ

        ''' <summary>
        ''' Must be set before Fnc店舗をDataTableへ, because it is the KAISYA key in the query.
        ''' </summary>
        Public mintKAISYA As Integer

        ''' <summary>範囲内の店舗ごとに TENPOCD / TENPONM の行を追加する</summary>
        Public Function Fnc店舗をDataTableへ(ByVal dtbTable As DataTable, ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            Dim dtb As DataTable = FncSelect("SELECT TENPO, TENPONM FROM TENPO WHERE KAISYA = @p0 AND TENPO BETWEEN @p1 AND @p2 ORDER BY TENPO",
                                             mintKAISYA, intFrom, intTo)
            For Each dtr As DataRow In dtb.Rows
                ' dtbTable must already have TENPOCD and TENPONM columns. Rows are appended in
                ' store order, and existing rows are kept.
                Dim rowNew As DataRow = dtbTable.NewRow()
                rowNew("TENPOCD") = dtr("TENPO")
                rowNew("TENPONM") = dtr("TENPONM")
                dtbTable.Rows.Add(rowNew)
            Next
            ' The result is True only if at least one store lies in the range.
            Return dtb.Rows.Count > 0
        End Function
    End Class
End Namespace
