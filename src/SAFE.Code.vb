' Provides Excel worksheet functions for seven discrete distributions: discrete uniform, discrete
' weighted, Poisson, binomial, negative binomial, hypergeometric and geometric. Each distribution
' has a probability function, a cumulative function and an inverse, and most also have a random
' draw, a log-likelihood and a fit. The probability functions either compute the value directly or
' call an Excel worksheet function through the add-in module, while most cumulative functions and
' inverses build a fresh Extreme.Statistics distribution on each call. Every random-draw function
' marks its cell volatile and then either samples or maps a supplied uniform value through an
' inverse; the discrete uniform and weighted draws reuse their own inverse functions.
' Log-likelihood and fit functions check parameters, convert the data to a Vector and pass it to
' SAFEExtreme, and checked bad input comes back as an Excel error value.
Imports AddinExpress.MSO
Imports Extreme.Mathematics
Imports Extreme.Mathematics.LinearAlgebra
Imports ExtremeSFE = Extreme.Statistics.Financial
Imports ExtremeS = Extreme.Statistics
Imports ExtremeD = Extreme.Statistics.Distributions

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

#Region "Discrete Uniform"

        ''' <summary>
        ''' Any whole x from min to max inclusive gets 1/(max - min + 1). With min 1 and
        ''' max 6 that is 1/6. "/" divides as Double, so integer bounds do not truncate this to 0.
        ''' </summary>
        Public Shared Function sPDF_DiscreteUniform(ByVal x As Double, ByVal min As Integer, ByVal max As Integer)
            If x < min Then Return 0
            If x > max Then Return 0
            ' A fractional x such as 2.5 falls between outcomes and gets zero mass, even inside
            ' [min, max]; the bound checks come first, so out-of-range x returns 0 before this
            ' test runs.
            If x <> Math.Floor(x) Then Return 0
            Return 1 / (max - min + 1)
        End Function

        ''' <summary>
        ''' Steps up by 1/n at each whole number because x is floored: with min 1 and max 6, x = 3.5
        ''' gives (3 - 1 + 1) / 6 = 0.5, the same as x = 3. Any x at or above max returns 1 without
        ''' dividing.
        ''' </summary>
        Public Shared Function sCDF_DiscreteUniform(ByVal x As Double, ByVal min As Integer, ByVal max As Integer)
            If x < min Then Return 0
            If x >= max Then Return 1
            Return (Math.Floor(x) - min + 1) / (max - min + 1)
        End Function

        Public Shared Function sINV_DiscreteUniform(ByVal probability As Double, ByVal min As Integer, ByVal max As Integer)
            ' Each outcome covers a band of width 1/n in probability. With min 1 and max 6, a
            ' probability of 0.5 gives Ceiling(0.5 * 6) + 1 - 1 = 3.
            Dim Metric As Double = max - min + 1
            ' Math.Max keeps the result inside the range at probability 0: Ceiling(0) + 1 - 1 = 0
            ' with min 1, which is lifted to 1.
            Return Math.Max(min, Math.Ceiling(probability * Metric) + min - 1)
        End Function

        ''' <summary>
        ''' Draws an outcome by producing a uniform value U and passing it to sINV_DiscreteUniform,
        ''' so draws and the inverse always agree. The optional argument's default is the value that
        ''' sIsMissing tests for; when it is reported missing, a fresh library sample is used.
        ''' </summary>
        Public Shared Function sRAND_DiscreteUniform(ByVal min As Integer, ByVal max As Integer, Optional ByVal UniformRandom As Object = &H73DC95AF5256BDD0L) As Object
            ' Marks the calling cell volatile, so Excel recalculates it on every recalculation and
            ' a new draw appears each time.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim U As Double
            Dim NCUD As New ExtremeD.ContinuousUniformDistribution
            If sIsMissing(UniformRandom) Then
                U = NCUD.Sample
            Else
                ' A supplied value is mapped through the uniform inverse instead of being sampled,
                ' so the same input gives the same outcome on each recalculation, which lets draws
                ' be reproduced or driven from another cell.
                U = NCUD.InverseDistributionFunction(CDbl(UniformRandom))
            End If

            Return sINV_DiscreteUniform(U, min, max)
        End Function

