' Fits an epsilon-insensitive support vector regression as an Excel worksheet function, and
' predicts from the fitted model. The fitting function takes the first column of the data range as
' the response and builds the kernel matrix of the remaining columns. It then solves the dual
' quadratic program and passes the dual solution to the two private helpers, which compute the
' intercept and the in-sample fit. It returns a text summary block and also stores the support
' vector values, their observation numbers, the intercept and the kernel name and parameters in
' shared globals. The public prediction function takes those same pieces plus the training
' explanatory matrix, so it must receive the data and kernel settings from the fit that produced
' them.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Curve
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Statistics
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Mathematics.EquationAlgebra
Imports ExtremeFunctions = Extreme.Mathematics.EquationAlgebra.Functions
Imports Extreme.Mathematics.Optimization
Imports AddinExpress.XL
Imports System.IO

Imports MINEVAN.Finance.Derivatives
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Random
Imports Extreme.Finance
Imports System.Threading.Timer

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        '#####################  USER DEFINED DYNAMIC ARRAY  FUNCTIONS ########################################################################################################################
        '#####################################################################################################################################################################################
        '###########################################################################################################################################################################################
        '###################################################################################################################################################################################
        Public Shared Function sMachineLearning_SupportVectorRegression_Model(ByVal DataMatrix As Object(,) _
                                                                   , ByVal VariablesNames As Object() _
                                                                   , ByVal ErrorPenaltyValueOrVector As Double() _
                                                                   , ByVal NonPenalizedErrorSize As Double _
                                                                   , ByVal KernelName As String _
                                                                   , Optional ByVal KernelVectorOfParameters As Double() = Nothing) As Object

            ' Clearing the stored model first means that no model from an earlier call stays in
            ' the globals if the solver fails and the status text is returned early.
            globalMachineLearning_SupportVectorRegressionSupportVectorValues = Nothing
            globalMachineLearning_SupportVectorRegressionSupportVectorObservationNumber = Nothing
            globalMachineLearning_SupportVectorRegressionIntercept = 0.0#

            globalMachineLearning_SupportVectorRegressionKernelName = Nothing
            globalMachineLearning_SupportVectorRegressionKernelVectorOfParameters = Nothing

            '
            ' ######################################################################################################################################################
            ' ######################################################################################################################################################
            '   Function computed according to:  http://www.mathworks.com/discovery/support-vector-machine-regression.html
            ' ######################################################################################################################################################
            ' ######################################################################################################################################################
            '

            '
            ' --------------------------------------------------------------------------------------------------
            Dim TempDataMatrix As Object(,) = DataMatrix
            ' rows1 counts observations. cols1 is the last column index, which equals the number
            ' of explanatory columns because column 0 holds the response. A 10-by-4 range gives
            ' rows1 = 10, cols1 = 3 and a 10-by-3 xMatrix.
            Dim rows1 As Integer = UBound(TempDataMatrix, 1) + 1
            Dim cols1 As Integer = UBound(TempDataMatrix, 2)

            Dim i1 As Integer
            Dim j1 As Integer

            Dim yVector As Double() = New Double(rows1 - 1) {}
            Dim xMatrix(rows1 - 1, cols1 - 1) As Double

            ' Separating  dependent variable vector and explanatory variables matrix :
            For i1 = 0 To rows1 - 1
                ' Each cell is converted implicitly from Object to Double, so a cell that cannot
                ' convert to a number fails here.
                yVector(i1) = TempDataMatrix(i1, 0)
                For j1 = 1 To cols1
                    xMatrix(i1, j1 - 1) = TempDataMatrix(i1, j1)
                Next j1
            Next i1

            Dim xMatrixMx As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.Create(xMatrix)

            ' we get the kernel matrix between X and X
            Dim KernelMatrix(,) As Double = xMachineLearning_ComputeKernelMatrix(xMatrixMx, KernelName, KernelVectorOfParameters)
            Dim KernelMatrixMx As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.Create(KernelMatrix)

            Dim YvectorVec As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(yVector)

            ' The dual variables are stacked as d = [alpha; alphaStar], each of length n. Fi is
            ' therefore the 2n-by-2n block matrix [K, -K; -K, K], and d'Fi d equals (alpha -
            ' alphaStar)'K(alpha - alphaStar).
            Dim FiMatrix(,) As Object = New Object(2 * rows1 - 1, 2 * rows1 - 1) {}

            For i1 = 0 To rows1 - 1
                For j1 = 0 To rows1 - 1
                    FiMatrix(i1, j1) = KernelMatrix(i1, j1)
                    FiMatrix(i1 + rows1, j1 + rows1) = KernelMatrix(i1, j1)
                    FiMatrix(i1 + rows1, j1) = -KernelMatrix(i1, j1)
                    FiMatrix(i1, j1 + rows1) = -KernelMatrix(i1, j1)
                Next j1
            Next i1

            ' The block matrix is singular, since its right half of columns is the negative of its
            ' left half. It is passed through sMxNearestPositiveDefinite before it goes to the
            ' solver.
            FiMatrix = sMxNearestPositiveDefinite(FiMatrix)

            Dim FiMatrixMx As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.Create(xFromObject2dToDouble2d(FiMatrix))

            Dim RHS1Vector As Double() = New Double(2 * rows1 - 1) {}

            ' The linear term is [epsilon - y; epsilon + y]. This makes the objective 1/2 d'Fi d +
            ' epsilon*sum(alpha + alphaStar) - y'(alpha - alphaStar). For y1 = 4 and epsilon = 0.5
            ' the entries are -3.5 for alpha1 and 4.5 for alphaStar1.
            For i1 = 0 To rows1 - 1
                RHS1Vector(i1) = -yVector(i1) + NonPenalizedErrorSize
                RHS1Vector(i1 + rows1) = yVector(i1) + NonPenalizedErrorSize
            Next i1

            Dim RHS1 As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(RHS1Vector)

            Dim CsAsString As Object = ""
            Dim Cs As Double() = New Double(rows1 - 1) {}

            ' A single penalty value is copied to every observation. Otherwise the vector is used
            ' as given and needs at least rows1 entries, because the constraint loop reads Cs(i1)
            ' up to rows1 - 1.
            If UBound(ErrorPenaltyValueOrVector, 1) = 0 Then
                For i1 = 0 To rows1 - 1
                    Cs(i1) = ErrorPenaltyValueOrVector(0)
                    CsAsString = ErrorPenaltyValueOrVector(0)
                Next i1
            Else
                Cs = ErrorPenaltyValueOrVector
                ' The label shows the first two penalties followed by an ellipsis. From four
                ' observations on, it also shows the third and the last penalty.
                CsAsString = ErrorPenaltyValueOrVector(0) & ", " & ErrorPenaltyValueOrVector(1) & ", ... "
                If rows1 >= 4 Then
                    CsAsString = ErrorPenaltyValueOrVector(0) & ", " & ErrorPenaltyValueOrVector(1) & ", " & ErrorPenaltyValueOrVector(2) & ", ... , " & ErrorPenaltyValueOrVector(rows1 - 1)
                End If
            End If

            ' The constraint right-hand side has 4n + 1 entries: a zero for the balance row, zeros
            ' for the 2n sign rows, and the penalty C_i for each of the 2n bound rows.
            Dim RHS2Vector As Double() = New Double(4 * rows1) {}

            RHS2Vector(0) = 0.0#
            For i1 = 0 To rows1 - 1
                RHS2Vector(i1 + 1) = 0.0#
                RHS2Vector(rows1 + 1 + i1) = 0.0#
                RHS2Vector(2 * rows1 + 1 + i1) = Cs(i1)
                RHS2Vector(3 * rows1 + 1 + i1) = Cs(i1)
            Next i1

            Dim RHSAsMatrix(,) As Double
            ' Note:  D_Lower_Bound <= DVector <= D_Upper_Bound
            ReDim RHSAsMatrix(4 * rows1, 2 * rows1 - 1)

            ' Row 0 puts +1 on every alpha and -1 on every alphaStar against 0, which is the
            ' balance sum(alpha - alphaStar) = 0. Rows 1 to 2n put -1 on one variable against 0,
            ' and rows 2n+1 to 4n put +1 against C_i. Read as upper limits, these rows keep each
            ' dual variable within [0, C_i].
            For i1 = 0 To rows1 - 1
                RHSAsMatrix(0, i1) = 1
                RHSAsMatrix(0, i1 + rows1) = -1
                RHSAsMatrix(1 + i1, i1) = -1
                RHSAsMatrix(1 + rows1 + i1, i1 + rows1) = -1

                RHSAsMatrix(2 * rows1 + 1 + i1, i1) = 1
                RHSAsMatrix(3 * rows1 + 1 + i1, i1 + rows1) = 1

            Next i1
            Dim RHS2Mx As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.Create(RHSAsMatrix)


            Dim DVector As Extreme.Mathematics.Vector = Extreme.Mathematics.Vector.Create(RHS2Vector)
            Dim MySVRProgram As New Extreme.Mathematics.Optimization.QuadraticProgram(RHS1, _
                                                                 FiMatrixMx, RHS2Mx, DVector, 1)

            ' The objective is minimized, which matches the sign of the linear term built above.
            MySVRProgram.ExtremumType = ExtremumType.Minimum
            ' The solution vector follows the stacking of Fi: alpha for observations 1 to n, then
            ' alphaStar for observations 1 to n.
            Dim DualVariablesVec As Extreme.Mathematics.Vector = MySVRProgram.Solve()

            ' QuadraticSVRProgram Status
            Dim MySVRProgramStatus As OptimizationModelStatus
            MySVRProgramStatus = MySVRProgram.Status
            ' Any status other than Solved is returned to the worksheet as its name instead of a
            ' summary, and the globals stay cleared.
            If MySVRProgramStatus <> OptimizationModelStatus.Solved Then
                Return MySVRProgramStatus.ToString
            End If

            ' Kumar, Sarat K., A. Narasimhalu, and H. M. Dhillon (2014). Inside structured finance : financial knowledge discovery Using Data Mining. Wiley, 

            Dim DualVariablesAsArray As Array = xFromVectorTo1d(DualVariablesVec)

            Dim DualVariablesCount As Integer
            ' A dual variable counts as a support entry when it exceeds 1e-9. An observation whose
            ' alpha and alphaStar both pass this test produces two entries.
            For i1 = 0 To 2 * rows1 - 1
                If DualVariablesAsArray(i1) > 0.000000001 Then
                    DualVariablesCount = DualVariablesCount + 1
                End If
            Next i1
            Dim sSupportVectorMatrix As Object(,)
            Dim sSupportVectorValues As Object()
            Dim sSupportVectorObservationNumber As Object()
            ' Each support row holds a label, a signed coefficient and a 1-based observation
            ' number. The same values and numbers are also kept in two parallel arrays that are
            ' later stored as globals.
            ReDim sSupportVectorMatrix(0 To DualVariablesCount - 1, 2), sSupportVectorValues(0 To DualVariablesCount - 1), sSupportVectorObservationNumber(0 To DualVariablesCount - 1)
            Dim sSupportVectorCounter2 As Integer
            sSupportVectorCounter2 = 0
            For i1 = 0 To 2 * rows1 - 1
                If DualVariablesAsArray(i1) > 0.000000001 Then
                    If i1 <= rows1 - 1 Then
                        sSupportVectorMatrix(sSupportVectorCounter2, 1) = DualVariablesAsArray(i1)
                        sSupportVectorMatrix(sSupportVectorCounter2, 2) = i1 + 1
                        sSupportVectorObservationNumber(sSupportVectorCounter2) = i1 + 1
                        sSupportVectorValues(sSupportVectorCounter2) = DualVariablesAsArray(i1)
                    Else
                        ' alphaStar entries are stored negated, so the entries of one observation
                        ' add up to alpha_i - alphaStar_i. For example, index i1 = n + 2 maps back
                        ' to observation 3.
                        sSupportVectorMatrix(sSupportVectorCounter2, 1) = -DualVariablesAsArray(i1)
                        sSupportVectorMatrix(sSupportVectorCounter2, 2) = i1 + 1 - rows1
                        sSupportVectorObservationNumber(sSupportVectorCounter2) = i1 + 1 - rows1
                        sSupportVectorValues(sSupportVectorCounter2) = -DualVariablesAsArray(i1)
                    End If
                    sSupportVectorCounter2 = sSupportVectorCounter2 + 1
                End If
            Next i1

            ' Only the summary copy is reordered by sMxOrderBy. The global arrays keep scan order,
            ' which prediction does not depend on because it accumulates by observation number.
            ' Labels are assigned after the sort, so they run from Support 1 in displayed order.
            sSupportVectorMatrix = sMxOrderBy(sSupportVectorMatrix, 3, True, sMissing)
            For i1 = 0 To DualVariablesCount - 1
                sSupportVectorMatrix(i1, 0) = "Support " & i1 + 1
            Next i1

            ' Intercept:
            Dim DefaultIntercept As Double = sMachineLearning_SupportVectorRegression_Intercept(yVector, DualVariablesAsArray, KernelMatrix, NonPenalizedErrorSize, Cs)

            ' predicted values in-sample
            Dim yPredictedInSample As Double() = sMachineLearning_SupportVectorRegression_PredictedInSample(yVector, DualVariablesAsArray, KernelMatrix, DefaultIntercept, NonPenalizedErrorSize)

            ' Residuals are the response minus the in-sample prediction. The standard deviation
            ' divides the squared sum by n - 1, while RMSE divides by n: residuals 1, -1 and 2
            ' give 1.732 versus 1.414, with MAD 4/3. A zero response makes its MAPE term infinite,
            ' and a single observation makes the standard deviation divide by zero.
            Dim Residuals As Double() = New Double(rows1 - 1) {}
            Dim StdDevResiduals As Double = 0.0#
            Dim MeanAbsoluteDeviantion As Double = 0.0#
            Dim MeanAbsolutePercentError As Double = 0.0#
            Dim RootMeanSquaredError As Double = 0.0#
            For i1 = 0 To rows1 - 1
                Residuals(i1) = yVector(i1) - yPredictedInSample(i1)
                StdDevResiduals = StdDevResiduals + Math.Pow(Residuals(i1), 2)
                MeanAbsoluteDeviantion = MeanAbsoluteDeviantion + Math.Abs(Residuals(i1))
                MeanAbsolutePercentError = MeanAbsolutePercentError + Math.Abs(Residuals(i1) / yVector(i1))

                RootMeanSquaredError = RootMeanSquaredError + Math.Pow(Residuals(i1), 2)
            Next i1
            StdDevResiduals = Math.Pow(StdDevResiduals / (rows1 - 1), 0.5)
            MeanAbsoluteDeviantion = MeanAbsoluteDeviantion / rows1
            MeanAbsolutePercentError = MeanAbsolutePercentError / rows1
            RootMeanSquaredError = Math.Pow(RootMeanSquaredError / rows1, 0.5)

            '
            '   Estimated Model
            '
            Dim xMatrix2(6, 2) As Object

            ' The header block is 7 by 3: six label and value rows with an empty third column,
            ' then a separator row.
            xMatrix2(0, 0) = "Model:"
            xMatrix2(1, 0) = "Dependent Variable:"
            xMatrix2(2, 0) = "Kernel:"
            xMatrix2(3, 0) = "Error Penalty:"
            xMatrix2(4, 0) = "Error Tolerance:"
            xMatrix2(5, 0) = "Sample:"

            xMatrix2(0, 1) = "Support Vector Regression"
            xMatrix2(1, 1) = VariablesNames(0)
            Dim c1 As String
            c1 = Nothing
            Dim c2 As String
            If KernelVectorOfParameters IsNot Nothing Then
            For i1 = 0 To UBound(KernelVectorOfParameters)
                If i1 = UBound(KernelVectorOfParameters) Then
                    c2 = ")"
                Else
                    c2 = ","
                End If
                c1 = c1 & KernelVectorOfParameters(i1) & c2
            Next i1
            Else
                c1 = ")"
            End If
            ' Kernel parameters are joined with commas inside parentheses after the kernel name.
            ' Parameters {2, 3} give "(2,3)", and no parameters give "()".
            xMatrix2(2, 1) = KernelName & "(" & c1
            xMatrix2(3, 1) = CsAsString
            xMatrix2(4, 1) = NonPenalizedErrorSize
            xMatrix2(5, 1) = rows1
            For i1 = 0 To 5
                For j1 = 2 To 2
                    xMatrix2(i1, j1) = ""
                Next j1
            Next i1
            xMatrix2(6, 0) = "============================="
            ' The middle separator is as wide as the longer of the model title and 21 characters,
            ' which is 25 equals signs for the title set above.
            xMatrix2(6, 1) = StrDup(Math.Max(CType(xMatrix2(0, 1), String).Length, 21), "=")
            xMatrix2(6, 2) = "================="
            '
            '  Classes of regression:
            '
            Dim xMatrix3(DualVariablesCount + 2, 2) As Object

            ' xMatrix3 has DualVariablesCount + 3 rows: column headers, the intercept, one row per
            ' support entry, and a closing separator in the last row.
            xMatrix3(DualVariablesCount + 2, 0) = "============================="
            xMatrix3(DualVariablesCount + 2, 1) = StrDup(Math.Max(CType(xMatrix2(0, 1), String).Length, 21), "=")
            xMatrix3(DualVariablesCount + 2, 2) = "================="

            xMatrix3(0, 0) = "Parameter"
            xMatrix3(0, 1) = "Value"
            xMatrix3(0, 2) = "Observation Number"

            xMatrix3(1, 0) = "Intercept"
            xMatrix3(1, 1) = DefaultIntercept
            xMatrix3(1, 2) = ""
            For i1 = 0 To DualVariablesCount - 1
                xMatrix3(i1 + 2, 0) = sSupportVectorMatrix(i1, 0)
                xMatrix3(i1 + 2, 1) = sSupportVectorMatrix(i1, 1)
                xMatrix3(i1 + 2, 2) = sSupportVectorMatrix(i1, 2)
            Next i1

            Dim xMatrix3b(3, 2) As Object
            xMatrix3b(0, 0) = "Std. dev. residuals"
            xMatrix3b(1, 0) = "Mean absolute deviation (MAD)"
            xMatrix3b(2, 0) = "Mean absolute percent error (MAPE)"
            xMatrix3b(3, 0) = "Root mean square error (RMSE)"

            xMatrix3b(0, 1) = StdDevResiduals
            xMatrix3b(1, 1) = MeanAbsoluteDeviantion
            xMatrix3b(2, 1) = MeanAbsolutePercentError
            xMatrix3b(3, 1) = RootMeanSquaredError

            For i1 = 0 To 3
                xMatrix3b(i1, 2) = ""
            Next i1

            ' Every slot of the shared comparison vector is cleared and only slot 9 receives the
            ' residual standard deviation, so no values from earlier calls remain.
            For i1 = 0 To UBound(globalModelComparisonVector)
                globalModelComparisonVector(i1) = Nothing
            Next i1
            globalModelComparisonVector(9) = StdDevResiduals

            ' These globals, together with the training explanatory matrix, are the inputs that
            ' sMachineLearning_SupportVectorRegression_Predicted needs.
            globalMachineLearning_SupportVectorRegressionSupportVectorValues = sSupportVectorValues
            globalMachineLearning_SupportVectorRegressionSupportVectorObservationNumber = sSupportVectorObservationNumber
            globalMachineLearning_SupportVectorRegressionIntercept = DefaultIntercept

            globalMachineLearning_SupportVectorRegressionKernelName = KernelName
            globalMachineLearning_SupportVectorRegressionKernelVectorOfParameters = KernelVectorOfParameters

            Dim SummaryMatrix As Object(,)

            ' The three blocks all have three columns and are stacked by rows into the returned
            ' summary.
            SummaryMatrix = sMxBindRows(xMatrix2, xMatrix3, sMissing)
            SummaryMatrix = sMxBindRows(SummaryMatrix, xMatrix3b, sMissing)

            Return SummaryMatrix

        End Function

        '
        '#################################################################################
        '
        Private Shared Function sMachineLearning_SupportVectorRegression_Intercept(ByVal ResponseVariableVector As Double() _
                                        , ByVal SupportVectorParameters As Object() _
                                        , ByVal KernelMatrix As Double(,) _
                                        , ByVal NonPenalizedErrorSize As Double _
                                        , ByVal C As Double()) As Object
            Dim Temp1 As Double
            Dim Temp2 As Double
            ' N is the last observation index, so the dual vector holds alpha at 0 to N and
            ' alphaStar at N+1 to 2N+1.
            Dim N As Integer = UBound(ResponseVariableVector, 1)

            Temp1 = 0
            Temp2 = 0
            Dim Counter As Integer = 0

            Dim i As Integer
            Dim j As Integer
            ' For each observation, Temp2 is the kernel expansion sum_j K(i,j)(alpha_j -
            ' alphaStar_j) without the intercept.
            For i = 0 To N
                Temp2 = 0.0#
                For j = 0 To N
                    Temp2 = Temp2 + KernelMatrix(i, j) * (SupportVectorParameters(j) - SupportVectorParameters(N + 1 + j))
                Next j
                ' Only observations whose net coefficient lies strictly between 0 and C_i, with a
                ' 1e-6 margin, are used. Each one gives y_i - Temp2 - epsilon; for example, y = 5,
                ' Temp2 = 3.2 and epsilon = 0.5 give 1.3. Observations with a negative net
                ' coefficient never qualify.
                If (SupportVectorParameters(i) - SupportVectorParameters(N + 1 + i)) > 0.000001 And (SupportVectorParameters(i) - SupportVectorParameters(N + 1 + i)) < C(i) - 0.000001 Then
                    Temp1 = Temp1 + (-Temp2 + ResponseVariableVector(i)) - NonPenalizedErrorSize
                    Counter = Counter + 1
                End If
            Next i
            ' The intercept is the average of the qualifying estimates. If none qualify, it stays
            ' 0.
            If Counter > 0 Then
                Temp1 = Temp1 / (Counter)
            End If
            Return Temp1

        End Function

        '
        '#################################################################################
        '
        Private Shared Function sMachineLearning_SupportVectorRegression_PredictedInSample(ByVal ResponseVariableVector As Double() _
                                        , ByVal SupportVectorParameters As Object() _
                                        , ByVal KernelMatrix As Double(,) _
                                        , ByVal Intercept As Double _
                                        , ByVal NonPenalizedErrorSize As Double) As Object
            Dim Temp1 As Double
            Dim Temp2 As Double
            Dim XVector As Double()

            ' Uses the same net coefficients and kernel matrix as the intercept helper, so fitted
            ' value i is sum_j K(i,j)(alpha_j - alphaStar_j) plus the intercept.
            Dim N As Integer = UBound(ResponseVariableVector, 1)
            Temp1 = Intercept
            Temp2 = 0
            ReDim XVector(N)

            Dim i As Integer, j As Integer
            For i = 0 To N
                Temp2 = 0.0#
                For j = 0 To N
                    Temp2 = Temp2 + KernelMatrix(i, j) * (SupportVectorParameters(j) - SupportVectorParameters(N + 1 + j))
                Next j
                XVector(i) = Temp2 + Temp1
            Next i
            Return XVector

        End Function

        '
        '#################################################################################
        '
        Public Shared Function sMachineLearning_SupportVectorRegression_Predicted(ByVal ExplanatoryVariablesMatrixForPrediction As Double(,) _
                                        , ByVal ExplanatoryVariablesMatrix As Double(,) _
                                        , ByVal SupportVectorValues As Object() _
                                        , ByVal SupportVectorObservationNumber As Object() _
                                        , ByVal Intercept As Double _
                                        , ByVal KernelName As String _
                                        , Optional ByVal KernelVectorOfParameters As Double() = Nothing) As Object
            '
            Dim N As Integer = UBound(ExplanatoryVariablesMatrix, 1)
            ' N and M are the last row indices of the training and prediction matrices. The result
            ' therefore has M + 1 rows and one column.
            Dim M As Integer = UBound(ExplanatoryVariablesMatrixForPrediction, 1)
            '
            Dim Temp2 As Double
            'Collecting coefficients
            Dim DualVariablesVector As Double() = New Double(N) {}
            ' Support entries are added into a dense coefficient vector at their 1-based
            ' observation number minus 1. An observation with both an alpha entry and a negated
            ' alphaStar entry ends up holding their difference.
            Dim TempCounter As Integer = UBound(SupportVectorValues, 1)
            Dim i As Integer, j As Integer
            For i = 0 To TempCounter
                DualVariablesVector(SupportVectorObservationNumber(i) - 1) += SupportVectorValues(i)
            Next i
            '
            Dim ExplanatoryVariablesMatrixMx As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.Create(ExplanatoryVariablesMatrix)
            Dim ExplanatoryVariablesMatrixForPredictionMx As Extreme.Mathematics.Matrix = Extreme.Mathematics.Matrix.Create(ExplanatoryVariablesMatrixForPrediction)
            '
            Dim ResultArray(M, 0) As Object
            Temp2 = 0
            Dim Temp1 As Double = Intercept
            Dim FiVector As Double()

            For j = 0 To M
                Temp2 = 0.0#
                ' Each prediction row is compared with every training row through the kernel. The
                ' stored coefficients fit this vector only when the kernel name, parameters and
                ' training rows are those of the fit.
                FiVector = xMachineLearning_ComputeKernelVector(ExplanatoryVariablesMatrixForPredictionMx.GetRow(j), ExplanatoryVariablesMatrixMx, KernelName, KernelVectorOfParameters)
                For i = 0 To N
                    Temp2 = Temp2 + FiVector(i) * DualVariablesVector(i)
                Next i
                ' Each prediction is the kernel-weighted sum of coefficients plus the intercept.
                ' It equals the in-sample formula when the prediction rows are the training rows.
                ResultArray(j, 0) = Temp2 + Temp1
            Next j
            Return ResultArray
            '
        End Function

    End Class

End Class
