' Builds age-indexed column vectors with rows 0 to globalLastAgeIndex for projected gross salary,
' net salary and pension contributions. The gross forecast first inflates the salary by a
' purchasing-power factor. Before retirement it compounds a per-row growth rate that blends the
' before- and after-retirement rates, weighted by two columns from sActuarialnpxnpixVector and by
' npxd. From retirement on, it grows the last pre-retirement salary with the after-retirement
' rates. The net forecast calls the gross forecast and subtracts a social security vector, and the
' contributions forecast combines the gross, net and social security vectors into two columns.
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer


#Region "Actuarial Functions"

    'THIS FUNCTION GENERATES A VECTOR OF FUTURE SALARIES 
    '(USING  , CONVERTED BY TABLES,   
    'INFLATION AND FACTOR UP UNTIL RETIREMENT ARE AT THE CORRESPONDING ROW OF npx, SalaryGrowth and Inflation ) UP UNTIL AT THE  
    'LAST ROW WHERE N TAKES VALUES
    Shared Function sActuarialSalaryGrossForecastVector(Salary As Double, x As Integer, xRetirement As Integer, _
                                                         SalaryGrowthUntilRetirement As Object, SalaryGrowthAfterRetirement As Object, _
                                                         TableChanceOfBecomingDisabled As Object, _
                                                         TableNormalLife As Object, TableDisabledLife As Object, _
                                                         Inflation As Double, _
                                                         Optional npxd As Object = 8348712389471288784L _
                                                         ) As Object

        Dim xRetire As Integer
        Dim gBefore As Object
        Dim gAfter As Object
        Dim ndA As Object
        Dim wx As Object
        Dim dx As Object
        Dim g As Double

        Dim AxVector(,) As Object
        Dim SalaryForecastVector(,) As Object
        Dim AccruedInterestSalary As Object
        Dim SalaryKVector(,) As Object
        Dim nPxnPiKVector As Object
        Dim retIndicator As Boolean
        Dim rArray(,) As Object
        Dim i As Integer
        Dim InflationFactor As Double
        Dim SalaryKVectorUntilRetirement As Integer

        ' gBefore, gAfter and npxd are read as (row, 0) arrays for every row up to
        ' globalLastAgeIndex, so each needs at least globalLastAgeIndex + 1 rows.
        xRetire = xRetirement
        gBefore = SalaryGrowthUntilRetirement
        gAfter = SalaryGrowthAfterRetirement
        ndA = TableChanceOfBecomingDisabled
        wx = TableNormalLife
        dx = TableDisabledLife
        g = Inflation
        ReDim AxVector(0 To globalLastAgeIndex, 0)
        ' Columns 0 and 1 hold the two values taken from sActuarialnpxnpixVector, and column 3
        ' holds their sum, which decides whether those values are used.
        ReDim SalaryKVector(0 To globalLastAgeIndex, 3)
        ReDim rArray(0 To globalLastAgeIndex, 2)
        ReDim SalaryForecastVector(0 To globalLastAgeIndex, 0)

        'Convert the salary to Futures
        InflationFactor = CDbl(sActuarialSalaryPurchasingPowerFactor(g))
        ' The factor is applied once here, before any growth, so every forecast row below scales
        ' with it.
        Salary = Salary * InflationFactor

        ' When sIsMissing reports that npxd was not supplied, it is replaced by the vector from
        ' sActuarialikVector(0.0).
        If sIsMissing(npxd) Then
            npxd = sActuarialikVector(0.0)
        End If
        ' At or past retirement age no blending is done: row i is simply Salary times row i of the
        ' cumulative after-retirement factors.
        If x >= xRetire Then
            AccruedInterestSalary = sActuarialAccruedinterestForecastVector(gAfter)

            For i = 0 To globalLastAgeIndex
                AxVector(i, 0) = Salary * AccruedInterestSalary(i, 0)
            Next i
        End If
        If x < xRetire Then
            If x >= xRetire Then
                retIndicator = False
            Else
                retIndicator = True
            End If
            nPxnPiKVector = sActuarialnpxnpixVector(ndA, wx, dx, (x), retIndicator)

            For i = 0 To globalLastAgeIndex
                ' When both columns sum to zero or less, column 0 is set to 0 and column 1 to 1.
                ' The blended rate then falls wholly on gAfter, and its denominator becomes
                ' exactly 1 instead of 0.
                SalaryKVector(i, 3) = nPxnPiKVector(i, 0) + nPxnPiKVector(i, 1)
                If SalaryKVector(i, 3) > 0 Then
                    SalaryKVector(i, 0) = nPxnPiKVector(i, 0)
                Else
                    SalaryKVector(i, 0) = 0
                End If

                If SalaryKVector(i, 3) > 0 Then
                    SalaryKVector(i, 1) = nPxnPiKVector(i, 1)
                Else
                    SalaryKVector(i, 1) = 1
                End If
            Next i

            ' Rebases by age so that row i takes age x + i. For example, with globalLastAgeIndex
            ' 100 and x 40, rows 0 to 60 come from ages 40 to 100 and rows 61 to 100 repeat age
            ' 100. An x outside 0 to globalLastAgeIndex indexes out of range.
            SalaryKVectorUntilRetirement = globalLastAgeIndex - x
            For i = 0 To SalaryKVectorUntilRetirement
                rArray(i, 0) = SalaryKVector(i + x, 0)
                rArray(i, 1) = SalaryKVector(i + x, 1)
            Next i
            For i = SalaryKVectorUntilRetirement + 1 To globalLastAgeIndex
                rArray(i, 0) = SalaryKVector(SalaryKVectorUntilRetirement + x, 0)
                rArray(i, 1) = SalaryKVector(SalaryKVectorUntilRetirement + x, 1)
            Next i

            ' Unlike columns 0 and 1, npxd is copied by row offset and is not shifted by x.
            For i = 0 To globalLastAgeIndex
                rArray(i, 2) = npxd(i, 0)
            Next i


            For i = 0 To globalLastAgeIndex
                ' Weighted mean growth: weight rArray(i,0) on gBefore and weight rArray(i,1) + (1
                ' - both) * rArray(i,2) on gAfter. For example, 0.9, 0.05 and 0.5 give weights 0.9
                ' and 0.075, so rates of 0.03 and 0.01 blend to 0.02775 / 0.975 ≈ 0.0285.
                SalaryForecastVector(i, 0) = (rArray(i, 0) * gBefore(i, 0) + (rArray(i, 1) + (1 - rArray(i, 0) - rArray(i, 1)) * rArray(i, 2)) * gAfter(i, 0)) / (rArray(i, 0) + rArray(i, 1) + (1 - rArray(i, 0) - rArray(i, 1)) * rArray(i, 2))
            Next i

            Dim Salary0 As Object
            Dim m As Integer
            Dim AccruedInterestForecastSalary As Object

            ' Salary0 tracks the age of row m, and the loop stops after writing the last row
            ' before retirement. For x 40 and xRetire 65, it fills rows 0 to 24 and leaves m at
            ' 24.
            Salary0 = x
            m = 0
            AccruedInterestForecastSalary = sActuarialAccruedinterestForecastVector(SalaryForecastVector)

            If Salary0 < xRetire Then
                For i = 0 To globalLastAgeIndex
                    AxVector(m, 0) = Salary * AccruedInterestForecastSalary(m, 0)
                    Salary0 += 1
                    If Salary0 >= xRetire Then
                        Exit For
                    Else
                        m += 1
                    End If
                Next i
            End If

            Dim lastSalaryKVector As Double

            ' Post-retirement rows restart the after-retirement factors from their row 0 through
            ' j, so row m + 1 is the last pre-retirement salary times AccruedInterestSalary(0, 0),
            ' whatever the age.
            lastSalaryKVector = AxVector(m, 0)
            AccruedInterestSalary = sActuarialAccruedinterestForecastVector(gAfter)

            m += 1
            Dim j As Integer
            j = 0

            For i = m To globalLastAgeIndex
                AxVector(i, 0) = lastSalaryKVector * AccruedInterestSalary(j, 0)
                j = j + 1
            Next i

        End If
        Return AxVector

    End Function

    'THIS FUNCTION GENERATES A VECTOR OF NET FUTURE SALARIES (AFTER RETIREMENT BY SS AND BEFORE BY 0)
    '(USING THE SS CONTRIBUTION RATE BEFORE RETIREMENT, THE CONVERSION OF CONTHRIBUTIONS AND BENEFITS AMOUNTS INTO THE "NOMINAL" UNIT,  
    'BY TABLES,  INFLATION AND FACTOR UP UNTIL RETIREMENT ARE AT THE CORRESPONDING ROW OF npx, SalaryGrowth and Inflation ) UP UNTIL AT THE  LAST ROW WHERE N TAKES VALUES
    Shared Function sActuarialSalaryNetForecastVector(Salary As Double, x As Integer, xRetirement As Integer, _
                                                         SalaryGrowthUntilRetirement As Object, SalaryGrowthAfterRetirement As Object, _
                                                         TableChanceOfBecomingDisabled As Object, _
                                                         TableNormalLife As Object, TableDisabledLife As Object, _
                                                         CurrentValueSocialSecurity As Double, _
                                                        SocialSecurityExpectedRealGrowthVector As Object, _
                                                         Inflation As Double, _
                                                         Optional npxd As Object = 8348712389471288784L, _
                                                        Optional Conv As Object = 8348712389471288784L _
                                                         ) As Object

        Dim xRetire As Integer
        Dim gBefore As Object
        Dim gAfter As Object
        Dim ndA As Object
        Dim wx As Object
        Dim dx As Object
        Dim g As Double
        Dim gSS As Object
        Dim VSS As Double
        Dim SalaryNetForecastVector(,) As Object
        Dim SalaryGrossForecastVector As Object
        Dim SSVectorGrowth As Object
        Dim i As Integer
        xRetire = xRetirement
        gBefore = SalaryGrowthUntilRetirement
        gAfter = SalaryGrowthAfterRetirement
        ndA = TableChanceOfBecomingDisabled
        wx = TableNormalLife
        dx = TableDisabledLife
        g = Inflation
        VSS = CurrentValueSocialSecurity
        gSS = SocialSecurityExpectedRealGrowthVector
        ' A missing Conv becomes 1, which leaves the net salary unscaled.
        If sIsMissing(Conv) Then
            Conv = 1
        End If

        ReDim SalaryNetForecastVector(0 To globalLastAgeIndex, 0)

        ' The same npxd, still possibly unsupplied, is passed on, so the gross forecast applies
        ' its own default.
        SalaryGrossForecastVector = sActuarialSalaryGrossForecastVector(Salary, x, xRetire, gBefore, gAfter, ndA, wx, dx, g, npxd)

        SSVectorGrowth = sActuarialSocialSecurityVectorGrowthForecastVector(VSS, gSS, g)

        For i = 0 To globalLastAgeIndex
            ' There is no floor here, so rows where the social security amount exceeds the gross
            ' salary come out negative, scaled by Conv.
            SalaryNetForecastVector(i, 0) = (SalaryGrossForecastVector(i, 0) - SSVectorGrowth(i, 0)) * Conv
        Next i

        Return SalaryNetForecastVector


    End Function

    'THIS FUNCTION GENERATES A VECTOR OF FUTURE CONTRIBUTIONS TO A PENSION PLAN
    '(USING "GROSST" SALARIES, SSVectorGrowth AND SalaryNetForecastVector FUTURE SALARIES BASED ON) UP UNTIL AT THE  
    'LAST ROW WHERE N TAKES VALUES
    Shared Function sActuarialContributionsForecastVector(cR As Double, c As Double, cSS As Double, cExpen As Double, _
                                                                   Salary As Object, x As Integer, xR As Integer, _
                                                                   g As Object, gR As Object, _
                                                                   TableBecomDisab As Object, TableNL As Object, TableDisab As Object, _
                                                                   valueSS As Double, _
                                                                   gSS As Object, _
                                                                   Inflation As Double, _
                                                                   Optional cExtra As Object = 8348712389471288784L, _
                                                                   Optional npxd As Object = 8348712389471288784L, _
                                                                   Optional Conv As Object = 8348712389471288784L _
                                                                    ) As Object


        Dim AxVector(,) As Object
        Dim Gross As Double
        Dim cSSHalf As Double
        Dim SalaryAtxvector(,) As Object
        Dim SalaryGROSSatxvector(,) As Object
        Dim SalaryNETatxvector(,) As Object
        Dim SSAtxvector(,) As Object
        Dim SalaryAtxR As Object
        Dim SalaryNetForecastVector As Object
        Dim VectorGrowthCaseSSAtxR As Object
        Dim gForecasted As Object
        Dim cExtraExtra As Object
        Dim cRExtra As Double
        Dim cExtraDif As Double
        Dim cSSExtra As Double
        Dim cExpenExtra As Double
        Dim VSSExtra As Double
        Dim gSSExtra As Object
        Dim TableBecomDisabExtra As Object
        Dim TableNLExtra As Object
        Dim TableDisabExtra As Object
        Dim InflationExtra As Double

        Dim IkVector As Object
        Dim keVector As Object
        Dim r As Integer

        gForecasted = g
        VSSExtra = valueSS
        gSSExtra = gSS
        TableBecomDisabExtra = TableBecomDisab
        TableNLExtra = TableNL
        TableDisabExtra = TableDisab
        InflationExtra = Inflation
        cExtraExtra = cExtra
        cRExtra = cR
        cExtraDif = c
        cSSExtra = cSS
        cExpenExtra = cExpen

        ReDim AxVector(0 To globalLastAgeIndex, 1)
        ReDim SalaryGROSSatxvector(0 To globalLastAgeIndex, 0)
        ReDim SalaryAtxvector(0 To globalLastAgeIndex, 0)
        ReDim SalaryNETatxvector(0 To globalLastAgeIndex, 0)
        ReDim SSAtxvector(0 To globalLastAgeIndex, 0)

        ' A missing cExtra becomes 0, which makes the (1 + cExtraExtra) factor below equal to 1.
        If sIsMissing(cExtraExtra) Then
            cExtraExtra = 0
        End If

        ' Salary arrives as Object and is converted with CDbl, so a non-numeric value raises a
        ' conversion error before any forecasting is done.
        SalaryAtxR = sActuarialSalaryGrossForecastVector(CDbl(Salary), x, xR, gForecasted, gR, TableBecomDisabExtra, TableNLExtra, TableDisabExtra, InflationExtra, npxd)

        ' The net forecast calls the gross forecast again internally with identical arguments, so
        ' SalaryAtxR and the gross part of the net vector agree row by row.
        SalaryNetForecastVector = sActuarialSalaryNetForecastVector(CDbl(Salary), x, xR, gForecasted, gR, TableBecomDisabExtra, TableNLExtra, TableDisabExtra, VSSExtra, gSSExtra, InflationExtra, npxd, Conv)

        VectorGrowthCaseSSAtxR = sActuarialSocialSecurityVectorGrowthForecastVector(VSSExtra, gSSExtra, InflationExtra)

        ' IkVector comes from sActuarialdummyForecastVector with a final argument of 1, and it
        ' multiplies every column-0 row below.
        IkVector = sActuarialdummyForecastVector(x, xR, 1)
        keVector = sActuarialdummyForecastVector(x, xR, 0)

        For r = 0 To globalLastAgeIndex
            ' Column 0 adds c times gross and cSS times gross minus social security floored at
            ' zero. For example, gross 50000, social security 20000, c 0.05 and cSS 0.02 give 2500
            ' + 600 = 3100, and cExtra 0.1 with cExpen 0.03 turn 3100 into 3100 × 1.1 × 0.97 =
            ' 3307.7.
            SalaryAtxvector(r, 0) = cExtraDif * SalaryAtxR(r, 0)
            SalaryGROSSatxvector(r, 0) = cRExtra * SalaryNetForecastVector(r, 0)
            SalaryNETatxvector(r, 0) = cSSExtra * Math.Max(SalaryAtxR(r, 0) - VectorGrowthCaseSSAtxR(r, 0), 0)

            SSAtxvector(r, 0) = cSSHalf * Math.Max(SalaryAtxR(r, 0) - VectorGrowthCaseSSAtxR(r, 0) / 2, 0)

            ' The extra loading and the expense deduction multiply the whole component sum, so
            ' their order does not matter.
            AxVector(r, 0) = ((SalaryAtxvector(r, 0) + SalaryNETatxvector(r, 0) + SSAtxvector(r, 0)) * (1 + cExtraExtra) * (1 - cExpenExtra) - Gross) * IkVector(r, 0)


            ' Column 1 applies cR to the net salary, which already includes Conv, and it is not
            ' multiplied by IkVector, so every row is filled regardless of age.
            AxVector(r, 1) = SalaryGROSSatxvector(r, 0) * (1 - cExpenExtra) - Gross

        Next r

        Return AxVector
    End Function

#End Region

    End Class

End Class
