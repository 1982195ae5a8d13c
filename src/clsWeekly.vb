''' <summary>
''' Accumulates sales figures from a series of DataRows into public Decimal fields and exposes them
''' through read-only properties, several of which derive percentages and averages. Call Clear (or
''' Reset) before each batch, then call Add once per row. Add sums most columns, but it overwrites
''' the monthly and prior-year total fields with the latest row's values. It also looks up kyaku
''' counts in the shared tables gdtbKyaku and gdtbZ_Kyaku. Each ratio property returns 0 when either
''' operand is zero, which also prevents division by zero, and it truncates with Fix rather than
''' rounding.
''' </summary>
Public Class clsWeekly
    Public uriYos As Decimal
    Public uri As Decimal
    Public totalUriYos As Decimal
    Public totalUri As Decimal
    Public z_Uri As Decimal
    Public z_TotalUri As Decimal
    Public kyaku As Decimal
    Public uriKosu As Decimal
    Public z_Kyaku As Decimal
    Public z_UriKosu As Decimal
    Public kyakuYos As Decimal
    Public kyakuCnt As Decimal
    Public arigatouCnt As Decimal

    Public ReadOnly Property DailyUriYos() As Decimal
        Get
            Return uriYos

        End Get
    End Property
    Public ReadOnly Property DailyUri() As Decimal
        Get
            Return uri

        End Get
    End Property
    Public ReadOnly Property DailyComplete() As Decimal
        Get
            If uri = 0 Or uriYos = 0 Then
                Return 0
            End If
            ' Fix truncates toward zero, so uri 1234 over uriYos 1000 gives 123.4, which is
            ' reported as 123.
            Return Fix((uri / uriYos) * 100)

        End Get
    End Property
    Public ReadOnly Property DailyDifference() As Decimal
        Get
            Return uri - uriYos

        End Get
    End Property
    Public ReadOnly Property MonthlyUriYos() As Decimal
        Get
            Return totalUriYos

        End Get
    End Property
    Public ReadOnly Property MonthlyUri() As Decimal
        Get
            Return totalUri

        End Get
    End Property
    Public ReadOnly Property MonthlyComplete() As Decimal
        Get
            If totalUri = 0 Or totalUriYos = 0 Then
                Return 0

            End If
            ' Unlike the daily values, the two totals come from the last row passed to Add, not
            ' from a sum.
            Return Fix((totalUri / totalUriYos) * 100)

        End Get
    End Property
    Public ReadOnly Property MonthlyDifference() As Decimal
        Get
            Return totalUri - totalUriYos

        End Get
    End Property
    Public ReadOnly Property PreYearUri() As Decimal
        Get
            Return z_Uri

        End Get
    End Property
    Public ReadOnly Property PreYearTotalUri() As Decimal
        Get
            Return z_TotalUri

        End Get
    End Property
    Public ReadOnly Property YearOnYearUri() As Decimal
        Get
            If uri = 0 Or z_Uri = 0 Then
                Return 0
            End If
            ' The YearOnYear properties share this pattern: the current value as a whole-number
            ' percentage of the prior-year value, so 0 can mean either no data or a real ratio
            ' below 1%.
            Return Fix((uri / z_Uri) * 100)
        End Get
    End Property
    Public ReadOnly Property DailyKyaku() As Decimal
        Get
            Return kyaku

        End Get
    End Property
    Public ReadOnly Property PreYearKyaku() As Decimal
        Get
            Return z_Kyaku

        End Get
    End Property
    Public ReadOnly Property YearOnYearKyaku() As Decimal
        Get
            If kyaku = 0 Or z_Kyaku = 0 Then
                Return 0

            End If
            Return Fix((kyaku / z_Kyaku) * 100)

        End Get
    End Property
    Public ReadOnly Property DailyKosu() As Decimal
        Get
            Return uriKosu

        End Get
    End Property
    Public ReadOnly Property PreYearKosu() As Decimal
        Get
            Return z_UriKosu

        End Get
    End Property
    Public ReadOnly Property YearOnYearKosu() As Decimal
        Get
            If uriKosu = 0 Or z_UriKosu = 0 Then
                Return 0
            End If
            Return Fix((uriKosu / z_UriKosu) * 100)
        End Get
    End Property
    Public ReadOnly Property DailyKyakuKin() As Decimal
        Get
            If uri = 0 Or kyaku = 0 Then
                Return 0

            End If
            ' The result is the truncated average per kyaku, for example 1000 / 3 = 333.33, which
            ' gives 333.
            Return Fix(uri / kyaku)

        End Get
    End Property
    Public ReadOnly Property PreYearKyakuKin() As Decimal
        Get
            If z_Uri = 0 Or z_Kyaku = 0 Then
                Return 0

            End If
            Return Fix(z_Uri / z_Kyaku)

        End Get
    End Property
    Public ReadOnly Property YearOnYearKyakuKin() As Decimal
        Get
            If DailyKyakuKin = 0 Or PreYearKyakuKin = 0 Then
                Return 0
            End If
            ' This compares the already-truncated averages, so 1000/3 → 333 and 900/4 → 225 give
            ' 333/225 = 148.
            Return Fix((DailyKyakuKin / PreYearKyakuKin) * 100)

        End Get
    End Property
    Public ReadOnly Property DailySetRate() As Decimal
        Get
            Dim dBuf As Decimal

            If uriKosu = 0 Or kyaku = 0 Then
                Return 0
            End If
            ' This truncates to two decimals: uriKosu 250 and kyaku 80 give 3.125 × 100 = 312.5,
            ' Fix gives 312, and dividing by 100 gives 3.12.
            dBuf = Convert.ToInt32(Fix((uriKosu / kyaku) * 100))
            Return dBuf / 100

        End Get
    End Property
    Public ReadOnly Property PreYearSetRate() As Decimal
        Get
            Dim dBuf As Decimal

            If z_UriKosu = 0 Or z_Kyaku = 0 Then
                Return 0
            End If
            dBuf = Convert.ToInt32(Fix((z_UriKosu / z_Kyaku) * 100))
            Return dBuf / 100

        End Get
    End Property
    Public ReadOnly Property YearOnYearSetRate() As Decimal
        Get
            If DailySetRate = 0 Or PreYearSetRate = 0 Then
                Return 0

            End If
            ' The ×100 factors cancel, so this is the ratio of the two truncated rates as a
            ' percentage, for example 3.12 against 2.5 gives 124.8, which becomes 124.
            Return Fix(((DailySetRate * 100) / (PreYearSetRate * 100)) * 100)

        End Get
    End Property
    Public ReadOnly Property DailyKyakuYos() As Decimal
        Get
            Return kyakuYos

        End Get
    End Property
    Public ReadOnly Property DailyKyakuCnt() As Decimal
        Get
            Return kyakuCnt

        End Get
    End Property
    Public ReadOnly Property DailyArigatouCnt() As Decimal
        Get
            Return arigatouCnt

        End Get
    End Property
    ''' <summary>
    ''' The Integer result of Clear is discarded here.
    ''' </summary>
    Sub Reset()
        Clear()

    End Sub
    ''' <summary>
    ''' Add only accumulates, so skipping this before a new batch carries totals over from the
    ''' previous one.
    ''' </summary>
    Public Function Clear() As Integer
        uriYos = 0
        uri = 0
        totalUriYos = 0
        totalUri = 0
        z_Uri = 0
        z_TotalUri = 0
        uriKosu = 0
        kyaku = 0
        z_Kyaku = 0
        z_UriKosu = 0
        kyakuYos = 0
        kyakuCnt = 0
        arigatouCnt = 0
        Return 0

    End Function
    ''' <summary>
    ''' Any DBNull in a column read here makes CDec throw, and the fields updated before that point
    ''' keep their partial sums.
    ''' </summary>
    Public Function Add(ByVal row As DataRow) As Integer
        uriYos = uriYos + CDec(row("URI_YOS"))
        uri = uri + CDec(row("URI"))
        ' These assignments overwrite rather than add, so after a batch they hold the final row's
        ' totals.
        totalUriYos = CDec(row("M_TOTAL_URI_YOS"))
        totalUri = CDec(row("M_TOTAL_URI"))
        z_Uri = z_Uri + CDec(row("Z_URI"))
        z_TotalUri = CDec(row("Z_TOTAL_URI"))
        uriKosu = uriKosu + CDec(row("URI_KOSU"))
        Dim dFindDate(0) As Object
        Dim drBuf As DataRow

        dFindDate(0) = row("DATE")
        ' DataRowCollection.Find with one key value needs gdtbKyaku to have a single-column
        ' primary key. When no row matches, kyaku is left unchanged, so a missing date counts as
        ' zero.
        drBuf = gdtbKyaku.Rows.Find(dFindDate)
        If drBuf Is Nothing Then
        Else
            kyaku = kyaku + CDec(drBuf("KYAKU"))
        End If

        dFindDate(0) = row("ZDATE")
        ' The prior-year lookup matches ZDATE in the separate gdtbZ_Kyaku table, so the same
        ' single-column primary-key rule applies there.
        drBuf = gdtbZ_Kyaku.Rows.Find(dFindDate)
        If drBuf Is Nothing Then
        Else
            z_Kyaku = z_Kyaku + CDec(drBuf("KYAKU"))
        End If

        z_UriKosu = z_UriKosu + CDec(row("Z_URI_KOSU"))
        kyakuYos = kyakuYos + CDec(row("KYAKU_CARD_YOS"))
        kyakuCnt = kyakuCnt + CDec(row("KYAKU_CARD_CNT"))
        arigatouCnt = arigatouCnt + CDec(row("ARIGATOU_CNT"))
        Return 0
    End Function
End Class
