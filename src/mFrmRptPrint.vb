''' <summary>帳票出力（skeleton: filled by the report issue）</summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form
End Class
