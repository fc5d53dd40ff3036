' Stand-in for the maker's common library (cls共通): the date-range class mCls日付管理.
' From a date, the first day of the week, the first month of the fiscal year and the closing day it
' gives the week, the closing month, the fiscal quarter and the fiscal year that contain the date.
Namespace cls共通

    Public Class mCls日付管理

        Public mintStartDate As Integer       '基準日 yyyyMMdd
        Public mintEndDate As Integer
        Public mint週開始 As Integer          '週の開始曜日 1=日曜 … 7=土曜 (Weekday と同じ)
        Public mint期首 As Integer            '期首月 1～12
        Public mint締日 As Integer            '締日 1～30、0 または 31 は月末

        Public mintStart週日付 As Integer
        Public mintEnd週日付 As Integer
        Public mintStart月日付 As Integer
        Public mintEnd月日付 As Integer
        Public mintStart４半日付 As Integer
        Public mintEnd４半日付 As Integer
        Public mintStart年日付 As Integer
        Public mintEnd年日付 As Integer

        ' 基準日を含む週
        Public Function Fnc日付範囲取得() As Boolean
            Dim datBase As Date = ToDate(mintStartDate)
            Dim datStart As Date = datBase.AddDays(-((Weekday(datBase) - mint週開始 + 7) Mod 7))
            mintStart週日付 = ToInt(datStart)
            mintEnd週日付 = ToInt(datStart.AddDays(6))
            Return True
        End Function

        ' 基準日を含む締め月・四半期・年度
        Public Function Fnc年月範囲取得() As Boolean
            Dim datBase As Date = ToDate(mintStartDate)
            ' 締め月 = 締め期間の終わる月
            Dim datMonth As Date = New Date(datBase.Year, datBase.Month, 1)
            If datBase > 締め日(datMonth) Then datMonth = datMonth.AddMonths(1)
            mintStart月日付 = ToInt(締め日(datMonth.AddMonths(-1)).AddDays(1))
            mintEnd月日付 = ToInt(締め日(datMonth))

            ' 年度の最初の締め月
            Dim intBack As Integer = (datMonth.Month - mint期首 + 12) Mod 12
            Dim datYear As Date = datMonth.AddMonths(-intBack)
            mintStart年日付 = ToInt(締め日(datYear.AddMonths(-1)).AddDays(1))
            mintEnd年日付 = ToInt(締め日(datYear.AddMonths(11)))

            Dim datQuarter As Date = datYear.AddMonths((intBack \ 3) * 3)
            mintStart４半日付 = ToInt(締め日(datQuarter.AddMonths(-1)).AddDays(1))
            mintEnd４半日付 = ToInt(締め日(datQuarter.AddMonths(2)))
            Return True
        End Function

        ' その月の締め日（締日がその月の日数を超えるときは月末）
        Private Function 締め日(ByVal datMonth As Date) As Date
            Dim intLast As Integer = Date.DaysInMonth(datMonth.Year, datMonth.Month)
            Dim intDay As Integer = mint締日
            If intDay <= 0 Or intDay > intLast Then intDay = intLast
            Return New Date(datMonth.Year, datMonth.Month, intDay)
        End Function

        Private Shared Function ToDate(ByVal intYMD As Integer) As Date
            Return New Date(intYMD \ 10000, (intYMD \ 100) Mod 100, intYMD Mod 100)
        End Function

        Private Shared Function ToInt(ByVal datValue As Date) As Integer
            Return datValue.Year * 10000 + datValue.Month * 100 + datValue.Day
        End Function

    End Class

End Namespace
