Namespace cls共通
    ''' <summary>
    ''' マスタクラス共通の基底。接続と共通オブジェクトを持つ。
    ''' </summary>
    Public Class mclsマスタ
        ''' <summary>
        ''' FncSelect uses this field, so it must hold an open connection. This class never opens
        ''' it.
        ''' </summary>
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As mclsCommDB

        ''' <summary>パラメータ付き SQL を実行し、結果を DataTable で返す（@p0, @p1 … の順）</summary>
        Protected Function FncSelect(ByVal strSQL As String, ByVal ParamArray objValues() As Object) As DataTable
            Dim dtb As New DataTable
            Using cmd As New Npgsql.NpgsqlCommand(strSQL, mcnnMate)
                ' Values bind by position: the i-th value becomes @p{i}, so the SQL must number
                ' its placeholders from @p0. With no values, no parameters are added.
                For intI As Integer = 0 To objValues.Length - 1
                    cmd.Parameters.AddWithValue("p" & intI, objValues(intI))
                Next
                Using rdr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                    ' Load reads every row. No match gives a table with zero rows, which callers
                    ' test with Rows.Count.
                    dtb.Load(rdr)
                End Using
            End Using
            Return dtb
        End Function
    End Class
End Namespace
