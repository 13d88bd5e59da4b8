' Fits an inverse Gaussian generalized linear model with a reciprocal squared link to worksheet
' columns and returns one stacked text-and-number table, picks a frequency label for timestamp
' columns, and builds a regressor matrix from a formula string. The model function stores the
' fitted model in SAFEEconometricsGlobals.globalGeneralizedLinearModel, and the predicted-values
' function reads it from there, so the fit must run first. The model function also clears and
' refills globalModelComparisonVector on every call. In the transform path, a formula is split
' into tokens; each token picks a column, a constant or a trend, then goes through chained
' bracketed steps, giving one output column per token.
Imports Extreme.Statistics

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


#Region "Econometrics"

        '    Application|XLLContainer: 'Econometrics - Generalized Linear Regression - Inverse Gaussian-Reciprocal Squared'    '<procedure ID="hk075d5b895bdf433ead5bf0da88cf743d">
        Public Shared Function sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model(TimeSeries As Object(,), VariablesNames As Object()) As Object
            ' Column 0 of TimeSeries is the dependent variable and every further column is a
            ' regressor. VariablesNames supplies the display labels: element 0 labels the
            ' dependent variable and element k labels column k. The result is three blocks stacked
            ' by rows, all five columns wide.
            Dim ReturnMatrix As Object(,) = Nothing

            ' Column count, not row count; it also equals the number of estimated parameters, that
            ' is the regressors plus the intercept.
            Dim NumberOfColumnsTimeSeries As Integer = UBound(TimeSeries, 2) + 1
            Dim Output1 As Object(,)
            Dim Output2 As Object(,)
            Dim Output3 As Object(,)

            ' Rows are one header, one intercept row, one row per regressor (cols - 1) and one
            ' closing separator, giving cols + 2 rows in total.
            Output1 = New Object(NumberOfColumnsTimeSeries + 1, 5 - 1) {}

            Dim DependentVariableName As String
            Dim DependentVariableVector As Double() = New Double(UBound(TimeSeries, 1)) {}
            Dim VariableCollection As New VariableCollection
            ' Registers each column under the internal name "X" plus its column index, so the
            ' first column becomes "X0". The model and the coefficient lookups below address
            ' variables only by these names, never by the user labels.
            For i = 0 To NumberOfColumnsTimeSeries - 1
                For j = 0 To UBound(TimeSeries, 1)
                    DependentVariableVector(j) = TimeSeries(j, i)
                Next
                DependentVariableName = "X" & i
                VariableCollection.Add(New NumericalVariable(DependentVariableName, DependentVariableVector))
            Next

            ' Regressors are X1 to X(cols-1); X0 is excluded because it is the dependent variable.
            Dim IndependentVariablesNamesVector As String() = New String(NumberOfColumnsTimeSeries - 2) {}
            For i = 1 To NumberOfColumnsTimeSeries - 1
                IndependentVariablesNamesVector(CInt(i) - 1) = "X" & i
            Next

            Dim Model As New GeneralizedLinearModel(VariableCollection, "X0", IndependentVariablesNamesVector)

            '    Application|XLLContainer: 'Model type: Inverse Gaussian / ReciprocalSquared'    '<comment ID="c6to8">
            Model.ModelFamily = ModelFamily.InverseGaussian
            ' Family and link must both be set before Compute, which fits by maximum likelihood,
            ' as the "Method:" cell states.
            Model.LinkFunction = LinkFunction.ReciprocalSquared

            '    Application|XLLContainer: 'Constant'    '<comment ID="c14">
            Model.NoIntercept = False

            Model.Compute()

            ' Kept globally so that
            ' sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted can read
            ' this fit; each call replaces the previous model.
            SAFEEconometricsGlobals.globalGeneralizedLinearModel = Model

            '    Application|XLLContainer: '1. Regression Output table'    '<comment ID="c28">

            Output1(0, 0) = "Variable"
            Output1(0, 1) = "Coefficient"
            Output1(0, 2) = "Std. Error"
            Output1(0, 3) = "z-Statistic"
            Output1(0, 4) = "P-Value"

            '    Application|XLLContainer: 'Calculate highest p-value, to be used in the stars significance levels    '<comment ID="c34to35">
            Dim PValueMaximumValue As Double = 0

            Output1(1, 0) = "C"
            ' Parameters(0) is taken to be the intercept because NoIntercept is False; its library
            ' name is looked up rather than hard-coded.
            DependentVariableName = Model.Parameters(0).Name
            Output1(1, 1) = Model.Parameters(DependentVariableName).Value
            Output1(1, 2) = Model.Parameters(DependentVariableName).StandardError
            Output1(1, 3) = Model.Parameters(DependentVariableName).Statistic
            Output1(1, 4) = Model.Parameters(DependentVariableName).PValue

            ' Late-bound Object comparison; the running maximum starts at 0 and covers the
            ' intercept as well as every regressor, so it is the largest p-value in the table.
            If Output1(1, 4) > PValueMaximumValue Then
                PValueMaximumValue = Output1(1, 4)
            End If

            ' Table row i holds regressor X(i-1). For example, with 3 columns, rows 2 and 3 hold
            ' X1 and X2, labelled VariablesNames(1) and VariablesNames(2).
            For i = 2 To NumberOfColumnsTimeSeries
                Output1(i, 0) = VariablesNames(i - 1)
                DependentVariableName = "X" & i - 1
                Output1(i, 1) = Model.Parameters(DependentVariableName).Value
                Output1(i, 2) = Model.Parameters(DependentVariableName).StandardError
                Output1(i, 3) = Model.Parameters(DependentVariableName).Statistic
                Output1(i, 4) = Model.Parameters(DependentVariableName).PValue

                If Output1(i, 4) > PValueMaximumValue Then
                    PValueMaximumValue = Output1(i, 4)
                End If
            Next

            '    Application|XLLContainer: '2. Regression Output table 5 x 5'    '<comment ID="c49">
            Output2 = New Object(4, 5 - 1) {}

            Output2(0, 0) = "Model:"
            Output2(1, 0) = "Dependent Variable:"
            Output2(2, 0) = "Method:"
            Output2(3, 0) = "Sample:"

            Output2(0, 1) = "Inverse gaussian-reciprocal regression"
            Output2(1, 1) = VariablesNames(0)
            Output2(2, 1) = "Maximum likelihood"
            ' Sample size is the row count of TimeSeries; UBound gives the last index, so 1 is
            ' added.
            Output2(3, 1) = UBound(TimeSeries, 1) + 1

            '    Application|XLLContainer: 'Cells to be left in blank    '<comment ID="c68">
            For j = 0 To 3
                For i = 2 To 4
                    Output2(j, i) = ""
                Next
            Next

            '    Application|XLLContainer: 'Table bottom line, row 1    '<comment ID="c78">
            Output1(NumberOfColumnsTimeSeries + 1, 0) = "====================="
            ' Width of the separator under the coefficient column follows the model description
            ' text, with 21 as the minimum, so the rule stays at least as wide as that text.
            Output1(NumberOfColumnsTimeSeries + 1, 1) = StrDup(Math.Max(CStr(Output2(0, 1)).Length, 21), "=")
            Output1(NumberOfColumnsTimeSeries + 1, 2) = "==========="
            Output1(NumberOfColumnsTimeSeries + 1, 3) = "====================="
            Output1(NumberOfColumnsTimeSeries + 1, 4) = "==========="

            '    Application|XLLContainer: 'Table bottom line, row 2    '<comment ID="c88">

            Output2(4, 0) = "====================="
            Output2(4, 1) = StrDup(Math.Max(CStr(Output2(0, 1)).Length, 21), "=")
            Output2(4, 2) = "==========="
            Output2(4, 3) = "====================="
            Output2(4, 4) = "==========="

            '    Application|XLLContainer: '3. Regression Output table 4 x 5'    '<comment ID="c97">

            Output3 = New Object(3, 5 - 1) {}

            Output3(0, 0) = "S.D. dependent var"
            Output3(1, 0) = "Akaike inf. criterion"
            Output3(2, 0) = "Corrected-AIC"
            Output3(3, 0) = "Bayesian inf. criterion"

            Output3(0, 1) = Model.DependentVariable.StandardDeviation
            Output3(1, 1) = Model.GetAkaikeInformationCriterion()
            ' Passes cols as the parameter count (regressors plus intercept) and the row count as
            ' the sample size.
            Output3(2, 1) = sCorrectedAkaikeInformationCriterion(Model.GetLogLikelihood(), NumberOfColumnsTimeSeries, UBound(TimeSeries, 1) + 1)
            Output3(3, 1) = Model.GetBayesianInformationCriterion()

            Output3(0, 3) = "Mean dependent var"
            Output3(1, 3) = "S.E. of regression"
            Output3(2, 3) = "Sum Squared Resid"
            Output3(3, 3) = "Log Likelihood"

            Output3(0, 4) = Model.DependentVariable.Mean
            Dim Residuals = SAFEExtreme.xFromVector(Model.Residuals)
            ' Takes the single (0,0) cell of the standard deviation that sMxStandardDeviation
            ' computes over the residual column.
            Output3(1, 4) = sMxStandardDeviation(Residuals, sMissing)(0, 0)
            Dim ResidualsSquared = New Object(UBound(Residuals, 1), 0) {}
            Dim SumSquaredResiduals As Double = 0
            ' Sums the squared residuals one by one; the ResidualsSquared column is filled along
            ' the way.
            For i = 0 To UBound(Residuals, 1)
                ResidualsSquared(i, 0) = Residuals(i, 0) ^ 2
                SumSquaredResiduals += ResidualsSquared(i, 0)
            Next
            Output3(2, 4) = SumSquaredResiduals
            Output3(3, 4) = Model.GetLogLikelihood()

            '    Application|XLLContainer: 'Cells to be left in blank    '<comment ID="c118">
            For i = 0 To 3
                Output3(i, 2) = ""
            Next

            '    Application|XLLContainer: 'STORE MODEL SELECTION STATISTICS    '<comment ID="c152">
            Dim i4 As Int32

            ' Every slot is reset first, so slots not written below (0, 1, 5 and 6) are Nothing
            ' and no value from an earlier model stays behind. The vector must have an upper bound
            ' of at least 9.
            For i4 = 0 To UBound(SAFEEconometricsGlobals.globalModelComparisonVector, 1)
                SAFEEconometricsGlobals.globalModelComparisonVector(i4) = Nothing
            Next

            SAFEEconometricsGlobals.globalModelComparisonVector(1 + 1) = Output3(1, 1) 'akaike criterion
            SAFEEconometricsGlobals.globalModelComparisonVector(2 + 1) = Output3(2, 1) 'coorected akaike information criterion
            SAFEEconometricsGlobals.globalModelComparisonVector(3 + 1) = Output3(3, 1) 'Bayesian information criterion

            ' Slot 7 gets the largest p-value, slot 8 the parameter count, and slot 9 the residual
            ' standard deviation.
            SAFEEconometricsGlobals.globalModelComparisonVector(6 + 1) = PValueMaximumValue
            SAFEEconometricsGlobals.globalModelComparisonVector(7 + 1) = NumberOfColumnsTimeSeries
            SAFEEconometricsGlobals.globalModelComparisonVector(8 + 1) = Output3(1, 4) 'S.E. of regression

            ' Stacks the summary (5 rows), then the coefficient table (cols + 2 rows), then the
            ' statistics (4 rows). For example, 3 columns give 5 + 5 + 4 = 14 rows of 5 cells.
            ReturnMatrix = sMxBindRows(Output2, Output1, sMissing)
            ReturnMatrix = sMxBindRows(ReturnMatrix, Output3, sMissing)

            Return ReturnMatrix
        End Function
        '    Application|XLLContainer: 'Econometrics - Generalized Linear Regression - Inverse Gaussian-Reciprocal Squared'    '</procedure>


        '    Application|XLLContainer: 'Econometrics - Generalized Linear Regression - Inverse Gaussian-Reciprocal Squared - Predicted Values'    '<procedure ID="hk143396e4047f42299016677ff42c424e">
        Public Shared Function sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted(TimeSeries As Object(,), Optional ByVal RegressorsOutOfSample As Object = sMissing) As Object

            ' Builds the generic labels Y, X1, X2 and so on, which the model function needs for
            ' its table.
            Dim NumberOfColumnsTimeSeries As Integer = UBound(TimeSeries, 1)
            Dim VariablesNames(NumberOfColumnsTimeSeries) As String
            VariablesNames(0) = "Y"

            For i = 1 To NumberOfColumnsTimeSeries
                VariablesNames(i) = "X" & i
            Next

            ' Called only to refit and store the model in the global; the returned table is
            ' discarded.
            sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model(TimeSeries, VariablesNames)


            Dim PredictedValues As Object(,) = Nothing

            ' The shared helper returns in-sample fitted values, plus out-of-sample predictions
            ' when regressors are supplied; Nothing stands for no out-of-sample rows.
            If sIsMissing(RegressorsOutOfSample) = False Then
                '    Application|XLLContainer: 'IMPORTANT: "globalGeneralizedLinearModel" is "re-computed" in "sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model".'    '<comment ID="c102">
                PredictedValues = SAFEExtreme.xGetGeneralizedLinearRegression_InverseGaussianReciprocalSquaredPredictedINandOUT(SAFEEconometricsGlobals.globalGeneralizedLinearModel, RegressorsOutOfSample)
            Else
                PredictedValues = SAFEExtreme.xGetGeneralizedLinearRegression_InverseGaussianReciprocalSquaredPredictedINandOUT(SAFEEconometricsGlobals.globalGeneralizedLinearModel, Nothing)
            End If

            Return PredictedValues
        End Function
        '    Application|XLLContainer: 'Econometrics - Generalized Linear Regression - Inverse Gaussian-Reciprocal Squared - Predicted Values'    '</procedure>

