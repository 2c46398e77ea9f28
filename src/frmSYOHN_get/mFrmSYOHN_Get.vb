Namespace frmSYOHN_get
    ''' <summary>商品検索ダイアログ（skeleton: filled by the F11 issue）</summary>
    Public Class mFrmSYOHN_Get
        Inherits System.Windows.Forms.Form

        Public Structure udt検索項目
            Public gintSet As Integer
            Public mlngInitFrom As Long
            Public mlngInitTo As Long
        End Structure

        Public CommDB As cls共通.mclsCommDB
        Public intInkaisya As Integer
        Public intInTENPO As Integer
        Public In検索項目() As udt検索項目
        Public blnOutFLAG As Boolean
        Public lngOutJAN As Long
    End Class
End Namespace
