Imports AddinExpress.MSO
Imports Extreme.Mathematics
Imports Extreme.Statistics.Distributions

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns Object so the cell can show either a Double or an Excel error. A shape_c of 0 or
        ''' below gives #VALUE!, so 0.5 and 1 are accepted. The probability is not range-checked
        ''' here.
        ''' </summary>
        Public Shared Function sINV_InversePareto(ByVal probability As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            If shape_c <= 0 Then Return ADXExcelError.xlErrorValue
            Dim Inv As Double
            ' The inverse Pareto is built as a transformed beta with the first two shape arguments
            ' fixed at 1; shape_c and scale fill the last two slots. sRAND_InversePareto builds it
            ' the same way, so the two must stay in step.
            Dim IP As New TransformedBetaDistribution(1, 1, shape_c, scale)
            Inv = IP.InverseDistributionFunction(probability)
            ' The Double is boxed into the Object return, which the same return type uses to carry
            ' ADXExcelError values on the error path.
            Return Inv
        End Function

        ''' <summary>
        ''' Calling the Volatile worksheet function makes Excel recalculate this cell on every
        ''' recalculation, so a fresh draw appears each time. UniformRandom is an Object with a
        ''' numeric default so that sIsMissing can decide between the two sampling paths below.
        ''' </summary>
        Public Shared Function sRAND_InversePareto(ByVal shape_c As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return inverse Pareto random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double
            ' This check runs after the volatile registration. A cell that returns #VALUE! for a
            ' shape of 0 or below therefore still recalculates with the sheet.
            If shape_c <= 0 Then Return ADXExcelError.xlErrorValue
            Dim IP As New TransformedBetaDistribution(1, 1, shape_c, scale)
            ' When sIsMissing reports no usable uniform, the library draws its own sample.
            ' Otherwise the supplied value is used, which lets a sheet reproduce the same draw by
            ' holding the uniform fixed.
            If sIsMissing(UniformRandom) Then
                Value = IP.Sample()
            Else
                ' This is inverse-transform sampling: a uniform of 0.5 yields the median of the
                ' distribution. CDbl accepts anything convertible to Double, such as a numeric
                ' string; a value it cannot convert raises an exception here.
                Value = IP.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        ''' <summary>
        ''' Log-likelihood of the data under the given parameters. shape_c is packed first so that
        ''' ParasVec(0) is the value checked: it must be above 0, as in the other inverse
        ''' Pareto functions. The check runs before the data is converted, so bad parameters return
        ''' #VALUE! without touching the data.
        ''' </summary>
        Public Shared Function sLOGLIK_InversePareto(ByVal data As Double(), ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim ParasVec As Vector = Vector.Create(New Double() {shape_c, scale})
            If ParasVec(0) <= 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' The SAFEExtreme result is returned unchanged as the cell value.
            Return SAFEExtreme.xLOGLIK_InversePareto(DataVec, ParasVec)
        End Function

        ''' <summary>
        ''' No checks are made here: the data, including an empty array, goes straight to the
        ''' fitter. The fitted parameter vector is flattened into a one-dimensional array so the
        ''' cell can return several values.
        ''' </summary>
        Public Shared Function sFIT_InversePareto(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_InversePareto(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_LogLogistic(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            'Return loglogistic density
            Dim Value As Double = Nothing
            ' LogLogisticDistribution takes (location, scale, shape), the reverse of the worksheet
            ' argument order (shape, scale, location). All four LogLogistic value functions
            ' reorder the arguments the same way.
            Dim PDF As New LogLogisticDistribution(location, scale, shape)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_LogLogistic(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            'Return loglogistic distribution
            Dim Value As Double = Nothing
            Dim CDF As New LogLogisticDistribution(location, scale, shape)
            ' LeftTailProbability gives P(X ≤ x), the cumulative distribution.
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_LogLogistic(ByVal probability As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            'Return loglogistic quantile
            Dim Value As Double = Nothing
            Dim INV As New LogLogisticDistribution(location, scale, shape)
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        ''' <summary>
        ''' Unlike sRAND_InversePareto, no parameters are checked before construction. Any rejection
        ''' of invalid values is left to the LogLogisticDistribution constructor.
        ''' </summary>
        Public Shared Function sRAND_LogLogistic(ByVal shape As Double, ByVal scale As Double, ByVal location As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return loglogistic random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            Dim RAND As New LogLogisticDistribution(location, scale, shape)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                ' A supplied uniform is mapped through the quantile function. With the same
                ' uniform, sINV_LogLogistic and this function return the same number.
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_LogLogistic(ByVal data As Double(), ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            ' The parameters are packed in worksheet order {shape, scale, location}, not
            ' constructor order. xLOGLIK_LogLogistic therefore receives shape at index 0.
            Dim ParasVec As Vector = Vector.Create(New Double() {shape, scale, location})
            ' The strict < 0 tests let zero through: shape = 0 with scale = 2 reaches
            ' xLOGLIK_LogLogistic. The location at index 2 is not checked, so negative locations
            ' pass.
            If ParasVec(0) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_LogLogistic(DataVec, ParasVec)
        End Function

        ''' <summary>
        ''' This follows the same pipeline as the other FIT functions. The meaning and order of the
        ''' returned elements is set by xFIT_LogLogistic.
        ''' </summary>
        Public Shared Function sFIT_LogLogistic(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_LogLogistic(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_Paralogistic(ByVal x As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            'Return Paralogistic density
            Dim Value As Double = Nothing
            ' shape_b fills both of the first two shape slots of the transformed beta, and the
            ' third slot is fixed at 1. The PDF, CDF, INV and RAND Paralogistic functions all
            ' build the distribution this way, so a change to one must be copied to the others.
            Dim PDF As New TransformedBetaDistribution(shape_b, shape_b, 1, scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_Paralogistic(ByVal x As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            'Return Paralogistic distribution
            Dim Value As Double = Nothing
            Dim CDF As New TransformedBetaDistribution(shape_b, shape_b, 1, scale)
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_Paralogistic(ByVal probability As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            'Return Paralogistic quantile
            Dim Value As Double = Nothing
            ' The probability goes to the library without a range check, as in every INV function
            ' here.
            Dim INV As New TransformedBetaDistribution(shape_b, shape_b, 1, scale)
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_Paralogistic(ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return parallelogistic random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' The same construction as the other Paralogistic functions keeps a sampled value
            ' consistent with sINV_Paralogistic for the same uniform.
            Dim RAND As New TransformedBetaDistribution(shape_b, shape_b, 1, scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_Paralogistic(ByVal data As Double(), ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            ' All three worksheet parameters, shape_c included, are packed in argument order and
            ' passed to xLOGLIK_Paralogistic.
            Dim ParasVec As Vector = Vector.Create(New Double() {shape_b, shape_c, scale})
            ' Each of the three indices must be non-negative. For example, {2, 0, 5} passes and
            ' {2, -1, 5} returns #VALUE!. The checks stop at the first failure, before the data is
            ' converted.
            If ParasVec(0) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(2) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Paralogistic(DataVec, ParasVec)
        End Function

        ''' <summary>
        ''' The fitted vector from xFIT_Paralogistic is returned as a one-dimensional array. Its
        ''' length and order are set by that helper.
        ''' </summary>
        Public Shared Function sFIT_Paralogistic(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_Paralogistic(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_Weibull(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            'Return Weibull density
            Dim Value As Double = Nothing
            ' WeibullDistribution receives (shape, scale, location) in the same order as the
            ' worksheet arguments, unlike LogLogistic.
            Dim PDF As New WeibullDistribution(shape, scale, location)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_Weibull(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            'Return Weibull distribution
            Dim Value As Double = Nothing
            Dim CDF As New WeibullDistribution(shape, scale, location)
            ' Left-tail probability, P(X ≤ x), for the shifted Weibull built above.
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_Weibull(ByVal probability As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            'Return Weibull quantile
            Dim Value As Double = Nothing
            Dim INV As New WeibullDistribution(shape, scale, location)
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_Weibull(ByVal shape As Double, ByVal scale As Double, ByVal location As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return Weibull random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' No parameter checks are made before sampling; invalid values reach the constructor
            ' directly.
            Dim RAND As New WeibullDistribution(shape, scale, location)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_Weibull(ByVal data As Double(), ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            ' Packed as {shape, scale, location}, matching the constructor order for this family.
            Dim ParasVec As Vector = Vector.Create(New Double() {shape, scale, location})
            ' Only shape and scale are tested, and zero passes both tests. The location at index 2
            ' may be any value, including negative.
            If ParasVec(0) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Weibull(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_Weibull(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_Weibull(DataVec)
            ' The fitted Weibull parameters come back as a one-dimensional array in the order
            ' xFIT_Weibull produces them.
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_Hyperbolic(ByVal x As Double, ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            'Return Hyperbolic density
            Dim Value As Double = Nothing
            ' The four parameters go to HyperbolicDistribution in the worksheet order: location,
            ' tailHeaviness, asymmetry, scale.
            Dim PDF As New HyperbolicDistribution(location, tailHeaviness, asymmetry, scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_Hyperbolic(ByVal x As Double, ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            'Return Hyperbolic distribution
            Dim Value As Double = Nothing
            Dim CDF As New HyperbolicDistribution(location, tailHeaviness, asymmetry, scale)
            ' The cumulative probability at x is computed by the library.
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_Hyperbolic(ByVal probability As Double, ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            'Return Hyperbolic quantile
            Dim Value As Double = Nothing
            Dim INV As New HyperbolicDistribution(location, tailHeaviness, asymmetry, scale)
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_Hyperbolic(ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return Hyperbolic random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' No parameters are checked here, unlike sLOGLIK_Hyperbolic.
            Dim RAND As New HyperbolicDistribution(location, tailHeaviness, asymmetry, scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_Hyperbolic(ByVal data As Double(), ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            ' Index 1 is tailHeaviness and index 3 is scale. Location and asymmetry, at indices 0
            ' and 2, are not tested, so a negative asymmetry is passed through.
            Dim ParasVec As Vector = Vector.Create(New Double() {location, tailHeaviness, asymmetry, scale})
            ' Zero passes because the test is strict. For example, tailHeaviness = 0 with scale =
            ' 1 reaches xLOGLIK_Hyperbolic.
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(3) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Hyperbolic(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_Hyperbolic(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' The fitted Hyperbolic parameters are returned as an array whose layout comes from
            ' xFIT_Hyperbolic.
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_Hyperbolic(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_InverseGamma(ByVal x As Double, ByVal shape As Double, ByVal scale As Double) As Object
            'Return InverseGamma density
            Dim Value As Double = Nothing
            ' InverseGammaDistribution takes (shape, scale) in the worksheet order.
            Dim PDF As New InverseGammaDistribution(shape, scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_InverseGamma(ByVal x As Double, ByVal shape As Double, ByVal scale As Double) As Object
            'Return InverseGamma distribution
            Dim Value As Double = Nothing
            Dim CDF As New InverseGammaDistribution(shape, scale)
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_InverseGamma(ByVal probability As Double, ByVal shape As Double, ByVal scale As Double) As Object
            'Return InverseGamma quantile
            Dim Value As Double = Nothing
            Dim INV As New InverseGammaDistribution(shape, scale)
            ' The probability is passed through without a check, so out-of-range values are
            ' handled by the library.
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_InverseGamma(ByVal shape As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return InverseGamma random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' No parameter checks are made before sampling.
            Dim RAND As New InverseGammaDistribution(shape, scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_InverseGamma(ByVal data As Double(), ByVal shape As Double, ByVal scale As Double) As Object
            ' Packed as {shape, scale}. Both are checked with a strict < 0 test, so zero values
            ' reach xLOGLIK_InverseGamma.
            Dim ParasVec As Vector = Vector.Create(New Double() {shape, scale})
            If ParasVec(0) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_InverseGamma(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_InverseGamma(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' The fitted InverseGamma parameters are flattened for the cell.
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_InverseGamma(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_InverseGaussian(ByVal x As Double, ByVal location As Double, ByVal scale As Double) As Object
            'Return InverseGaussian density
            Dim Value As Double = Nothing
            ' The first constructor argument receives the worksheet argument named location, and
            ' the second receives scale.
            Dim PDF As New InverseGaussianDistribution(location, scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_InverseGaussian(ByVal x As Double, ByVal location As Double, ByVal scale As Double) As Object
            'Return InverseGaussian distribution
            Dim Value As Double = Nothing
            Dim CDF As New InverseGaussianDistribution(location, scale)
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_InverseGaussian(ByVal probability As Double, ByVal location As Double, ByVal scale As Double) As Object
            'Return InverseGaussian quantile
            Dim Value As Double = Nothing
            Dim INV As New InverseGaussianDistribution(location, scale)
            ' The quantile comes straight from the library with no range check on the probability.
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_InverseGaussian(ByVal location As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return InverseGaussian random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' The same two-argument construction as the other InverseGaussian functions keeps the
            ' sampled and quantile values consistent.
            Dim RAND As New InverseGaussianDistribution(location, scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_InverseGaussian(ByVal data As Double(), ByVal location As Double, ByVal scale As Double) As Object
            ' Packed as {location, scale}. Unlike the Hyperbolic and Weibull locations, this
            ' location must also be non-negative; zero passes for both.
            Dim ParasVec As Vector = Vector.Create(New Double() {location, scale})
            If ParasVec(0) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_InverseGaussian(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_InverseGaussian(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' The result is returned as a one-dimensional array because xFIT_InverseGaussian
            ' yields a Vector.
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_InverseGaussian(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_Wald(ByVal x As Double, ByVal scale As Double) As Object
            'Return Wald density
            Dim Value As Double = Nothing
            ' This uses the one-argument InverseGaussianDistribution constructor, so only scale
            ' comes from the cell. The two-argument form is used by the InverseGaussian functions
            ' above.
            Dim PDF As New InverseGaussianDistribution(scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_Wald(ByVal x As Double, ByVal scale As Double) As Object
            'Return Wald distribution
            Dim Value As Double = Nothing
            Dim CDF As New InverseGaussianDistribution(scale)
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_Wald(ByVal probability As Double, ByVal scale As Double) As Object
            'Return Wald quantile
            Dim Value As Double = Nothing
            Dim INV As New InverseGaussianDistribution(scale)
            ' The probability is passed through unchecked, as in every INV function here.
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_Wald(ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return Wald random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' The single-argument construction matches the other Wald functions, so a given
            ' uniform maps to the same value as sINV_Wald.
            Dim RAND As New InverseGaussianDistribution(scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_Wald(ByVal data As Double(), ByVal scale As Double) As Object
            ' With only one parameter, it is passed as a plain Double rather than packed into a
            ' Vector.
            Dim ParasVec As Double = scale
            ' Unlike most LOGLIK functions here, zero is rejected: scale = 0 returns #VALUE!, and
            ' only values above 0 reach xLOGLIK_Wald.
            If ParasVec <= 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Wald(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_Wald(ByVal data As Double()) As Object
            Dim Value As Double = Nothing
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' xFIT_Wald yields a single fitted value. It is converted with CDbl and returned as a
            ' scalar rather than an array.
            Value = CDbl(SAFEExtreme.xFIT_Wald(DataVec))
            Return Value
        End Function

        Public Shared Function sPDF_Maxwell(ByVal x As Double, ByVal alpha As Double) As Object
            'Return Maxwell density
            Dim Value As Double = Nothing
            ' MaxwellDistribution is built from the single parameter alpha.
            Dim PDF As New MaxwellDistribution(alpha)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_Maxwell(ByVal x As Double, ByVal alpha As Double) As Object
            'Return Maxwell distribution
            Dim Value As Double = Nothing
            Dim CDF As New MaxwellDistribution(alpha)
            ' The cumulative probability at x comes from the library.
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_Maxwell(ByVal probability As Double, ByVal alpha As Double) As Object
            'Return Maxwell quantile
            Dim Value As Double = Nothing
            Dim INV As New MaxwellDistribution(alpha)
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_Maxwell(ByVal alpha As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return Maxwell random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' No check on alpha is made here, even though sLOGLIK_Maxwell rejects values of 0 or
            ' below.
            Dim RAND As New MaxwellDistribution(alpha)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_Maxwell(ByVal data As Double(), ByVal alpha As Double) As Object
            ' The single parameter stays a scalar. As with Wald, the <= 0 test rejects zero: alpha
            ' = 0 returns #VALUE!.
            Dim ParasVec As Double = alpha
            If ParasVec <= 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Maxwell(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_Maxwell(ByVal data As Double()) As Object
            Dim Value As Double = Nothing
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' The single fitted value is converted with CDbl and returned as a scalar, not an
            ' array.
            Value = CDbl(SAFEExtreme.xFIT_Maxwell(DataVec))
            Return Value
        End Function

        Public Shared Function sPDF_NormalInverseGaussian(ByVal x As Double, ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            'Return Normal inverse Gaussian density
            Dim Value As Double = Nothing
            ' Arguments go to NormalInverseGaussianDistribution in worksheet order: location,
            ' tailHeaviness, asymmetry, scale.
            Dim PDF As New NormalInverseGaussianDistribution(location, tailHeaviness, asymmetry, scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_NormalInverseGaussian(ByVal x As Double, ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            'Return Normal inverse Gaussian distribution
            Dim Value As Double = Nothing
            Dim CDF As New NormalInverseGaussianDistribution(location, tailHeaviness, asymmetry, scale)
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_NormalInverseGaussian(ByVal probability As Double, ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            'Return Normal inverse Gaussian quantile
            Dim Value As Double = Nothing
            Dim INV As New NormalInverseGaussianDistribution(location, tailHeaviness, asymmetry, scale)
            ' The quantile is computed by the library; the probability is not range-checked.
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_NormalInverseGaussian(ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return Normal inverse Gaussian random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' No parameter checks are made before sampling or inversion.
            Dim RAND As New NormalInverseGaussianDistribution(location, tailHeaviness, asymmetry, scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_NormalInverseGaussian(ByVal data As Double(), ByVal location As Double, ByVal tailHeaviness As Double, ByVal asymmetry As Double, ByVal scale As Double) As Object
            ' The same index layout as sLOGLIK_Hyperbolic: only tailHeaviness (index 1) and scale
            ' (index 3) are tested, zero passes, and location and asymmetry are unchecked.
            Dim ParasVec As Vector = Vector.Create(New Double() {location, tailHeaviness, asymmetry, scale})
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(3) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_NormalInverseGaussian(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_NormalInverseGaussian(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' The fitted NormalInverseGaussian parameters are returned as a one-dimensional array.
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_NormalInverseGaussian(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

        Public Shared Function sPDF_TransformedGamma(ByVal x As Double, ByVal shape1 As Double, ByVal shape2 As Double, ByVal scale As Double) As Object
            'Return transformed gamma density
            Dim Value As Double = Nothing
            ' TransformedGammaDistribution receives shape1, shape2 and scale in worksheet order.
            Dim PDF As New TransformedGammaDistribution(shape1, shape2, scale)
            Value = PDF.ProbabilityDensityFunction(x)
            Return Value
        End Function

        Public Shared Function sCDF_TransformedGamma(ByVal x As Double, ByVal shape1 As Double, ByVal shape2 As Double, ByVal scale As Double) As Object
            'Return transformed gamma distribution
            Dim Value As Double = Nothing
            Dim CDF As New TransformedGammaDistribution(shape1, shape2, scale)
            Value = CDF.LeftTailProbability(x)
            Return Value
        End Function

        Public Shared Function sINV_TransformedGamma(ByVal probability As Double, ByVal shape1 As Double, ByVal shape2 As Double, ByVal scale As Double) As Object
            'Return transformed gamma quantile
            Dim Value As Double = Nothing
            Dim INV As New TransformedGammaDistribution(shape1, shape2, scale)
            ' The probability passes to the library unchanged.
            Value = INV.InverseDistributionFunction(probability)
            Return Value
        End Function

        Public Shared Function sRAND_TransformedGamma(ByVal shape1 As Double, ByVal shape2 As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784) As Object
            'Return transformed gamma random number
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim Value As Double = Nothing
            ' No parameter checks are made before sampling.
            Dim RAND As New TransformedGammaDistribution(shape1, shape2, scale)
            If sIsMissing(UniformRandom) Then
                Value = RAND.Sample()
            Else
                Value = RAND.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return Value
        End Function

        Public Shared Function sLOGLIK_TransformedGamma(ByVal data As Double(), ByVal shape1 As Double, ByVal shape2 As Double, ByVal scale As Double) As Object
            ' All three parameters are packed in argument order and each must be non-negative. For
            ' example, {1, 2, 0} passes, while {1, -2, 3} fails at the second test and returns
            ' #VALUE!.
            Dim ParasVec As Vector = Vector.Create(New Double() {shape1, shape2, scale})
            If ParasVec(0) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(1) < 0 Then Return ADXExcelError.xlErrorValue
            If ParasVec(2) < 0 Then Return ADXExcelError.xlErrorValue
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_TransformedGamma(DataVec, ParasVec)
        End Function

        Public Shared Function sFIT_TransformedGamma(ByVal data As Double()) As Object
            Dim DataVec As Vector = SAFEExtreme.xToVector(data)
            ' This follows the same pipeline as the other multi-parameter FIT functions: the data
            ' becomes a Vector, is fitted, and the fitted parameters are flattened into a
            ' one-dimensional array.
            Dim Results_Vec As Vector = SAFEExtreme.xFIT_TransformedGamma(DataVec)
            Return SAFEExtreme.xFromVectorTo1d(Results_Vec)
        End Function

    End Class

End Class