#End Region

#Region " TIMESTAMP => TIMESERIES "

        ''' <summary>
        ''' Each timestamp column is mapped to the candidate frequency whose periodicity is nearest
        ''' the column's mean gap between consecutive rows. At least two rows are needed to form a
        ''' gap.
        ''' </summary>
        Public Shared Function sTimeSeriesFrequency(TimeStamp As Object(,)) As Object

            '    Application|XLLContainer: 'LOCATE "TIMESTAMP" ADJACENT OBSERVATIONS DIFFERENCE '    '<comment ID="c30to31">

            Dim NumberOfly As Integer = UBound(TimeStamp, 1)
            Dim NumberOfColumnsydeTimeStamp As Integer = UBound(TimeStamp, 2)
            ' Holds one row fewer than the input: row i - 1 stores the difference between rows i
            ' and i - 1.
            Dim TimeStamplag = New Object(NumberOfly - 1, NumberOfColumnsydeTimeStamp) {}

            For i = 1 To NumberOfly
                For j = 0 To NumberOfColumnsydeTimeStamp
                    TimeStamplag(i - 1, j) = TimeStamp(i, j) - TimeStamp(i - 1, j)
                Next
            Next

            ' Row 0 of the mean holds each column's average spacing.
            Dim MeanTimeStamp As Object(,) = sMxMean(TimeStamplag, sMissing)

            '    Application|XLLContainer: 'Minimizing the Frequency'    '<comment ID="c43to44">
            Dim globalTimeSeriesFrequencyVetorPeriodicidadeFINAL As Object = SAFEEconometricsGlobals.globalTimeSeriesFrequencyVetorPeriodicidade
            Dim globalTimeSeriesFrequencyVetorFrequencyFINAL As Object = SAFEEconometricsGlobals.globalTimeSeriesFrequencyVetorFrequency

            ' The periodicity and frequency globals are paired by index, so they must have the
            ' same length.
            Dim NumberOfColumnsProcurado As Integer = UBound(globalTimeSeriesFrequencyVetorPeriodicidadeFINAL, 1)

            Dim ReturnMatrixPediodicidade = New Object(NumberOfColumnsydeTimeStamp, NumberOfColumnsProcurado) {}

            For j = 0 To NumberOfColumnsydeTimeStamp
                For i = 0 To NumberOfColumnsProcurado
                    ' Distance from a column's mean gap to each candidate. For instance, with
                    ' candidate periodicities 1, 7 and 30 and a mean gap of 29.5, the distances
                    ' are 28.5, 22.5 and 0.5.
                    ReturnMatrixPediodicidade(j, i) = Math.Abs(MeanTimeStamp(0, j) - globalTimeSeriesFrequencyVetorPeriodicidadeFINAL(i))
                Next
            Next

            '    Application|XLLContainer: 'Encontrando o Mínimo - Forma aproximada'    '<comment ID="c47">

            Dim ReturnMatrixMinimum As Double(,) = sMxMinimum(ReturnMatrixPediodicidade, False)
            Dim ReturnMatrix = New Object(NumberOfColumnsydeTimeStamp, 0) {}

            For i = 0 To NumberOfColumnsydeTimeStamp
                For j = 0 To NumberOfColumnsProcurado
                    ' Exact equality with the row minimum selects the nearest candidate. If two
                    ' candidates are equally close, the later one wins because the loop keeps
                    ' overwriting.
                    If ReturnMatrixPediodicidade(i, j) = ReturnMatrixMinimum(i, 0) Then
                        ReturnMatrix(i, 0) = globalTimeSeriesFrequencyVetorFrequencyFINAL(j)
                    End If
                Next
            Next

            ' Transposed so the result is one row with one frequency per timestamp column.
            Return Transpose(ReturnMatrix)

        End Function

#End Region

#Region " TIMESERIES TRANSFORM "

        ''' <summary>
        ''' Each "+" or "=" separated term of the formula becomes one output column, in order. The
        ''' string must not be empty after whitespace is removed, because its first character is
        ''' read.
        ''' </summary>
        Public Shared Function sTimeSeriesTransform(ByVal TimeSeries As Object(,), ByVal TransformationString As String) As Object

            ' Removing whitespace lets formulas such as "Y = X1 + C" and "Y=X1+C" parse the same
            ' way.
            TransformationString = TransformationString.Replace(" ", "") 'remove spaces, tabs and newlines
            TransformationString = TransformationString.Replace(Environment.NewLine, "")
            TransformationString = TransformationString.Replace(vbTab, "")

            ' A formula that starts with "=" gets an implicit "Y" before it, so the dependent
            ' series is still its first term.
            If TransformationString.Substring(0, 1) = "=" Then TransformationString = "Y" & TransformationString

            Dim TransformationStringSplit As String() = sStringSplit(TransformationString, "=", "+")
            Dim NumberOfColumnsTransformationStringSplit As Integer = UBound(TransformationStringSplit, 1)

            Dim TimeSeriesTransform As Object(,) = Nothing

            Dim NumberOflyTimeSeries As Integer = UBound(TimeSeries, 1)
            ' Rows match the input series and there is one column per term; every term must give a
            ' series at least that long.
            Dim AuxiliarTimeSeriesTransform As Object(,) = New Object(NumberOflyTimeSeries, NumberOfColumnsTransformationStringSplit) {}

            Dim ColumnString As String = Nothing
            Dim AuxiliarTimeSeries As Object(,) = Nothing
            Dim TransformationStringNormal As String = Nothing
            Dim TransformationStringEnd As Boolean = False

            For j = 0 To NumberOfColumnsTransformationStringSplit

                TransformationStringEnd = False

                'I. "GetColumnString"
                If UCase(TransformationStringSplit(j)) = "C" Then
                    ' "C" (either case) gives an intercept column of ones.
                    AuxiliarTimeSeries = sMxOnes(NumberOflyTimeSeries + 1, 1)
                    TransformationStringEnd = True
                End If

                ' Terms starting with "TIME" give the trend 1, 2, ..., n. Passing that trend as
                ' the series lets any bracketed steps after "TIME" apply to it like any other
                ' column.
                If TransformationStringSplit(j).Length >= 4 AndAlso UCase(TransformationStringSplit(j).Substring(0, 4)) = "TIME" Then
                    Dim TimeStampVector = New Object(NumberOflyTimeSeries, 0) {}
                    For i = 0 To NumberOflyTimeSeries
                        TimeStampVector(i, 0) = i + 1
                    Next
                    '    Application|XLLContainer: 'TRICK'    '<comment ID="c271to272">
                    TimeSeriesTransform = TimeStampVector
                    TransformationStringNormal = sGetTransformationString(TransformationStringSplit(j))
                    AuxiliarTimeSeries = sTimeSeriesTransform_Auxiliary1(TimeSeriesTransform, TransformationStringNormal)
                    TransformationStringEnd = True
                End If

                'IIa. "GetColumnString" - "sSelectTimeSeriesColumn(TimeSeries, ColumnString)
                If TransformationStringEnd = False Then
                    ' A term with no brackets that does not start with X or Y has an empty column
                    ' string and the whole term as its transformation, so the operation applies to
                    ' the first column.
                    ColumnString = sGetColumnString(TransformationStringSplit(j))
                    TransformationStringNormal = sGetTransformationString(TransformationStringSplit(j))
                    TimeSeriesTransform = sSelectTimeSeriesColumn(TimeSeries, ColumnString)

                    'IIb. "sTimeSeriesTransform_Auxiliary1(TimeSeriesTransform, TransformationStringNormal)
                    AuxiliarTimeSeries = sTimeSeriesTransform_Auxiliary1(TimeSeriesTransform, TransformationStringNormal)
                End If

                'IIc. building full matrix.
                For i = 0 To NumberOflyTimeSeries
                    ' Only the first column of each term's result is copied.
                    AuxiliarTimeSeriesTransform(i, j) = AuxiliarTimeSeries(i, 0)
                Next

            Next

            Return AuxiliarTimeSeriesTransform
        End Function

        ''' <summary>
        ''' Returns the column part of a term, for example "X2" from "X2[a;b]". An empty string is
        ''' returned when the term starts with "[" or names no X or Y column.
        ''' </summary>
        Private Shared Function sGetColumnString(ByVal TransformationString As String) As Object

            If TransformationString.Length = 0 Then
                TransformationString = ""
                Return TransformationString
            End If

            Dim ColumnString As String
            Dim PositionCharacter As Integer

            If TransformationString.Contains("[") Then
                PositionCharacter = TransformationString.IndexOf("[")
                If PositionCharacter > 0 Then
                    ColumnString = TransformationString.Substring(0, PositionCharacter)
                Else
                    Return ""
                End If
            Else
                ' A term with no brackets that starts with X or Y is taken as a whole column
                ' reference.
                If (UCase(TransformationString.Substring(0, 1)) = "X" Or UCase(TransformationString.Substring(0, 1)) = "Y") Then
                    Return TransformationString
                Else
                    Return ""
                End If
            End If
            Return ColumnString
        End Function

        ''' <summary>
        ''' Returns the text after the first "[" with every "]" removed, for example "a;b" from
        ''' "X2[a;b]". Bare column and TIME terms give an empty string, meaning no transformation.
        ''' </summary>
        Private Shared Function sGetTransformationString(ByVal TransformationString As String) As Object
            If TransformationString.Length = 0 Then
                TransformationString = ""
                Return TransformationString
            End If

            Dim PositionCharacter As Integer

            If TransformationString.Contains("[") Then
                PositionCharacter = TransformationString.IndexOf("[")
                TransformationString = TransformationString.Substring(PositionCharacter + 1)
                TransformationString = TransformationString.Replace("]", "")
                Return TransformationString
            Else
                If (UCase(TransformationString.Substring(0, 1)) = "X" Or UCase(TransformationString.Substring(0, 1)) = "Y") Then
                    Return ""
                Else
                    If (TransformationString.Length >= 4 AndAlso UCase(TransformationString.Substring(0, 4)) = "TIME") Then
                        Return ""
                    Else
                        ' Any other bare term is treated as the transformation itself.
                        Return TransformationString
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Maps "Y" or an empty string to column 1 and "Xk" to column k + 1, matching the model
        ''' convention where Y is X0. Any other first letter returns Nothing.
        ''' </summary>
        Private Shared Function sSelectTimeSeriesColumn(ByVal TimeSeries As Object(,), ByVal ColumnString As String) As Object
            Dim AuxiliarTimeSeries As Object(,) = Nothing
            Dim PositionColumn As Integer
            Dim CharacterFirst As String
            Dim ColumnStringNew As String

            If ColumnString.Length = 0 Then
                AuxiliarTimeSeries = sMxGetCol(TimeSeries, 1)
                Return AuxiliarTimeSeries
            Else
                CharacterFirst = UCase(ColumnString.Substring(0, 1))
                If CharacterFirst = UCase("Y") Then
                    AuxiliarTimeSeries = sMxGetCol(TimeSeries, 1)
                ElseIf CharacterFirst = UCase("X") Then
                    ColumnStringNew = ColumnString.Replace("X", "")
                    ColumnStringNew = ColumnStringNew.Replace("x", "")

                    ' The text left after the X is removed must be an integer; CInt throws
                    ' otherwise.
                    PositionColumn = CInt(ColumnStringNew) + 1

                    AuxiliarTimeSeries = sMxGetCol(TimeSeries, PositionColumn)
                End If
            End If
            Return AuxiliarTimeSeries
        End Function

        ''' <summary>
        ''' Applies the steps in a transformation string from left to right, each step working on
        ''' the result of the one before it. An empty string returns the series unchanged.
        ''' </summary>
        Private Shared Function sTimeSeriesTransform_Auxiliary1(ByVal TimeSeries As Object(,), ByVal TransformationString As String) As Object

            If TransformationString = "" Then
                Return TimeSeries
            End If

            ' "[", ";" and "]" all act as separators, so "a;b" and "a[b]" both give the steps a
            ' and b.
            Dim TransformationStringSplit As String() = sStringSplit(TransformationString, "[", ";", "]")
            Dim UTransformationStringSplit As Integer = UBound(TransformationStringSplit, 1)

            Dim AuxiliarTimeSeries As Object(,) = TimeSeries
            Dim UAuxiliarTimeSeries As Integer = 0

            For j = 0 To UTransformationStringSplit
                If Not (UCase(TransformationStringSplit(j)) = UCase("Error")) Then
                    ' Each step replaces the working series.
                    AuxiliarTimeSeries = sTimeSeriesTransform_Auxiliary2(AuxiliarTimeSeries, TransformationStringSplit(j))
                Else
                    ' An "Error" step replaces the working series with the original minus the
                    ' current result, row by row. As a first step, both operands are the same
                    ' array, so every row becomes 0 or missing.
                    UAuxiliarTimeSeries = UBound(AuxiliarTimeSeries, 1)

                    For i = 0 To UAuxiliarTimeSeries
                        ' If either operand is the Excel missing value, the result is marked
                        ' missing instead of being subtracted.
                        If sIsExcelDefaultMissingValue(TimeSeries(i, 0)) Or sIsExcelDefaultMissingValue(AuxiliarTimeSeries(i, 0)) Then
                            AuxiliarTimeSeries(i, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
                        Else
                            AuxiliarTimeSeries(i, 0) = TimeSeries(i, 0) - AuxiliarTimeSeries(i, 0)
                        End If
                    Next
                End If
            Next

            Return AuxiliarTimeSeries
        End Function



#End Region

    End Class

End Class
