Namespace cls共通
    ''' <summary>日付管理：年月度から締日に応じた日付範囲を求める</summary>
    Public Class mCls日付管理
        ''' <summary>
        ''' Not read by Fnc年月範囲取得.
        ''' </summary>
        Public mint期首 As Integer
        ''' <summary>締日（1–28、31 は月末締め）</summary>
        Public mint締日 As Integer
        ''' <summary>開始年月度（yyyymm）</summary>
        Public mintStart年月度 As Integer
        ''' <summary>終了年月度（yyyymm）</summary>
        Public mintEnd年月度 As Integer
        ''' <summary>開始日付（yyyymmdd）</summary>
        Public mintStart月日付 As Integer
        ''' <summary>終了日付（yyyymmdd）</summary>
        Public mintEnd月日付 As Integer

        ''' <summary>
        ''' 開始年月度の初日から終了年月度の末日まで。締日 31 は暦月、締日 20 なら前月 21 日から当月 20 日。
        ''' </summary>
        Public Function Fnc年月範囲取得() As Boolean
            ' Both dates start on the 1st of their yyyymm. A month part outside 1–12 makes the
            ' Date constructor throw.
            Dim dtmStart As New Date(mintStart年月度 \ 100, mintStart年月度 Mod 100, 1)
            Dim dtmEnd As New Date(mintEnd年月度 \ 100, mintEnd年月度 Mod 100, 1)
            If mint締日 >= 1 And mint締日 <= 28 Then
                ' Example: with 締日 20 and both months 202404, start = 2024-04-01 → 2024-03-01 →
                ' 2024-03-21, and end = 2024-04-01 + 19 days = 2024-04-20.
                dtmStart = dtmStart.AddMonths(-1).AddDays(mint締日)
                dtmEnd = dtmEnd.AddDays(mint締日 - 1)
            Else
                ' Any 締日 outside 1–28, including 0 and 31, gives the calendar month. For example,
                ' an end of 202402 becomes 2024-03-01 − 1 day = 2024-02-29.
                dtmEnd = dtmEnd.AddMonths(1).AddDays(-1)
            End If
            mintStart月日付 = CInt(Format(dtmStart, "yyyyMMdd"))
            mintEnd月日付 = CInt(Format(dtmEnd, "yyyyMMdd"))
            ' The result is always True. Invalid input throws instead of returning False.
            Return True
        End Function
    End Class
End Namespace