#End Region
#Region "Discrete Weighted"

        ''' <summary>
        ''' Returns the weight paired with x when x exactly matches an outcome, and 0 otherwise.
        ''' Both ranges arrive as 2-D arrays and are flattened to 1-D first.
        ''' </summary>
        Public Shared Function sPDF_DiscreteWeighted(ByVal x As Double, ByVal outcomes As Object, ByVal weights As Object)
            Dim ExpandedC As Double
            Dim ExpandedD As Double

            Dim Row As Integer
            Dim Col As Integer
            Row = UBound(outcomes, 1)
            Col = UBound(outcomes, 2)

            Dim ExpandedOutcomes() As Double
            ' Uses the longer dimension, so a column range is read down its first column and a row
            ' range across its first row. A single cell has both upper bounds 0, takes this branch
            ' and yields one element. Indexing starts at 0.
            If Row >= Col Then
                ReDim ExpandedOutcomes(Row)
                For i As Integer = 0 To Row
                    ExpandedOutcomes(i) = outcomes(i, 0)
                Next

            Else
                ReDim ExpandedOutcomes(Col)
                For i As Integer = 0 To Col
                    ExpandedOutcomes(i) = outcomes(0, i)
                Next
            End If

            Row = UBound(weights, 1)
            Col = UBound(weights, 2)

            Dim ExpandedWeights() As Double
            If Row >= Col Then
                ReDim ExpandedWeights(Row)
                For i As Integer = 0 To Row
                    ExpandedWeights(i) = weights(i, 0)
                Next
            Else
                ReDim ExpandedWeights(Col)
                For i As Integer = 0 To Col
                    ExpandedWeights(i) = weights(0, i)
                Next
            End If

            ' The first and last outcomes serve as the bounds, so outcomes are expected in
            ' ascending order.
            ExpandedC = ExpandedOutcomes(0)
            ExpandedD = ExpandedOutcomes(UBound(ExpandedOutcomes, 1))

            ' An out-of-range x returns 0 before the weights are validated, so bad weights are
            ' reported only for x inside the range.
            If x < ExpandedC Or x > ExpandedD Then
                Return 0

            ElseIf ArrayMath.Sum(ExpandedWeights) <> 1 Then
                ' The weight total is compared with 1 exactly, with no tolerance; any other total
                ' returns #NUM!.
                Return ADXExcelError.xlErrorNum

            Else
                ' After the sum check, any negative weight also returns #NUM!, even if the total
                ' is 1.
                For i As Integer = 0 To UBound(ExpandedWeights, 1)
                    If ExpandedWeights(i) < 0 Then
                        Return ADXExcelError.xlErrorNum
                    End If
                Next
                Try
                    ' Array.IndexOf returns -1 when x is not exactly one of the outcomes. Indexing
                    ' with -1 throws, and the Catch turns that into 0. With duplicate outcomes,
                    ' the first match's weight is returned.
                    Return ExpandedWeights(Array.IndexOf(ExpandedOutcomes, x))
                Catch
                    Return 0
                End Try
            End If

        End Function

        ''' <summary>
        ''' Adds the weights of every outcome at or below x. With outcomes {1, 2, 3} and weights
        ''' {0.2, 0.5, 0.3}, x = 2.5 gives 0.2 + 0.5 = 0.7.
        ''' </summary>
        Public Shared Function sCDF_DiscreteWeighted(ByVal x As Double, ByVal outcomes As Object, ByVal weights As Object)
            Dim Row As Integer
            Dim Col As Integer
            Row = UBound(outcomes, 1)
            Col = UBound(outcomes, 2)

            Dim ExpandedOutcomes() As Double
            If Row >= Col Then
                ReDim ExpandedOutcomes(Row)
                For i As Integer = 0 To Row
                    ExpandedOutcomes(i) = outcomes(i, 0)
                Next
            Else
                ReDim ExpandedOutcomes(Col)
                For i As Integer = 0 To Col
                    ExpandedOutcomes(i) = outcomes(0, i)
                Next
            End If

            Row = UBound(weights, 1)
            Col = UBound(weights, 2)

            Dim ExpandedWeights() As Double
            If Row >= Col Then
                ReDim ExpandedWeights(Row)
                For i As Integer = 0 To Row
                    ExpandedWeights(i) = weights(i, 0)
                Next
            Else
                ReDim ExpandedWeights(Col)
                For i As Integer = 0 To Col
                    ExpandedWeights(i) = weights(0, i)
                Next
            End If

            If ArrayMath.Sum(ExpandedWeights) <> 1 Then
                Return ADXExcelError.xlErrorNum

            Else
                For i As Integer = 0 To UBound(ExpandedWeights, 1)
                    If ExpandedWeights(i) < 0 Then
                        Return ADXExcelError.xlErrorNum

                    End If
                Next

                ' First and Last bound the range on the assumption that outcomes are ascending.
                ' Below the first outcome gives 0, and at or past the last gives 1 without
                ' summing.
                If x < ExpandedOutcomes.First Then
                    Return 0
                ElseIf x >= ExpandedOutcomes.Last Then
                    Return 1
                Else
                    ' C is an Object that starts as the integer 0; late-bound += with Double
                    ' weights leaves a Double.
                    Dim C As Object = 0
                    For i As Integer = 0 To UBound(ExpandedWeights, 1)
                        If x >= ExpandedOutcomes(i) Then C += ExpandedWeights(i)
                    Next
                    Return C
                End If

            End If
        End Function

        ''' <summary>
        ''' Returns the first outcome whose cumulative weight reaches the probability; weights are
        ''' validated as in the PDF and CDF.
        ''' </summary>
        Public Shared Function sINV_DiscreteWeighted(ByVal probability As Double, ByVal outcomes As Object, ByVal weights As Object)
            ' Unlike the weighted PDF and CDF, the probability is range-checked before any array
            ' is read.
            If probability < 0 Or probability > 1 Then
                Return ADXExcelError.xlErrorNum
            End If

            Dim Row As Integer
            Dim Col As Integer
            Row = UBound(outcomes, 1)
            Col = UBound(outcomes, 2)

            Dim ExpandedOutcomes() As Double
            If Row >= Col Then
                ReDim ExpandedOutcomes(Row)
                For i As Integer = 0 To Row
                    ExpandedOutcomes(i) = outcomes(i, 0)
                Next
            Else
                ReDim ExpandedOutcomes(Col)
                For i As Integer = 0 To Col
                    ExpandedOutcomes(i) = outcomes(0, i)
                Next
            End If

            Row = UBound(weights, 1)
            Col = UBound(weights, 2)

            Dim ExpandedWeights() As Double
            If Row >= Col Then
                ReDim ExpandedWeights(Row)
                For i As Integer = 0 To Row
                    ExpandedWeights(i) = weights(i, 0)
                Next
            Else
                ReDim ExpandedWeights(Col)
                For i As Integer = 0 To Col
                    ExpandedWeights(i) = weights(0, i)
                Next
            End If

            If ArrayMath.Sum(ExpandedWeights) <> 1 Then
                Return ADXExcelError.xlErrorNum

            Else
                For i As Integer = 0 To UBound(ExpandedWeights, 1)
                    If ExpandedWeights(i) < 0 Then
                        Return ADXExcelError.xlErrorNum

                    End If
                Next

                ' Cumul refers to the same array as ExpandedWeights, not a copy, so the running
                ' sums overwrite the weights in place. Each step reads weight i before replacing
                ' it, so the totals are still correct.
                Dim Cumul As Double() = ExpandedWeights

                For i As Integer = 1 To UBound(ExpandedWeights, 1)
                    Cumul(i) = Cumul(i - 1) + ExpandedWeights(i)
                Next

                ' Trace: outcomes {1, 2, 3} with weights {0.2, 0.5, 0.3} give Cumul {0.2, 0.7,
                ' 1.0}. At probability 0.5, i = 1 moves Test to 2 because 0.5 > 0.2, and i = 2
                ' keeps 2 because 0.5 is not > 0.7.
                Dim Test As Object = ExpandedOutcomes(0)
                For i As Integer = 1 To UBound(ExpandedOutcomes, 1)
                    ' The strict > keeps a probability that lies exactly on a boundary with the
                    ' lower outcome, so 0.2 returns 1, not 2. Weights are non-negative, so
                    ' probability 0 always returns the first outcome.
                    If probability > Cumul(i - 1) Then Test = ExpandedOutcomes(i)
                Next

                Return Test
            End If

        End Function

        ''' <summary>
        ''' Follows the same pattern as sRAND_DiscreteUniform: U goes to sINV_DiscreteWeighted, so
        ''' each outcome is drawn in proportion to its weight, and weight errors surface as #NUM!
        ''' here too.
        ''' </summary>
        Public Shared Function sRAND_DiscreteWeighted(ByVal outcomes, ByVal weights, Optional ByVal UniformRandom = &H73DC95AF5256BDD0L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim U As Double
            Dim NCUD As New ExtremeD.ContinuousUniformDistribution
            If sIsMissing(UniformRandom) Then
                U = NCUD.Sample
            Else
                U = NCUD.InverseDistributionFunction(CDbl(UniformRandom))
            End If

            Return sINV_DiscreteWeighted(U, outcomes, weights)
        End Function

#End Region
#Region "Poisson"

        Public Shared Function sPDF_Poisson(ByVal x As Integer, ByVal lambda As Double) As Object
            ' Excel's POISSON with cumulative False gives the probability of exactly x events.
            Return _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Poisson, x, lambda, False)
        End Function

        ''' <summary>
        ''' A new library distribution is built on every call; nothing is kept between cells.
        ''' </summary>
        Public Shared Function sCDF_Poisson(ByVal x As Integer, ByVal lambda As Double) As Object
            Dim C As Double
            Dim DD As New ExtremeD.PoissonDistribution(lambda)
            C = DD.LeftTailProbability(x, True)
            Return C
        End Function

        Public Shared Function sINV_Poisson(ByVal probability As Double, ByVal lambda As Double) As Object
            Dim DD As New ExtremeD.PoissonDistribution(lambda)
            Dim C As Double = DD.InverseDistributionFunction(probability)
            Return C
        End Function

        ''' <summary>
        ''' Unlike the discrete uniform draw, this samples the Poisson distribution directly when
        ''' the uniform argument is missing, and otherwise maps the supplied value through the
        ''' Poisson inverse.
        ''' </summary>
        Public Shared Function sRAND_Poisson(ByVal lambda As Double, Optional ByVal UniformRandom As Object = &H73DC95AF5256BDD0L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim C As Double
            Dim DD As New ExtremeD.PoissonDistribution(lambda)
            If sIsMissing(UniformRandom) Then
                C = DD.Sample
            Else
                C = DD.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return C
        End Function

        Public Shared Function sLOGLIK_Poisson(ByVal data() As Double, ByVal lambda As Double) As Object
            ' A lambda of 0 or less returns #VALUE! before the data is converted.
            Select Case lambda
                Case Is <= 0
                    Return ADXExcelError.xlErrorValue
            End Select

            Dim xData As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Poisson(xData, lambda)
        End Function

        Public Shared Function sFIT_Poisson(ByVal data() As Double) As Object
            Dim xData As Vector = SAFEExtreme.xToVector(data)

            ' CDbl turns the fitted value into a plain Double for the cell.
            Return CDbl(SAFEExtreme.xFIT_Poisson(xData))
        End Function

#End Region
#Region "Binomial"

        Public Shared Function sPDF_Binomial(ByVal x As Double, ByVal number_of_trials As Double, ByVal probability_of_success As Double) As Object
            ' Excel's BINOMDIST with cumulative False gives the probability of exactly x
            ' successes.
            Return _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Binomdist, x, number_of_trials, probability_of_success, False)
        End Function

        Public Shared Function sCDF_Binomial(ByVal x As Double, ByVal number_of_trials As Double, ByVal probability_of_success As Double) As Object
            Dim C As Double
            ' CInt rounds to the nearest whole number, with halves going to the even neighbour:
            ' 10.5 trials becomes 10 and 11.5 becomes 12. x is rounded the same way, so 2.5 is
            ' treated as 2.
            Dim DD As New ExtremeD.BinomialDistribution(CInt(number_of_trials), probability_of_success)
            C = DD.LeftTailProbability(CInt(x), True)
            Return C
        End Function

        Public Shared Function sINV_Binomial(ByVal probability As Double, ByVal number_of_trials As Double, ByVal probability_of_success As Double) As Object
            Dim C As Double
            Dim DD As New ExtremeD.BinomialDistribution(CInt(number_of_trials), probability_of_success)
            C = DD.InverseDistributionFunction(probability)
            Return C
        End Function

        Public Shared Function sRAND_Binomial(ByVal number_of_trials As Double, ByVal probability_of_success As Double, Optional ByVal UniformRandom As Object = &H73DC95AF5256BDD0L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim C As Double
            Dim DD As New ExtremeD.BinomialDistribution(CInt(number_of_trials), probability_of_success)
            If sIsMissing(UniformRandom) Then
                C = DD.Sample
            Else
                C = DD.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return C
        End Function

        Public Shared Function sLOGLIK_Binomial(ByVal data() As Double, ByVal number_of_trials As Double, ByVal probability_of_success As Double) As Object
            ' The parameters are packed in the order trials, then success probability. The checks
            ' below read them by that index, and the same Vector is passed on to SAFEExtreme.
            Dim xArgs As Vector = Vector.Create(New Double() {number_of_trials, probability_of_success})
            Select Case xArgs(0)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

            End Select
            ' The success probability must lie in [0, 1]; the end values 0 and 1 pass.
            Select Case xArgs(1)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

                Case Is > 1
                    Return ADXExcelError.xlErrorValue

            End Select

            Dim xData As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Binomial(xData, xArgs)
        End Function

        Public Shared Function sFIT_Binomial(ByVal data() As Double) As Object
            Dim xData As Vector = SAFEExtreme.xToVector(data)

            ' The fit returns a Vector of parameters, which is flattened to a 1-D array so it can
            ' be returned to the sheet.
            Dim xRes As Vector = CType(SAFEExtreme.xFIT_Binomial(xData), Vector)
            Return SAFEExtreme.xFromVectorTo1d(xRes)
        End Function

#End Region
#Region "Negative Binomial"

        Public Shared Function sPDF_NegativeBinomial(ByVal x As Double, ByVal number_of_successful_trials As Double, ByVal probability_of_success As Double)
            ' Excel's NEGBINOMDIST, where x counts the failures before the given number of
            ' successes.
            Return _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Negbinomdist, x, number_of_successful_trials, probability_of_success)
        End Function

        Public Shared Function sCDF_NegativeBinomial(ByVal x As Double, ByVal number_of_successful_trials As Double, ByVal probability_of_success As Double)
            Dim C As Double
            Dim DD As New ExtremeD.NegativeBinomialDistribution(CInt(number_of_successful_trials), probability_of_success)
            C = DD.LeftTailProbability(CInt(x), True)
            Return C
        End Function

        Public Shared Function sINV_NegativeBinomial(ByVal probability As Double, ByVal number_of_successful_trials As Double, ByVal probability_of_success As Double)
            ' Among the inverses here that call the library, only this one checks the probability
            ' range, returning #NUM! outside [0, 1].
            If probability < 0 Or probability > 1 Then
                Return ADXExcelError.xlErrorNum
            End If

            Dim C As Double
            Dim DD As New ExtremeD.NegativeBinomialDistribution(CInt(number_of_successful_trials), probability_of_success)
            C = DD.InverseDistributionFunction(probability)
            Return C
        End Function

        Public Shared Function sRAND_NegativeBinomial(ByVal number_of_successful_trials As Double, ByVal probability_of_success As Double, Optional ByVal UniformRandom As Object = &H73DC95AF5256BDD0L)
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim C As Double
            Dim DD As New ExtremeD.NegativeBinomialDistribution(CInt(number_of_successful_trials), probability_of_success)
            If sIsMissing(UniformRandom) Then
                C = DD.Sample
            Else
                C = DD.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return C
        End Function

        Public Shared Function sLOGLIK_NegativeBinomial(ByVal data() As Double, ByVal number_of_successful_trials As Double, ByVal probability_of_success As Double) As Object
            ' Same order and checks as sLOGLIK_Binomial: the count must be non-negative and the
            ' probability must lie within [0, 1].
            Dim xArgs As Vector = Vector.Create(New Double() {number_of_successful_trials, probability_of_success})
            Select Case xArgs(0)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

            End Select
            Select Case xArgs(1)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

                Case Is > 1
                    Return ADXExcelError.xlErrorValue

            End Select

            Dim xData As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_NegativeBinomial(xData, xArgs)
        End Function

        Public Shared Function sFIT_NegativeBinomial(ByVal data() As Double) As Object
            Dim xData As Vector = SAFEExtreme.xToVector(data)

            Dim xRes As Vector = CType(SAFEExtreme.xFIT_NegativeBinomial(xData), Vector)
            Return SAFEExtreme.xFromVectorTo1d(xRes)
        End Function

#End Region
#Region "Hypergeometric"

        Public Shared Function sPDF_Hypergeometric(ByVal x As Integer, ByVal number_of_target_itens As Integer, ByVal number_of_samples_drawn As Integer, ByVal size_of_population As Integer)
            ' Arguments go to Excel's HYPGEOMDIST in the order they are received.
            Return _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Hypgeomdist, x, number_of_target_itens, number_of_samples_drawn, size_of_population)
        End Function

        Public Shared Function sCDF_Hypergeometric(ByVal x As Integer, ByVal number_of_target_itens As Integer, ByVal number_of_samples_drawn As Integer, ByVal size_of_population As Integer)
            Dim C As Double
            ' The second constructor argument is the number of items outside the target group: a
            ' population of 50 with 10 targets gives 40.
            Dim DD As New ExtremeD.HypergeometricDistribution(number_of_target_itens, size_of_population - number_of_target_itens, number_of_samples_drawn)
            C = DD.LeftTailProbability(x, True)
            Return C
        End Function

        Public Shared Function sINV_Hypergeometric(ByVal probability As Double, ByVal number_of_target_itens As Integer, ByVal number_of_samples_drawn As Integer, ByVal size_of_population As Integer)
            Dim C As Double
            Dim DD As New ExtremeD.HypergeometricDistribution(number_of_target_itens, size_of_population - number_of_target_itens, number_of_samples_drawn)
            C = DD.InverseDistributionFunction(probability)
            Return C
        End Function

        Public Shared Function sRAND_Hypergeometric(ByVal number_of_target_itens As Integer, ByVal number_of_samples_drawn As Integer, ByVal size_of_population As Integer, Optional ByVal UniformRandom As Object = &H73DC95AF5256BDD0L)
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim C As Double
            Dim DD As New ExtremeD.HypergeometricDistribution(number_of_target_itens, size_of_population - number_of_target_itens, number_of_samples_drawn)
            If sIsMissing(UniformRandom) Then
                C = DD.Sample
            Else
                C = DD.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return C
        End Function

        Public Shared Function sLOGLIK_Hypergeometric(ByVal data() As Double, ByVal number_of_target_itens As Integer, ByVal number_of_samples_drawn As Integer, ByVal size_of_population As Integer) As Object
            ' The Integer counts are widened to Double in the Vector, and each is checked only for
            ' being non-negative.
            Dim xArgs As Vector = Vector.Create(New Double() {number_of_target_itens, number_of_samples_drawn, size_of_population})
            Select Case xArgs(0)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

            End Select
            Select Case xArgs(1)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

            End Select
            Select Case xArgs(2)
                Case Is < 0
                    Return ADXExcelError.xlErrorValue

            End Select

            Dim xData As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Hypergeometric(xData, xArgs)
        End Function

#End Region
#Region "Geometric"

        ''' <summary>
        ''' Unlike the other probability functions, this one uses the library's Probability instead
        ''' of an Excel function; CInt rounds x, so 2.6 is treated as 3.
        ''' </summary>
        Public Shared Function sPDF_Geometric(ByVal x As Double, ByVal probabilityOfSuccess As Double)
            Dim C As Double
            Dim DD As New ExtremeD.GeometricDistribution(probabilityOfSuccess)
            C = DD.Probability(CInt(x))
            Return C
        End Function

        Public Shared Function sCDF_Geometric(ByVal x As Double, ByVal probabilityOfSuccess As Double)
            Dim C As Double
            Dim DD As New ExtremeD.GeometricDistribution(probabilityOfSuccess)
            C = DD.LeftTailProbability(CInt(x), True)
            Return C
        End Function

        ''' <summary>
        ''' The inverse comes straight from the library as a Double, unlike sINV_DiscreteUniform,
        ''' which computes its inverse directly.
        ''' </summary>
        Public Shared Function sINV_Geometric(ByVal probability As Double, ByVal probabilityOfSuccess As Double)
            Dim C As Double
            Dim DD As New ExtremeD.GeometricDistribution(probabilityOfSuccess)
            C = DD.InverseDistributionFunction(probability)
            Return C
        End Function

#End Region

    End Class


End Class
