''' <summary>
''' マスター名取得：条件画面が使う店舗・部門・商品・担当者の名称。無いときは Nothing。
''' </summary>
Public Class mFrmMs_Get
    Inherits cls共通.mclsマスタ

    ''' <summary>
    ''' Runs the query through the inherited FncSelect and returns the first column of the first row
    ''' as a string, or Nothing when no row matches.
    ''' </summary>
    Private Function FncName(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As String
        Dim dtb As DataTable = FncSelect(strSQL, objValues)
        If dtb.Rows.Count = 0 Then Return Nothing
        Return CStr(dtb.Rows(0)(0))
    End Function

    Public Function Fnc店舗名_Get(ByVal intKaisya As Integer, ByVal intTenpo As Integer) As String
        Return FncName("SELECT TENPONM FROM TENPO WHERE KAISYA = @p0 AND TENPO = @p1", intKaisya, intTenpo)
    End Function

    Public Function Fnc部門名_Get(ByVal intKaisya As Integer, ByVal intBumon As Integer) As String
        Return FncName("SELECT BUMONNM FROM BUMON WHERE KAISYA = @p0 AND BUMON = @p1", intKaisya, intBumon)
    End Function

    Public Function Fnc担当者名_Get(ByVal intKaisya As Integer, ByVal lngTanto As Long) As String
        ' The code arrives as Long but is passed as Integer, like the other lookups.
        Return FncName("SELECT TANTONM FROM TANTO WHERE KAISYA = @p0 AND TANTO = @p1", intKaisya, CInt(lngTanto))
    End Function

    ''' <summary>店舗範囲のいずれかが扱う商品の名称（最も若い店舗のもの）</summary>
    Public Function Fnc商品名_Get(ByVal intKaisya As Integer, ByVal intTenpoFrom As Integer, ByVal intTenpoTo As Integer, ByVal lngJan As Long) As String
        ' ORDER BY TENPO LIMIT 1 takes the name from the lowest store number in the range that has
        ' the product. This matches the row the product search dialog shows.
        Return FncName("SELECT SYOHNNM FROM SYOHN WHERE KAISYA = @p0 AND TENPO BETWEEN @p1 AND @p2 AND JAN = @p3 ORDER BY TENPO LIMIT 1",
                       intKaisya, intTenpoFrom, intTenpoTo, lngJan)
    End Function
End Class
