Namespace cls共通
    ''' <summary>商品マスタ（SYOHN）</summary>
    Public Class mcls商品
        Inherits mclsマスタ

        Public Structure udtSYOHN
            Public mintTENPO As Integer
            Public mstrSYOHNNM As String
            Public mintBUMON As Integer
            Public mintSIIRE As Integer
            Public mintMAKER As Integer
            Public mdecDKIN As Decimal
            Public mdecUKIN As Decimal
            Public mintESDATE As Integer
            Public mintUDATE As Integer
            Public mstrHINBAN As String
            Public mintCOLONO As Integer
            Public mstrCOLOR As String
            Public mintSIZENO As Integer
            Public mstrSSIZE As String
        End Structure

        Public mintKaisya As Integer
        Public mlngCd As Long
        ''' <summary>
        ''' Store range, inclusive at both ends. A start greater than the end matches no row, and
        ''' the lookup returns False.
        ''' </summary>
        Public mintTenpo_S As Integer
        Public mintTenpo_E As Integer
        ''' <summary>商品売上データ　店舗固定区分（名称マスタ 999/40）</summary>
        Public mintSyohnTenpoLock As Integer
        Public mudtSYOHN(0) As udtSYOHN
        Public mstrSyohn_Name As String = ""
        Public mstrBumon_Name As String = ""
        Public mstrSiire_Name As String = ""
        Public mstrMaker_Name As String = ""

        ''' <summary>
        ''' 店舗範囲のうち最も若い店舗の商品 mlngCd を読み、部門・仕入先・メーカー名を添える。無いときは False
        ''' </summary>
        Public Function FncSyohn_Check_Tenpo() As Boolean
            ' The product is matched on JAN = mlngCd. LEFT JOIN keeps it even when its department,
            ' supplier or maker is missing; COALESCE then supplies "". Lowest store first: a
            ' product in stores 3 and 7 gives store 3 for range 1–10, and store 7 for range 5–10.
            Dim dtb As DataTable = FncSelect(
                "SELECT S.*, COALESCE(B.BUMONNM, '') AS BUMONNM, COALESCE(R.SIIRENM, '') AS SIIRENM, COALESCE(M.MAKERNM, '') AS MAKERNM" &
                " FROM SYOHN S" &
                " LEFT JOIN BUMON B ON B.KAISYA = S.KAISYA AND B.BUMON = S.BUMON" &
                " LEFT JOIN SIIRE R ON R.KAISYA = S.KAISYA AND R.SIIRE = S.SIIRE" &
                " LEFT JOIN MAKER M ON M.KAISYA = S.KAISYA AND M.MAKER = S.MAKER" &
                " WHERE S.KAISYA = @p0 AND S.JAN = @p1 AND S.TENPO BETWEEN @p2 AND @p3 ORDER BY S.TENPO LIMIT 1",
                mintKaisya, mlngCd, mintTenpo_S, mintTenpo_E)
            ' Results are cleared before the row count is checked, so a miss leaves nothing from
            ' the previous lookup.
            mudtSYOHN(0) = New udtSYOHN
            mstrSyohn_Name = ""
            mstrBumon_Name = ""
            mstrSiire_Name = ""
            mstrMaker_Name = ""
            If dtb.Rows.Count = 0 Then Return False
            With dtb.Rows(0)
                mudtSYOHN(0).mintTENPO = CInt(.Item("TENPO"))
                mudtSYOHN(0).mstrSYOHNNM = CStr(.Item("SYOHNNM"))
                mudtSYOHN(0).mintBUMON = CInt(.Item("BUMON"))
                mudtSYOHN(0).mintSIIRE = CInt(.Item("SIIRE"))
                mudtSYOHN(0).mintMAKER = CInt(.Item("MAKER"))
                mudtSYOHN(0).mdecDKIN = CDec(.Item("DKIN"))
                mudtSYOHN(0).mdecUKIN = CDec(.Item("UKIN"))
                mudtSYOHN(0).mintESDATE = CInt(.Item("ESDATE"))
                mudtSYOHN(0).mintUDATE = CInt(.Item("UDATE"))
                mudtSYOHN(0).mstrHINBAN = CStr(.Item("HINBAN"))
                mudtSYOHN(0).mintCOLONO = CInt(.Item("COLONO"))
                mudtSYOHN(0).mstrCOLOR = CStr(.Item("COLOR"))
                mudtSYOHN(0).mintSIZENO = CInt(.Item("SIZENO"))
                mudtSYOHN(0).mstrSSIZE = CStr(.Item("SSIZE"))
                ' The product name is copied both into the structure and into mstrSyohn_Name, so
                ' either can be read after a successful lookup.
                mstrSyohn_Name = mudtSYOHN(0).mstrSYOHNNM
                mstrBumon_Name = CStr(.Item("BUMONNM"))
                mstrSiire_Name = CStr(.Item("SIIRENM"))
                mstrMaker_Name = CStr(.Item("MAKERNM"))
            End With
            Return True
        End Function
    End Class
End Namespace
