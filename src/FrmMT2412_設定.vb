''' <summary>設定（skeleton: filled by the settings issue）</summary>
Public Class FrmMT2412_設定
    Inherits System.Windows.Forms.Form
End Class
