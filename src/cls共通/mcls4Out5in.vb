Namespace cls共通
    ''' <summary>4Out5In 処理（この画面では何も呼ばれない）</summary>
    Public Class mcls4Out5in
    End Class
End Namespace
