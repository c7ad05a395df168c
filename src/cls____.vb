'******************************************************************************
'処 理 名：日付管理クラス
'処理説明：mintStartDate（yyyyMMdd）を含む週・締月・四半期・年度の範囲を求める
'        ：週      ：mint週開始（1:日曜 … 7:土曜、Weekday と同じ）から７日間
'        ：締月    ：mint締日（1～30、0 または 31 以上は月末）で区切った１か月。締日が
'        ：          その月に無いときは月末で締める。前月の締日の翌日から当月の締日まで
'        ：          を当月とする（締日 20 なら 11/21～12/20 が 12 月）
'        ：四半期  ：期首月 mint期首 の締月から３締月ずつ
'        ：年度    ：期首月の締月から１２締月
'        ：mintStartDate・mintEndDate は変えない
'******************************************************************************
Public Class cls日付管理
    Public mint週開始 As Integer
    Public mint期首 As Integer
    Public mint締日 As Integer
    ''' <summary>
    ''' yyyyMMdd input. fncDate builds a Date from it, so an impossible date such as 20260230
    ''' throws.
    ''' </summary>
    Public mintStartDate As Integer
    Public mintEndDate As Integer

    Public mintStart週日付 As Integer
    Public mintEnd週日付 As Integer
    Public mintStart月日付 As Integer
    Public mintEnd月日付 As Integer
    Public mintStart４半日付 As Integer
    Public mintEnd４半日付 As Integer
    Public mintStart年日付 As Integer
    Public mintEnd年日付 As Integer

    Private Function fncDate(ByVal intDate As Integer) As Date
        Return New Date(intDate \ 10000, (intDate \ 100) Mod 100, intDate Mod 100)
    End Function

    Private Function fncInt(ByVal dte As Date) As Integer
        Return dte.Year * 10000 + dte.Month * 100 + dte.Day
    End Function

    ''' <summary>週の範囲</summary>
    Public Sub Fnc日付範囲取得()
        Dim dteStart As Date = fncDate(mintStartDate)
        ' Steps back 0 to 6 days to the latest week-start day; the +7 keeps the Mod operand
        ' non-negative. For example, 20260610 is a Wednesday (Weekday 4). With mint週開始 1, (4-1+7)
        ' Mod 7 = 3, so the week runs 20260607 to 20260613.
        dteStart = dteStart.AddDays(-((Weekday(dteStart) - mint週開始 + 7) Mod 7))
        mintStart週日付 = fncInt(dteStart)
        mintEnd週日付 = fncInt(dteStart.AddDays(6))
    End Sub

    ' その年月の締日
    Private Function fnc締日(ByVal dteMonth As Date) As Date
        Dim intLast As Integer = Date.DaysInMonth(dteMonth.Year, dteMonth.Month)
        ' A closing day missing from a short month is capped at the last day. Closing day 30 in
        ' February 2026 gives the 28th.
        Dim intDay As Integer = If(mint締日 <= 0 Or mint締日 >= 31, intLast, Math.Min(mint締日, intLast))
        Return New Date(dteMonth.Year, dteMonth.Month, intDay)
    End Function

    ''' <summary>締月・四半期・年度の範囲</summary>
    Public Sub Fnc年月範囲取得()
        Dim dte As Date = fncDate(mintStartDate)
        '締月（その締日で終わる月の１日）
        Dim dteMonth As New Date(dte.Year, dte.Month, 1)
        ' A date after this month's closing day belongs to the next closing month. With closing
        ' day 20, 20261125 falls in December, giving 20261121 to 20261220.
        If dte > fnc締日(dteMonth) Then dteMonth = dteMonth.AddMonths(1)
        mintStart月日付 = fncInt(fnc締日(dteMonth.AddMonths(-1)).AddDays(1))
        mintEnd月日付 = fncInt(fnc締日(dteMonth))
        '年度の最初の締月
        Dim dteYear As Date = dteMonth.AddMonths(-((dteMonth.Month - mint期首 + 12) Mod 12))
        mintStart年日付 = fncInt(fnc締日(dteYear.AddMonths(-1)).AddDays(1))
        mintEnd年日付 = fncInt(fnc締日(dteYear.AddMonths(11)))
        '四半期の最初の締月
        Dim dteQuarter As Date = dteYear.AddMonths((((dteMonth.Month - mint期首 + 12) Mod 12) \ 3) * 3)
        mintStart４半日付 = fncInt(fnc締日(dteQuarter.AddMonths(-1)).AddDays(1))
        mintEnd４半日付 = fncInt(fnc締日(dteQuarter.AddMonths(2)))
    End Sub
End Class
