' Fits forward and backward stepwise least-squares regressions without an intercept to worksheet
' data, where column 0 of the input holds the dependent variable and the later columns hold the
' candidate regressors. Each _Model function fits the model and stores it in
' globalMultipleLinearRegressionModel. It also fills globalModelComparisonVector with fit
' statistics and returns a table stacked from a settings block, a coefficient block and a
' statistics block. Each _Predicted function calls its _Model function with generated names, reads
' the retained regressor names back out of the returned table to build a formula, and passes the
' shared global model to xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT, with
' transformed out-of-sample regressors when they are given. The _Predicted functions depend on
' that global being set by the _Model call just before, and every call overwrites both shared
' globals.
Imports System.Math
Imports Extreme.Core
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Statistics.Tests
Imports Microsoft.Office.Core
Imports AddinExpress.XL
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer
#Region "Stepwise Regression"

        ''' <summary>
        ''' Fits a forward stepwise regression of column 0 on columns 1..N and returns a table of sk
        ''' + 17 rows by 5 columns, where sk is the number of retained regressors. VariablesNames
        ''' supplies display names by column index, so it needs at least one entry per TimeSeries
        ''' column; entry 0 labels the dependent variable.
        ''' </summary>
        Public Shared Function sForwardStepwiseRegression_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object(), ByVal PValueEntry As Double, ByVal PValueLeave As Double)

            Dim RangeArray As Object(,) = Nothing

            ' Both values are upper indices, and the loops below start at 0, so the sample has
            ' MaxAcc + 1 rows and there are NumberOfVariables regressor columns after column 0; a
            ' 50 x 4 range gives MaxAcc 49 and NumberOfVariables 3.
            Dim MaxAcc As Integer = UBound(TimeSeries, 1)
            Dim NumberOfVariables As Integer = UBound(TimeSeries, 2)

            Dim xNumericalVariable(MaxAcc) As Double
            Dim VariablesCollection As New VariableCollection
            Dim DependentVariable As String

            ' Each column i becomes a variable named "X" & i, so the dependent is "X0" and every
            ' regressor name carries its column number, which the coefficient loop later parses
            ' back.
            For i As Integer = 0 To NumberOfVariables
                For j As Integer = 0 To MaxAcc
                    xNumericalVariable(j) = TimeSeries(j, i)
                Next
                DependentVariable = "X" & i
                VariablesCollection.Add(New NumericalVariable(DependentVariable, xNumericalVariable))
            Next

            ' Candidate regressor names X1..XN; with NumberOfVariables = 3 this is {"X1", "X2",
            ' "X3"}.
            Dim sx(NumberOfVariables - 1) As String
            For i As Integer = 1 To NumberOfVariables
                sx(i - 1) = "X" & i
            Next

            Dim WorkingModel As New LinearRegressionModel(VariablesCollection, "X0", sx)

            ' The entry and removal p-value thresholds come straight from the caller; only the
            ' method differs from the backward function.
            Dim so As New StepwiseOptions
            so.Method = StepwiseRegressionMethod.Forward
            so.ToEnterPValueThreshold = PValueEntry
            so.ToRemovePValueThreshold = PValueLeave

            WorkingModel.StepwiseOptions = so
            ' No constant term is fitted, and the parsing below expects each reported parameter
            ' name to be "X" followed by a column number.
            WorkingModel.NoIntercept = True

            ' The fitted model is then kept in the shared global, which the _Predicted functions
            ' read right after calling this function; any later call replaces it.
            WorkingModel.Compute()

            ' Memorizzo il modello in una variabile Globale
            globalMultipleLinearRegressionModel = WorkingModel

            ' BestParameters gets a header row, sk coefficient rows and one separator row, so sk +
            ' 2 rows by 5 columns.
            Dim sk As Integer = WorkingModel.BestFitParameters.Length
            Dim parameterNames(sk - 1) As String
            Dim BestParameters(sk + 1, 4)

            BestParameters(0, 0) = "Variable"
            BestParameters(0, 1) = "Coefficient"
            BestParameters(0, 2) = "Std. Error"
            BestParameters(0, 3) = "t-Statistic"
            BestParameters(0, 4) = "P-Value"

            Dim maxPValue As Double = 0
            Dim kk As Integer = 0
            ' Row kk takes parameter kk - 1. Its name without the leading "X" gives the TimeSeries
            ' column, which indexes VariablesNames; "X3" gives index 3 and the label
            ' VariablesNames(3). maxPValue keeps the largest p-value among the listed rows and
            ' stays 0 when sk is 0.
            For i As Integer = 1 To sk
                kk = kk + 1
                Dim parameterName As String = WorkingModel.Parameters(kk - 1).Name
                Dim index As Integer = CInt(parameterName.Substring(1, parameterName.Length - 1))
                BestParameters(kk, 0) = VariablesNames(index)
                BestParameters(kk, 1) = WorkingModel.Parameters(parameterName).Value
                BestParameters(kk, 2) = WorkingModel.Parameters(parameterName).StandardError
                BestParameters(kk, 3) = WorkingModel.Parameters(parameterName).Statistic
                BestParameters(kk, 4) = WorkingModel.Parameters(parameterName).PValue
                If BestParameters(kk, 4) > maxPValue Then maxPValue = BestParameters(kk, 4)
            Next

            'Candidate Variables Stringa
            Dim CandidatesVariables As String = ""
            ' Joins VariablesNames(1) through the last entry with ", ", skipping the dependent
            ' name at index 0; for {Y, A, B, C} the loop adds "A, " and "B, ", and the next line
            ' appends "C". With a single regressor name the loop does not run.
            For i As Integer = 0 To UBound(VariablesNames, 1) - 2
                CandidatesVariables = CandidatesVariables & VariablesNames(i + 1) & ", "
            Next

            CandidatesVariables = CandidatesVariables & VariablesNames(UBound(VariablesNames, 1))

            ' Settings block: rows 0 to 6 hold label/value pairs and row 7 is a separator, giving
            ' 8 rows by 5 columns, the same width as the other blocks so they can be bound by
            ' rows.
            Dim OutputArray(7, 4)

            OutputArray(0, 0) = "Model:"
            OutputArray(1, 0) = "Dependent Variable:"
            OutputArray(2, 0) = "Method:"
            OutputArray(3, 0) = "Sample:"
            OutputArray(4, 0) = "P-Value Entry"
            OutputArray(5, 0) = "P-Value Leave"
            OutputArray(6, 0) = "Candidates Variables"

            OutputArray(0, 1) = "Forward Stepwise Linear Regression"
            OutputArray(1, 1) = VariablesNames(0)
            OutputArray(2, 1) = "Least Squares"
            ' The sample size is the row count, MaxAcc + 1.
            OutputArray(3, 1) = MaxAcc + 1
            OutputArray(4, 1) = PValueEntry
            OutputArray(5, 1) = PValueLeave
            OutputArray(6, 1) = CandidatesVariables

            BestParameters(sk + 1, 0) = "====================="
            ' The separator in column 1 is as wide as the model title and at least 21 characters;
            ' for "Forward Stepwise Linear Regression" that is 34.
            BestParameters(sk + 1, 1) = StrDup(Max(CStr(OutputArray(0, 1)).Length, 21), "=")
            BestParameters(sk + 1, 2) = "==========="
            BestParameters(sk + 1, 3) = "====================="
            BestParameters(sk + 1, 4) = "==========="

            ' Columns 2 to 4 of the label rows are set to empty strings, so these cells show blank
            ' instead of holding Nothing.
            For i As Integer = 0 To 6
                For j As Integer = 2 To 4
                    OutputArray(i, j) = ""
                Next
            Next

            OutputArray(7, 0) = "====================="
            OutputArray(7, 1) = StrDup(Max(CStr(OutputArray(0, 1)).Length, 21), "=")
            OutputArray(7, 2) = "==========="
            OutputArray(7, 3) = "====================="
            OutputArray(7, 4) = "==========="

            ' Statistics block of 7 rows: columns 0 and 1 hold fit statistics, column 2 is a blank
            ' gap, and columns 3 and 4 hold dependent-variable moments and information criteria.
            Dim OutputArray2(6, 4)

            OutputArray2(0, 0) = "R-Squared"
            OutputArray2(1, 0) = "Adjusted R-Squared"
            OutputArray2(2, 0) = "S.E. of regression"
            OutputArray2(3, 0) = "Sum Squared Resid"
            OutputArray2(4, 0) = "Log Likelihood"
            OutputArray2(5, 0) = "F-Statistic"
            OutputArray2(6, 0) = "Prob (F-Statistic)"

            OutputArray2(0, 1) = WorkingModel.RSquared
            OutputArray2(1, 1) = WorkingModel.AdjustedRSquared
            OutputArray2(2, 1) = WorkingModel.StandardError
            OutputArray2(3, 1) = WorkingModel.ResidualSumOfSquares
            OutputArray2(4, 1) = WorkingModel.GetLogLikelihood()
            OutputArray2(5, 1) = WorkingModel.FStatistic
            ' The right-tail probability uses sk and MaxAcc + 1 - sk degrees of freedom. With 50 rows
            ' and 3 regressors that is 3 and 47.
            OutputArray2(6, 1) = 1 - sCDF_F(WorkingModel.FStatistic, sk, MaxAcc + 1 - sk)

            OutputArray2(0, 3) = "Mean dependent var"
            OutputArray2(1, 3) = "S.D. dependent var"
            OutputArray2(2, 3) = "Akaike inf. criterion"
            OutputArray2(3, 3) = "Corrected-AIC"
            OutputArray2(4, 3) = "Bayesian inf. criterion"
            OutputArray2(5, 3) = "Hannan-Quinn criterion"
            OutputArray2(6, 3) = "Durbin-Watson stat"

            OutputArray2(0, 4) = WorkingModel.DependentVariable.Mean
            OutputArray2(1, 4) = WorkingModel.DependentVariable.StandardDeviation
            OutputArray2(2, 4) = WorkingModel.GetAkaikeInformationCriterion()
            ' Corrected AIC and Hannan-Quinn come from helpers fed with the log-likelihood, the
            ' retained regressor count sk and the sample size MaxAcc + 1.
            OutputArray2(3, 4) = sCorrectedAkaikeInformationCriterion(WorkingModel.GetLogLikelihood(), sk, MaxAcc + 1)
            OutputArray2(4, 4) = WorkingModel.GetBayesianInformationCriterion()
            OutputArray2(5, 4) = sHannanQuinnInformationCriterion(WorkingModel.GetLogLikelihood(), sk, MaxAcc + 1)
            OutputArray2(6, 4) = WorkingModel.GetDurbinWatsonStatistic()

            For i As Integer = 0 To 6
                OutputArray2(i, 2) = ""
            Next

            ' The comparison vector is cleared first so no slot keeps a value from a previous
            ' model. Slots 0 to 9 then hold R-squared, adjusted R-squared, AIC, corrected AIC,
            ' BIC, Hannan-Quinn, F-test p-value, largest p-value, number of regressors and S.E. of
            ' regression. The vector needs an upper bound of at least 9.
            For i As Integer = 0 To UBound(globalModelComparisonVector, 1)
                globalModelComparisonVector(i) = Nothing
            Next

            ' Values are copied from the statistics block: slots 0, 1, 6 and 9 come from column 1,
            ' and slots 2 to 5 come from column 4.
            globalModelComparisonVector(0) = OutputArray2(0, 1)
            globalModelComparisonVector(1) = OutputArray2(1, 1)
            globalModelComparisonVector(2) = OutputArray2(2, 4)
            globalModelComparisonVector(3) = OutputArray2(3, 4)
            globalModelComparisonVector(4) = OutputArray2(4, 4)
            globalModelComparisonVector(5) = OutputArray2(5, 4)
            globalModelComparisonVector(6) = OutputArray2(6, 1)
            globalModelComparisonVector(7) = maxPValue
            globalModelComparisonVector(8) = sk
            globalModelComparisonVector(9) = OutputArray2(2, 1)

            ' Stacking gives rows 0 to 7 for settings, row 8 for the coefficient header, rows 9 to
            ' 8 + sk for coefficients, row 9 + sk for the separator, then 7 statistics rows; with
            ' sk = 2 that is 19 rows. The _Predicted functions rely on the coefficient names
            ' starting at row 9.
            RangeArray = sMxBindRows(OutputArray, BestParameters, sMissing)
            RangeArray = sMxBindRows(RangeArray, OutputArray2, sMissing)

            Return RangeArray

        End Function


        ''' <summary>
        ''' Runs the forward stepwise fit and returns the prediction helper's output. When
        ''' RegressorsOutOfSample is given it must be a 2D array whose columns line up with
        ''' TimeSeries columns 1..N. The summary table is used only to read back the retained
        ''' regressors.
        ''' </summary>
        Public Shared Function sForwardStepwiseRegression_Predicted(ByVal TimeSeries As Object(,), ByVal PValueEntry As Double,
                                                                    ByVal PValueLeave As Double,
                                                                    Optional ByVal RegressorsOutOfSample As Object = sMissing)


            Dim RangeArray As Object(,)

            Dim MaxAcc As Integer = UBound(TimeSeries, 1)
            Dim NumberOfVariables As Integer = UBound(TimeSeries, 2)
            ' Generated names: "Y" for column 0 and "X" & i & "[]" for each regressor column, so
            ' the coefficient rows of the summary carry names such as "X2[]" that then serve as
            ' formula terms.
            Dim sx(NumberOfVariables) As String
            sx(0) = "Y"
            For i As Integer = 1 To NumberOfVariables
                sx(i) = "X" & i & "[]"
            Next

            ' This call also replaces globalMultipleLinearRegressionModel, which both branches
            ' below pass on.
            RangeArray = sForwardStepwiseRegression_Model(TimeSeries, sx, PValueEntry, PValueLeave)
            Dim RangeArray1(,) As Object = Nothing
            If sIsMissing(RegressorsOutOfSample) = False Then
                Dim kk As Integer = 0
                Dim OutputLabels As String = ""
                Dim OutputFormula As String = ""

                ' Coefficient names start at row 9 of the summary, and the loop stops at the
                ' separator row, whose first cell starts with "=". With X1[] and X3[] retained,
                ' the formula becomes "X1[]+X3[]+" and the trailing "+" is trimmed next. If no
                ' regressor is retained, row 9 is already the separator and the formula stays
                ' empty.
                For i As Integer = 9 To UBound(RangeArray, 1) 'Get forwardStepwise model
                    If RangeArray(i, 0).ToString.Substring(0, 1) = "=" Then Exit For
                    OutputFormula = OutputFormula & RangeArray(i, 0) & "+"
                Next

                OutputFormula = OutputFormula.TrimEnd("+"c)

                Dim RegressorsOutOfSample1(,) As Object = Nothing
                ' A column of ones is placed before the out-of-sample regressors, so it takes
                ' column 0, where the dependent variable sat in TimeSeries, and the regressors
                ' keep the positions 1..N they had in training.
                RegressorsOutOfSample1 = sMxBindCols(sMxOnes(UBound(RegressorsOutOfSample, 1) + 1, 1), RegressorsOutOfSample, sMissing)
                Dim timeSeries1(,) As Object = Nothing
                ' The retained-regressor formula is applied to the shifted array by
                ' sTimeSeriesTransform, and the result goes to the prediction helper together with
                ' the global model.
                timeSeries1 = sTimeSeriesTransform(RegressorsOutOfSample1, OutputFormula)
                RangeArray1 = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, timeSeries1)

            Else
                ' Without out-of-sample regressors, the helper receives Nothing in place of new
                ' data.
                RangeArray1 = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
            End If

            Return RangeArray1
        End Function

        ''' <summary>
        ''' Works like sForwardStepwiseRegression_Model except that the stepwise method is Backward
        ''' and the settings block title says so; the table layout and the updates to both globals
        ''' are the same.
        ''' </summary>
        Public Shared Function sBackwardStepwiseRegression_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object(), ByVal PValueEntry As Double, ByVal PValueLeave As Double)

            Dim RangeArray As Object(,) = Nothing

            Dim MaxAcc As Integer = UBound(TimeSeries, 1)
            Dim NumberOfVariables As Integer = UBound(TimeSeries, 2)

            Dim xNumericalVariable(MaxAcc) As Double
            Dim VariablesCollection As New VariableCollection
            Dim DependentVariable As String

            ' Column i becomes variable "X" & i, with the dependent as "X0", so parameter names
            ' can be parsed back to column numbers.
            For i As Integer = 0 To NumberOfVariables
                For j As Integer = 0 To MaxAcc
                    xNumericalVariable(j) = TimeSeries(j, i)
                Next
                DependentVariable = "X" & i
                VariablesCollection.Add(New NumericalVariable(DependentVariable, xNumericalVariable))
            Next

            Dim sx(NumberOfVariables - 1) As String
            For i As Integer = 1 To NumberOfVariables
                sx(i - 1) = "X" & i
            Next

            Dim WorkingModel As New LinearRegressionModel(VariablesCollection, "X0", sx)

            Dim so As New StepwiseOptions
            ' Only this setting and the title text differ from the forward function.
            so.Method = StepwiseRegressionMethod.Backward
            so.ToEnterPValueThreshold = PValueEntry
            so.ToRemovePValueThreshold = PValueLeave

            WorkingModel.StepwiseOptions = so
            WorkingModel.NoIntercept = True

            ' Kept globally right after fitting, for the sBackwardStepwiseRegression_Predicted
            ' call that follows.
            WorkingModel.Compute()
            ' Memorizzo il modello in una variabile Globale
            globalMultipleLinearRegressionModel = WorkingModel
            Dim sk As Integer = WorkingModel.BestFitParameters.Length

            Dim parameterNames(sk - 1) As String
            Dim BestParameters(sk + 1, 4)

            BestParameters(0, 0) = "Variable"
            BestParameters(0, 1) = "Coefficient"
            BestParameters(0, 2) = "Std. Error"
            BestParameters(0, 3) = "t-Statistic"
            BestParameters(0, 4) = "P-Value"

            Dim maxPValue As Double = 0
            Dim kk As Integer = 0
            ' A parameter name such as "X2" is parsed to column 2 to look up VariablesNames(2);
            ' maxPValue ends as the largest listed p-value, or 0 when no regressor is retained.
            For i As Integer = 1 To sk
                kk = kk + 1
                Dim parameterName As String = WorkingModel.Parameters(kk - 1).Name
                Dim index As Integer = CInt(parameterName.Substring(1, parameterName.Length - 1))
                BestParameters(kk, 0) = VariablesNames(index)
                BestParameters(kk, 1) = WorkingModel.Parameters(parameterName).Value
                BestParameters(kk, 2) = WorkingModel.Parameters(parameterName).StandardError
                BestParameters(kk, 3) = WorkingModel.Parameters(parameterName).Statistic
                BestParameters(kk, 4) = WorkingModel.Parameters(parameterName).PValue
                If BestParameters(kk, 4) > maxPValue Then maxPValue = BestParameters(kk, 4)
            Next

            'Candidate Variables Stringa
            Dim CandidatesVariables As String = ""
            ' Builds the candidate list from VariablesNames(1) onward with ", " between names,
            ' leaving out the dependent at index 0.
            For i As Integer = 0 To UBound(VariablesNames, 1) - 2
                CandidatesVariables = CandidatesVariables & VariablesNames(i + 1) & ", "
            Next

            CandidatesVariables = CandidatesVariables & VariablesNames(UBound(VariablesNames, 1))

            Dim OutputArray(7, 4)

            OutputArray(0, 0) = "Model:"
            OutputArray(1, 0) = "Dependent Variable:"
            OutputArray(2, 0) = "Method:"
            OutputArray(3, 0) = "Sample:"
            OutputArray(4, 0) = "P-Value Entry"
            OutputArray(5, 0) = "P-Value Leave"
            OutputArray(6, 0) = "Candidates Variables"


            OutputArray(0, 1) = "Backward Stepwise Linear Regression"
            OutputArray(1, 1) = VariablesNames(0)
            OutputArray(2, 1) = "Least Squares"
            OutputArray(3, 1) = MaxAcc + 1
            OutputArray(4, 1) = PValueEntry
            OutputArray(5, 1) = PValueLeave
            OutputArray(6, 1) = CandidatesVariables

            BestParameters(sk + 1, 0) = "====================="
            ' The title "Backward Stepwise Linear Regression" has 35 characters, so this separator
            ' is 35 "=" wide, one more than in the forward table.
            BestParameters(sk + 1, 1) = StrDup(Max(CStr(OutputArray(0, 1)).Length, 21), "=")
            BestParameters(sk + 1, 2) = "==========="
            BestParameters(sk + 1, 3) = "====================="
            BestParameters(sk + 1, 4) = "==========="

            For i As Integer = 0 To 6
                For j As Integer = 2 To 4
                    OutputArray(i, j) = ""
                Next
            Next

            OutputArray(7, 0) = "====================="
            OutputArray(7, 1) = StrDup(Max(CStr(OutputArray(0, 1)).Length, 21), "=")
            OutputArray(7, 2) = "==========="
            OutputArray(7, 3) = "====================="
            OutputArray(7, 4) = "==========="

            Dim OutputArray2(6, 4)

            OutputArray2(0, 0) = "R-Squared"
            OutputArray2(1, 0) = "Adjusted R-Squared"
            OutputArray2(2, 0) = "S.E. of regression"
            OutputArray2(3, 0) = "Sum Squared Resid"
            OutputArray2(4, 0) = "Log Likelihood"
            OutputArray2(5, 0) = "F-Statistic"
            OutputArray2(6, 0) = "Prob (F-Statistic)"

            OutputArray2(0, 1) = WorkingModel.RSquared
            OutputArray2(1, 1) = WorkingModel.AdjustedRSquared
            OutputArray2(2, 1) = WorkingModel.StandardError
            OutputArray2(3, 1) = WorkingModel.ResidualSumOfSquares
            OutputArray2(4, 1) = WorkingModel.GetLogLikelihood()
            OutputArray2(5, 1) = WorkingModel.FStatistic
            ' Right-tail F probability with sk and MaxAcc + 1 - sk degrees of freedom, as in the
            ' forward function.
            OutputArray2(6, 1) = 1 - sCDF_F(WorkingModel.FStatistic, sk, MaxAcc + 1 - sk)

            OutputArray2(0, 3) = "Mean dependent var"
            OutputArray2(1, 3) = "S.D. dependent var"
            OutputArray2(2, 3) = "Akaike inf. criterion"
            OutputArray2(3, 3) = "Corrected-AIC"
            OutputArray2(4, 3) = "Bayesian inf. criterion"
            OutputArray2(5, 3) = "Hannan-Quinn criterion"
            OutputArray2(6, 3) = "Durbin-Watson stat"

            OutputArray2(0, 4) = WorkingModel.DependentVariable.Mean
            OutputArray2(1, 4) = WorkingModel.DependentVariable.StandardDeviation
            OutputArray2(2, 4) = WorkingModel.GetAkaikeInformationCriterion()
            OutputArray2(3, 4) = sCorrectedAkaikeInformationCriterion(WorkingModel.GetLogLikelihood(), sk, MaxAcc + 1)
            OutputArray2(4, 4) = WorkingModel.GetBayesianInformationCriterion()
            OutputArray2(5, 4) = sHannanQuinnInformationCriterion(WorkingModel.GetLogLikelihood(), sk, MaxAcc + 1)
            OutputArray2(6, 4) = WorkingModel.GetDurbinWatsonStatistic()

            For i As Integer = 0 To 6
                OutputArray2(i, 2) = ""
            Next

            ' Same ten-slot layout as in the forward function; clearing first drops values from an
            ' earlier model.
            For i As Integer = 0 To UBound(globalModelComparisonVector, 1)
                globalModelComparisonVector(i) = Nothing
            Next

            globalModelComparisonVector(0) = OutputArray2(0, 1)
            globalModelComparisonVector(1) = OutputArray2(1, 1)
            globalModelComparisonVector(2) = OutputArray2(2, 4)
            globalModelComparisonVector(3) = OutputArray2(3, 4)
            globalModelComparisonVector(4) = OutputArray2(4, 4)
            globalModelComparisonVector(5) = OutputArray2(5, 4)
            globalModelComparisonVector(6) = OutputArray2(6, 1)
            globalModelComparisonVector(7) = maxPValue
            globalModelComparisonVector(8) = sk
            globalModelComparisonVector(9) = OutputArray2(2, 1)

            ' Rows 9 to 8 + sk of the result hold the coefficient names read by
            ' sBackwardStepwiseRegression_Predicted.
            RangeArray = sMxBindRows(OutputArray, BestParameters, sMissing)
            RangeArray = sMxBindRows(RangeArray, OutputArray2, sMissing)

            Return RangeArray

        End Function


        ''' <summary>
        ''' Backward counterpart of sForwardStepwiseRegression_Predicted: it fits via
        ''' sBackwardStepwiseRegression_Model and returns the prediction helper's output, with
        ''' optional out-of-sample regressors aligned to TimeSeries columns 1..N.
        ''' </summary>
        Public Shared Function sBackwardStepwiseRegression_Predicted(ByVal TimeSeries As Object(,), ByVal PValueEntry As Double,
                                                                    ByVal PValueLeave As Double,
                                                                    Optional ByVal RegressorsOutOfSample As Object = sMissing)


            Dim RangeArray As Object(,)

            Dim MaxAcc As Integer = UBound(TimeSeries, 1)
            Dim NumberOfVariables As Integer = UBound(TimeSeries, 2)
            Dim sx(NumberOfVariables) As String
            sx(0) = "Y"
            For i As Integer = 1 To NumberOfVariables
                sx(i) = "X" & i & "[]"
            Next

            ' Besides returning the summary, this call overwrites
            ' globalMultipleLinearRegressionModel with the backward model used below.
            RangeArray = sBackwardStepwiseRegression_Model(TimeSeries, sx, PValueEntry, PValueLeave)
            Dim RangeArray1(,) As Object = Nothing
            If sIsMissing(RegressorsOutOfSample) = False Then
                Dim kk As Integer = 0
                Dim OutputLabels As String = ""
                Dim OutputFormula As String = ""

                ' Collects the names from row 9 down to the separator into a "+"-joined formula
                ' such as "X2[]+X4[]"; the formula is empty when no regressor is retained.
                For i As Integer = 9 To UBound(RangeArray, 1) 'Get backwardStepwise model
                    If RangeArray(i, 0).ToString.Substring(0, 1) = "=" Then Exit For
                    OutputFormula = OutputFormula & RangeArray(i, 0) & "+"
                Next

                OutputFormula = OutputFormula.TrimEnd("+"c)

                Dim RegressorsOutOfSample1(,) As Object = Nothing
                ' The leading ones column shifts the out-of-sample regressors to positions 1..N,
                ' matching the training column numbers that appear in the formula names.
                RegressorsOutOfSample1 = sMxBindCols(sMxOnes(UBound(RegressorsOutOfSample, 1) + 1, 1), RegressorsOutOfSample, sMissing)
                Dim timeSeries1(,) As Object = Nothing
                timeSeries1 = sTimeSeriesTransform(RegressorsOutOfSample1, OutputFormula)
                RangeArray1 = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, timeSeries1)

            Else
                ' No new data: the helper gets Nothing along with the global model.
                RangeArray1 = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
            End If

            Return RangeArray1
        End Function


#End Region

    End Class
End Class
