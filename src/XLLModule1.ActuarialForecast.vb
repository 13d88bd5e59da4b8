Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

#Region "Actuarial flat rates, forecast vectors and multiple decrement"

        ' globalLastAgeIndex + 1 rows holding the same rate, the flat curve the actuarial reports feed
        ' to the forward-rate and growth arguments.
        Public Shared Function sActuarialFlatRateVector(ByVal rate As Double) As Object
            Dim Vector(globalLastAgeIndex, 0) As Object
            For i = 0 To globalLastAgeIndex
                Vector(i, 0) = rate
            Next
            Return Vector
        End Function

        Public Shared Function sActuarialikVector(ByVal k As Double) As Object
            Return sActuarialFlatRateVector(k)
        End Function

        ' Forecast vectors: row k is year k from age x (age x + k, as in sActuarialxForecastVector) and
        ' holds the value of the age vector at age x + k. Ages past the table end count as dead.
        Private Shared Function sActuarialAgeToForecastVector(ByVal AgeVector As Object, ByVal x As Integer) As Object
            Dim c As Integer = UBound(AgeVector, 2)
            Dim Vector(globalLastAgeIndex, c) As Object
            For k = 0 To globalLastAgeIndex
                For j = 0 To c
                    Vector(k, j) = If(x + k <= globalLastAgeIndex, AgeVector(x + k, j), 0)
                Next
            Next
            Return Vector
        End Function

        ' Row k: probability that a life aged x is alive at the end of year k, (k+1)p(x); row 0 is p(x).
        Public Shared Function sActuarialnpxForecastVector(ByVal TableNumberOrNameOrRange As Object, ByVal x As Integer) As Object
            Return sActuarialAgeToForecastVector(sActuarialnpxVector(TableNumberOrNameOrRange, x), x)
        End Function

        ' Row k: probability that a life aged x dies in year k, kp(x) * q(x+k); the rows sum to 1.
        Public Shared Function sActuarialqxnpxForecastVector(ByVal TableNumberOrNameOrRange As Object, ByVal x As Integer) As Object
            Dim px As Object = sActuarialpxVector(TableNumberOrNameOrRange)
            Dim Vector(globalLastAgeIndex, 0) As Object
            Dim s As Double = 1, p As Double
            For k = 0 To globalLastAgeIndex
                p = If(x + k <= globalLastAgeIndex, px(x + k, 0), 0)
                Vector(k, 0) = s * (1 - p)
                s *= p
            Next
            Return Vector
        End Function

        Public Shared Function sActuarialnpxnpixForecastVector(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, Optional ByVal isval As Object = 8348712389471288784L) As Object
            If sIsMissing(isval) Then isval = True
            Return sActuarialAgeToForecastVector(sActuarialnpxnpixVector(TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, CBool(isval)), x)
        End Function

        ''' <summary>
        ''' Multiple decrement version of sActuarialnpxnpixVector. An active life at age y leaves by
        ''' death with the dependent rate q(1 - i/2) and by disablement with i(1 - q/2) (uniform
        ''' decrements over the year); a newly disabled life is exposed to disabled mortality for half
        ''' a year on average. Column 0 active, column 1 disabled, at the end of each age from x.
        ''' </summary>
        Public Shared Function sActuarialnpxnpixVectorMultipleDecrement(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, Optional ByVal isval As Object = 8348712389471288784L) As Object
            If sIsMissing(isval) Then isval = True
            Dim Table As Object = sActuarialTableMultipleDecrement(TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, 1)
            Dim Result(globalLastAgeIndex, 1) As Object
            Dim qd As Object = sActuarialqxVector(TableDisabledLife)
            Dim d As Double = 1
            For y = 0 To globalLastAgeIndex
                If CBool(isval) Or y < x Then
                    Result(y, 0) = Table(y, 11)
                    Result(y, 1) = Table(y, 12)
                Else
                    ' Disabled at age x: only disabled mortality applies.
                    d *= 1 - qd(y, 0)
                    Result(y, 0) = 0
                    Result(y, 1) = d
                End If
            Next
            Return Result
        End Function

        Public Shared Function sActuarialnpxnpixMultipleDecrementForecastVector(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, Optional ByVal isval As Object = 8348712389471288784L) As Object
            Return sActuarialAgeToForecastVector(sActuarialnpxnpixVectorMultipleDecrement(TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, isval), x)
        End Function

        ' Probability that a life aged x has died, healthy or disabled, by the end of each age.
        Public Shared Function sActuarialnqxnqixVector(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, Optional ByVal isval As Object = 8348712389471288784L) As Object
            If sIsMissing(isval) Then isval = True
            Dim npxnpix As Object = sActuarialnpxnpixVector(TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, CBool(isval))
            Dim Result(globalLastAgeIndex, 0) As Object
            For y = 0 To globalLastAgeIndex
                Result(y, 0) = 1 - npxnpix(y, 0) - npxnpix(y, 1)
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Multiple decrement table for a population of normal lives aged x (16 columns, one row per
        ''' age, as laid out by the actuarial report): 0 age, 1 population after the year's
        ''' decrements, 2 normal and 3 disabled population at the start of the age, 4 disability
        ''' entrances, 5 normal deaths, 6 disabled deaths (of which 7 became disabled that year),
        ''' 8-10 independent rates q, i, qi from the tables, 11-12 probabilities of being alive and
        ''' normal / disabled at the end of the age, 13 dependent q(1 - i/2), 14 dependent disabled
        ''' death rate (column 6 over the disabled exposed), 15 chance of a normal life becoming
        ''' disabled and dying in the same year. Before age x nothing happens.
        ''' </summary>
        Public Shared Function sActuarialTableMultipleDecrement(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, Optional ByVal InitialPopulation As Object = 8348712389471288784L) As Object
            If sIsMissing(InitialPopulation) Then InitialPopulation = 1000000
            Dim L0 As Double = InitialPopulation
            Dim qv As Object = sActuarialqxVector(TableNormalLife)
            Dim iv As Object = sActuarialqxVector(TableChanceOfBecomingDisabled)
            Dim dv As Object = sActuarialqxVector(TableDisabledLife)
            Dim Result(globalLastAgeIndex, 15) As Object
            Dim la As Double = L0, ld As Double = 0
            Dim q, i, qi, idep, joint, E As Double
            For y = 0 To globalLastAgeIndex
                q = qv(y, 0)
                i = iv(y, 0)
                qi = dv(y, 0)
                idep = i * (1 - q / 2)
                joint = idep * qi / 2
                Result(y, 0) = y
                Result(y, 2) = la
                Result(y, 3) = ld
                Result(y, 8) = q
                Result(y, 9) = i
                Result(y, 10) = qi
                Result(y, 13) = q * (1 - i / 2)
                Result(y, 15) = joint
                E = If(y >= x, la * idep, 0)
                Result(y, 14) = If(ld + E > 0, qi * (ld + E / 2) / (ld + E), qi)
                If y >= x Then
                    Result(y, 4) = E
                    Result(y, 5) = la * q * (1 - i / 2)
                    Result(y, 6) = ld * qi + la * joint
                    Result(y, 7) = la * joint
                    ld = ld * (1 - qi) + E * (1 - qi / 2)
                    la = la * (1 - q) * (1 - i)
                Else
                    Result(y, 4) = 0
                    Result(y, 5) = 0
                    Result(y, 6) = 0
                    Result(y, 7) = 0
                End If
                Result(y, 1) = la + ld
                Result(y, 11) = la / L0
                Result(y, 12) = ld / L0
            Next
            Return Result
        End Function

#End Region

    End Class

End Class
