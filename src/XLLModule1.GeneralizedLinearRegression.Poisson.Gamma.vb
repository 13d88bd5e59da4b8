' Fits generalized linear models with the Extreme.Statistics library on a worksheet block. The
' models are Poisson with a log link, and Gamma with a reciprocal link. Column 0 of the block is
' the dependent variable and the remaining columns are regressors. Each _Model function builds a
' VariableCollection and fits the model. It stores the fitted model in the shared
' globalGeneralizedLinearModel, clears and refills the shared globalModelComparisonVector, and
' returns a report stacked from a summary block, a coefficient table and a fit-statistics block.
' Each _Predicted function calls its matching _Model first, because the prediction helper it then
' calls reads the model from globalGeneralizedLinearModel. The Poisson and Gamma pairs differ only
' in family, link function and report title.
Imports Extreme.Statistics
Imports AddinExpress.MSO

Partial Public Class XLLModule1
  Inherits ADXXLLModule

  Partial Friend Class XLLContainer


    ''' <summary>
    ''' Fits a Poisson model with a log link to TimeSeries and returns the report, with observations
    ''' in rows and column 0 as the dependent variable. VariablesNames(0) labels the dependent
    ''' variable and VariablesNames(1 To cc-1) label the coefficient rows, so it needs at least cc
    ''' entries. The blocks passed to sMxBindRows have 5, cc+2 and 4 rows, each 5 columns wide.
    ''' </summary>
    Public Shared Function sGeneralizedLinearRegression_PoissonLog_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object()) As Object
      Dim cc As Integer                           'columns of TimeSeries
      Dim rr As Integer                           'rows of TimeSeries
      Dim i As Integer
      Dim j As Integer
      Dim VariableName As String = ""

      Dim DependentVariable As Object
      Dim PredictedVariable As Object

      Dim Residuals As Object
      Dim SquaredResiduals As Object(,)
      Dim SumSquaredResid As Double

      Dim ControlVariable As Double

      Dim Intercept As Object
      ' UBound is zero-based, so the block has rr+1 observations and cc columns; a 10-row by
      ' 3-column range gives rr = 9 and cc = 3.
      rr = UBound(TimeSeries, 1)
      cc = UBound(TimeSeries, 2) + 1

      Dim TimeSeriesOutOfSample As Object(,)

      sGeneralizedLinearRegression_PoissonLog_Model = Nothing

      ' Row 0 is the header and row 1 the intercept. Rows 2 to cc hold the cc-1 regressors and row
      ' cc+1 is a separator; with cc = 3 the rows run 0 to 4.
      Dim coeffcientOutput(0 To cc + 1, 0 To 4) As Object
      Dim coefficientsNames As String()

      ' Sized to hold one column of rr+1 observations.
      Dim RawDataValues(0 To rr) As Double

      '############################################################
      'Using Extreme Optimization for regessing the Model
      '############################################################

      Dim eVariables As Extreme.Statistics.VariableCollection = New Extreme.Statistics.VariableCollection

      ' Column i becomes the variable named "X" & i, so the dependent column is "X0". Cells
      ' convert to Double on assignment, so a non-numeric cell raises a cast error here.
      For i = 0 To cc - 1
        For j = 0 To rr
          RawDataValues(j) = TimeSeries(j, i)
        Next j

        VariableName = "X" & i

        eVariables.Add(New Extreme.Statistics.NumericalVariable(VariableName, RawDataValues))

      Next i

      ' Only X1 to X(cc-1) are regressors; X0 is left out because it is the dependent variable
      ' passed separately to the model constructor.
      ReDim coefficientsNames(0 To cc - 2)
      For i = 1 To cc - 1
        coefficientsNames(i - 1) = "X" & i
      Next i

      Dim eModel As Extreme.Statistics.GeneralizedLinearModel = New GeneralizedLinearModel(eVariables, "X0", coefficientsNames)

      ' With a log link the fitted mean is exp of the linear predictor. Because NoIntercept is
      ' False, an intercept is estimated alongside the regressors and reported in row 1.
      eModel.ModelFamily = ModelFamily.Poisson
      eModel.LinkFunction = LinkFunction.Log
      eModel.NoIntercept = False

      ' Parameters, residuals and likelihood are read only after this fit.
      eModel.Compute()

      ' Overwrites whatever model an earlier call stored; the _Predicted functions read this field
      ' right after calling _Model.
      globalGeneralizedLinearModel = eModel

      'now filling the model statistics matrix
      '#######################################

      coeffcientOutput(0, 0) = "Variable"
      coeffcientOutput(0, 1) = "Coefficient"
      coeffcientOutput(0, 2) = "Std. Error"
      coeffcientOutput(0, 3) = "z-Statistic"
      coeffcientOutput(0, 4) = "P-Value"

      Dim ControlVariable4 As Double = 0

      'Start Filling the coefficient output matrix
      '#####################################################################
      coeffcientOutput(1, 0) = "C"
      ' The intercept row takes the first parameter in the collection under whatever name the
      ' library gave it, while regressors are looked up by their "X" names.
      VariableName = eModel.Parameters.Item(0).Name
      coeffcientOutput(1, 1) = eModel.Parameters(VariableName).Value
      coeffcientOutput(1, 2) = eModel.Parameters(VariableName).StandardError
      coeffcientOutput(1, 3) = eModel.Parameters(VariableName).Statistic
      coeffcientOutput(1, 4) = eModel.Parameters(VariableName).PValue

      ' ControlVariable4 ends as the largest p-value over the intercept and all regressors,
      ' starting from 0; p-values 0.01, 0.30 and 0.04 give 0.30.
      If coeffcientOutput(1, 4) > ControlVariable4 Then ControlVariable4 = coeffcientOutput(1, 4)

      ' Row i reports regressor "X" & (i - 1) under the caller's label VariablesNames(i - 1); with
      ' cc = 3, row 2 is X1 and row 3 is X2.
      For i = 2 To cc
        coeffcientOutput(i, 0) = VariablesNames(i - 1)

        VariableName = "X" & i - 1
        coeffcientOutput(i, 1) = eModel.Parameters(VariableName).Value
        coeffcientOutput(i, 2) = eModel.Parameters(VariableName).StandardError
        coeffcientOutput(i, 3) = eModel.Parameters(VariableName).Statistic
        coeffcientOutput(i, 4) = eModel.Parameters(VariableName).PValue

        If coeffcientOutput(i, 4) > ControlVariable4 Then ControlVariable4 = coeffcientOutput(i, 4)
      Next i
      '#######################################################################

      '#######################################################################
      'Filling the model summary matrix
      '#######################################################################
      Dim modelSummary(0 To 4, 0 To 4) As Object

      modelSummary(0, 0) = "Model:"
      modelSummary(1, 0) = "Dependent Variable:"
      modelSummary(2, 0) = "Method:"
      modelSummary(3, 0) = "Sample:"  'number of complete observations

      modelSummary(0, 1) = "Poisson-log regression"
      ' The dependent variable is labelled from the caller's first name.
      modelSummary(1, 1) = VariablesNames(0)
      modelSummary(2, 1) = "Maximum likelihood"
      ' Reports the row count rr+1, taken directly from the input block.
      modelSummary(3, 1) = rr + 1

      ' Fills the unused cells of rows 0 to 3 with empty strings, so those cells are blank strings
      ' rather than Nothing.
      For i = 0 To 3
        For j = 2 To 4
          modelSummary(i, j) = ""
        Next j
      Next i

      '#######################################################################

      coeffcientOutput(cc + 1, 0) = "====================="
      ' The width matches the title when it is longer than 21 characters; "Poisson-log regression"
      ' has 22 characters, so this separator has 22 "=" signs.
      coeffcientOutput(cc + 1, 1) = StrDup(Math.Max(CStr(modelSummary(0, 1)).Length, 21), "=")
      coeffcientOutput(cc + 1, 2) = "==========="
      coeffcientOutput(cc + 1, 3) = "====================="
      coeffcientOutput(cc + 1, 4) = "==========="

      modelSummary(4, 0) = "====================="
      modelSummary(4, 1) = StrDup(Math.Max(CStr(modelSummary(0, 1)).Length, 21), "=")
      modelSummary(4, 2) = "==========="
      modelSummary(4, 3) = "====================="
      modelSummary(4, 4) = "==========="

      Dim modelstatistics(0 To 3, 0 To 4) As Object

      'Calculating the SS Residuals
      '#######################################################################
      Residuals = xFromVector(eModel.Residuals)
      ' The residual vector is converted to a single-column array whose rows match the
      ' observations.
      ReDim SquaredResiduals(0 To UBound(Residuals, 1), 0 To 0)
      SumSquaredResid = 0

      ' Adds up the squared residuals; residuals 1 and -2 give a sum of 5.
      For j = 0 To UBound(Residuals, 1)
        SquaredResiduals(j, 0) = Residuals(j, 0) ^ 2
        SumSquaredResid = SumSquaredResid + SquaredResiduals(j, 0)
      Next j

      'Here the model Selection Procedure Statistics are calculated
      '#######################################################################

      modelstatistics(0, 0) = "S.D. dependent var"
      modelstatistics(1, 0) = "Akaike inf. criterion"
      modelstatistics(2, 0) = "Corrected-AIC"
      modelstatistics(3, 0) = "Bayesian inf. criterion"

      modelstatistics(0, 1) = eModel.DependentVariable.StandardDeviation
      modelstatistics(1, 1) = eModel.GetAkaikeInformationCriterion()
      ' Uses cc as the parameter count, meaning the intercept plus cc-1 regressors, and rr+1 as
      ' the number of observations.
      modelstatistics(2, 1) = sCorrectedAkaikeInformationCriterion(eModel.GetLogLikelihood(), cc, rr + 1)
      modelstatistics(3, 1) = eModel.GetBayesianInformationCriterion()

      modelstatistics(0, 3) = "Mean dependent var"
      modelstatistics(1, 3) = "S.E. of regression"
      modelstatistics(2, 3) = "Sum Squared Resid"
      modelstatistics(3, 3) = "Log Likelihood"

      modelstatistics(0, 4) = eModel.DependentVariable.Mean
      ' The standard deviation of the residual column, taken from cell (0, 0) of the
      ' sMxStandardDeviation result, is what the report calls the regression's standard error.
      modelstatistics(1, 4) = sMxStandardDeviation(Residuals, sMissing)(0, 0)
      modelstatistics(2, 4) = SumSquaredResid
      modelstatistics(3, 4) = eModel.GetLogLikelihood()

      ' Column 2 of the statistics block is left as blank strings between the two label/value
      ' column pairs.
      For j = 0 To 3
        modelstatistics(j, 2) = ""
      Next j

      'putting in globalModelComparisonVector the preliminary data for model selection procedure
      For j = 0 To UBound(globalModelComparisonVector, 1)
        globalModelComparisonVector(j) = Nothing
      Next j

      globalModelComparisonVector(2) = modelstatistics(1, 1)      'Akaik criterion
      globalModelComparisonVector(3) = modelstatistics(2, 1)      'corrected Akaik criterion
      globalModelComparisonVector(4) = modelstatistics(3, 1)      'Bayesian criterion
      ' Slot 7 gets the largest p-value found above, and slot 8 gets cc, which counts the
      ' intercept plus the regressors.
      globalModelComparisonVector(7) = ControlVariable4     'variable exclusion test
      globalModelComparisonVector(8) = cc     'number of regressores
      globalModelComparisonVector(9) = modelstatistics(1, 4)      'S.E of regression
      '#######################################################################

      '#######################################################################
      'matrix concatenation of coefficients output and of model output (of residual stats too)
      '#######################################################################
      sGeneralizedLinearRegression_PoissonLog_Model = sMxBindRows(modelSummary, coeffcientOutput, sMissing)
      sGeneralizedLinearRegression_PoissonLog_Model = sMxBindRows(sGeneralizedLinearRegression_PoissonLog_Model, modelstatistics, sMissing)

    End Function

    ''' <summary>
    ''' Generates the names "Y", "X1" and so on, one per row index up to rr, and fits the Poisson
    ''' model with them. It then returns the helper's predictions from the stored model; the _Model
    ''' function reads only the first cc of these names.
    ''' </summary>
    Public Shared Function sGeneralizedLinearRegression_PoissonLog_Predicted(ByVal TimeSeries As Object(,), Optional ByVal RegressorsOutOfSample As Object = sMissing) As Object
      Dim i As Integer
      Dim rr As Integer                           'rows of TimeSeries
      rr = UBound(TimeSeries, 1)
      Dim VariableNames(0 To rr) As String

      Dim Modelo1 As Object(,)
      sGeneralizedLinearRegression_PoissonLog_Predicted = Nothing

      VariableNames(0) = "Y"

      For i = 1 To rr
        VariableNames(i) = "X" & i
      Next i

      'Building the regression Model
      '###########################################
      Modelo1 = sGeneralizedLinearRegression_PoissonLog_Model(TimeSeries, VariableNames)
      '############################################

      'Applying the model Out of sample
      '###########################################
      Dim ForecastsOutOfSample As Object(,) = Nothing
      ' Supplied out-of-sample regressors are passed through; when the argument is missing, the
      ' helper receives Nothing instead.
      If Not (sIsMissing(RegressorsOutOfSample)) Then
        ForecastsOutOfSample = xGetGeneralizedLinearRegression_PoissonLogPredictedINandOUT(globalGeneralizedLinearModel, RegressorsOutOfSample)
      Else
        ForecastsOutOfSample = xGetGeneralizedLinearRegression_PoissonLogPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
      End If

      sGeneralizedLinearRegression_PoissonLog_Predicted = ForecastsOutOfSample

    End Function
    ''' <summary>
    ''' Same steps and report layout as the Poisson model function, but the fit is a Gamma model
    ''' with a reciprocal link. The shared globalGeneralizedLinearModel and
    ''' globalModelComparisonVector are overwritten in the same way.
    ''' </summary>
    Public Shared Function sGeneralizedLinearRegression_GammaReciprocal_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object()) As Object
      Dim cc As Integer                           'columns of TimeSeries
      Dim rr As Integer                           'rows of TimeSeries
      Dim i As Integer
      Dim j As Integer
      Dim VariableName As String = ""

      Dim DependentVariable As Object
      Dim PredictedVariable As Object

      Dim Residuals As Object
      Dim SquaredResiduals As Object(,)
      Dim SumSquaredResid As Double

      Dim ControlVariable As Double

      Dim Intercept As Object
      ' rr+1 observations and cc columns, with column 0 as the dependent variable.
      rr = UBound(TimeSeries, 1)
      cc = UBound(TimeSeries, 2) + 1

      Dim TimeSeriesOutOfSample As Object(,)

      sGeneralizedLinearRegression_GammaReciprocal_Model = Nothing

      ' Holds a header row, an intercept row, cc-1 regressor rows and a separator row at cc+1.
      Dim coeffcientOutput(0 To cc + 1, 0 To 4) As Object
      Dim coefficientsNames As String()

      Dim RawDataValues(0 To rr) As Double

      '############################################################
      'Using Extreme Optimization for regessing the Model
      '############################################################

      Dim eVariables As Extreme.Statistics.VariableCollection = New Extreme.Statistics.VariableCollection

      ' Each column becomes "X" & i, with "X0" as the dependent variable.
      For i = 0 To cc - 1
        For j = 0 To rr
          RawDataValues(j) = TimeSeries(j, i)
        Next j

        VariableName = "X" & i

        eVariables.Add(New Extreme.Statistics.NumericalVariable(VariableName, RawDataValues))

      Next i

      ReDim coefficientsNames(0 To cc - 2)
      For i = 1 To cc - 1
        coefficientsNames(i - 1) = "X" & i
      Next i

      Dim eModel As Extreme.Statistics.GeneralizedLinearModel = New GeneralizedLinearModel(eVariables, "X0", coefficientsNames)

      ' With a reciprocal link the fitted mean is 1 divided by the linear predictor, so fitted
      ' means are positive only where that predictor stays positive.
      eModel.ModelFamily = ModelFamily.Gamma
      eModel.LinkFunction = LinkFunction.Reciprocal
      eModel.NoIntercept = False

      eModel.Compute()

      ' Replaces any previously stored model; the Gamma _Predicted function reads this field after
      ' its _Model call.
      globalGeneralizedLinearModel = eModel

      'now filling the model statistics matrix
      '#######################################

      coeffcientOutput(0, 0) = "Variable"
      coeffcientOutput(0, 1) = "Coefficient"
      coeffcientOutput(0, 2) = "Std. Error"
      coeffcientOutput(0, 3) = "z-Statistic"
      coeffcientOutput(0, 4) = "P-Value"

      Dim ControlVariable4 As Double = 0

      'Start Filling the coefficient output matrix
      '#####################################################################
      coeffcientOutput(1, 0) = "C"
      ' The intercept is again taken as the first parameter in the collection.
      VariableName = eModel.Parameters.Item(0).Name
      coeffcientOutput(1, 1) = eModel.Parameters(VariableName).Value
      coeffcientOutput(1, 2) = eModel.Parameters(VariableName).StandardError
      coeffcientOutput(1, 3) = eModel.Parameters(VariableName).Statistic
      coeffcientOutput(1, 4) = eModel.Parameters(VariableName).PValue

      ' Tracks the largest p-value over the intercept and all regressors for slot 7 below.
      If coeffcientOutput(1, 4) > ControlVariable4 Then ControlVariable4 = coeffcientOutput(1, 4)

      ' Row i reports "X" & (i - 1) under the label VariablesNames(i - 1).
      For i = 2 To cc
        coeffcientOutput(i, 0) = VariablesNames(i - 1)

        VariableName = "X" & i - 1
        coeffcientOutput(i, 1) = eModel.Parameters(VariableName).Value
        coeffcientOutput(i, 2) = eModel.Parameters(VariableName).StandardError
        coeffcientOutput(i, 3) = eModel.Parameters(VariableName).Statistic
        coeffcientOutput(i, 4) = eModel.Parameters(VariableName).PValue

        If coeffcientOutput(i, 4) > ControlVariable4 Then ControlVariable4 = coeffcientOutput(i, 4)
      Next i
      '#######################################################################

      '#######################################################################
      'Filling the model summary matrix
      '#######################################################################
      Dim modelSummary(0 To 4, 0 To 4) As Object

      modelSummary(0, 0) = "Model:"
      modelSummary(1, 0) = "Dependent Variable:"
      modelSummary(2, 0) = "Method:"
      modelSummary(3, 0) = "Sample:"  'number of complete observations

      ' This 27-character title makes both title-column separators 27 "=" signs wide.
      modelSummary(0, 1) = "Gamma-reciprocal regression"
      modelSummary(1, 1) = VariablesNames(0)
      modelSummary(2, 1) = "Maximum likelihood"
      ' Reports the observation count rr+1.
      modelSummary(3, 1) = rr + 1

      For i = 0 To 3
        For j = 2 To 4
          modelSummary(i, j) = ""
        Next j
      Next i

      '#######################################################################

      coeffcientOutput(cc + 1, 0) = "====================="
      coeffcientOutput(cc + 1, 1) = StrDup(Math.Max(CStr(modelSummary(0, 1)).Length, 21), "=")
      coeffcientOutput(cc + 1, 2) = "==========="
      coeffcientOutput(cc + 1, 3) = "====================="
      coeffcientOutput(cc + 1, 4) = "==========="

      modelSummary(4, 0) = "====================="
      modelSummary(4, 1) = StrDup(Math.Max(CStr(modelSummary(0, 1)).Length, 21), "=")
      modelSummary(4, 2) = "==========="
      modelSummary(4, 3) = "====================="
      modelSummary(4, 4) = "==========="

      Dim modelstatistics(0 To 3, 0 To 4) As Object

      'Calculating the SS Residuals
      '#######################################################################
      Residuals = xFromVector(eModel.Residuals)
      ' The squared residuals build the sum reported as "Sum Squared Resid".
      ReDim SquaredResiduals(0 To UBound(Residuals, 1), 0 To 0)
      SumSquaredResid = 0

      For j = 0 To UBound(Residuals, 1)
        SquaredResiduals(j, 0) = Residuals(j, 0) ^ 2
        SumSquaredResid = SumSquaredResid + SquaredResiduals(j, 0)
      Next j

      'Here the model Selection Procedure Statistics are calculated
      '#######################################################################

      modelstatistics(0, 0) = "S.D. dependent var"
      modelstatistics(1, 0) = "Akaike inf. criterion"
      modelstatistics(2, 0) = "Corrected-AIC"
      modelstatistics(3, 0) = "Bayesian inf. criterion"

      modelstatistics(0, 1) = eModel.DependentVariable.StandardDeviation
      modelstatistics(1, 1) = eModel.GetAkaikeInformationCriterion()
      ' The corrected AIC counts cc parameters over rr+1 observations, as in the Poisson function.
      modelstatistics(2, 1) = sCorrectedAkaikeInformationCriterion(eModel.GetLogLikelihood(), cc, rr + 1)
      modelstatistics(3, 1) = eModel.GetBayesianInformationCriterion()

      modelstatistics(0, 3) = "Mean dependent var"
      modelstatistics(1, 3) = "S.E. of regression"
      modelstatistics(2, 3) = "Sum Squared Resid"
      modelstatistics(3, 3) = "Log Likelihood"

      modelstatistics(0, 4) = eModel.DependentVariable.Mean
      ' The standard deviation of the residuals is reported as the regression's standard error.
      modelstatistics(1, 4) = sMxStandardDeviation(Residuals, sMissing)(0, 0)
      modelstatistics(2, 4) = SumSquaredResid
      modelstatistics(3, 4) = eModel.GetLogLikelihood()

      For j = 0 To 3
        modelstatistics(j, 2) = ""
      Next j

      'putting in globalModelComparisonVector the preliminary data for model selection procedure
      For j = 0 To UBound(globalModelComparisonVector, 1)
        globalModelComparisonVector(j) = Nothing
      Next j

      globalModelComparisonVector(2) = modelstatistics(1, 1)      'Akaik criterion
      globalModelComparisonVector(3) = modelstatistics(2, 1)      'corrected Akaik criterion
      globalModelComparisonVector(4) = modelstatistics(3, 1)      'Bayesian criterion
      globalModelComparisonVector(7) = ControlVariable4     'variable exclusion test
      ' Slot 8 records cc, the intercept plus the cc-1 regressors.
      globalModelComparisonVector(8) = cc     'number of regressores
      globalModelComparisonVector(9) = modelstatistics(1, 4)      'S.E of regression
      '#######################################################################

      '#######################################################################
      'matrix concatenation of coefficients output and of model output (of residual stats too)
      '#######################################################################
      sGeneralizedLinearRegression_GammaReciprocal_Model = sMxBindRows(modelSummary, coeffcientOutput, sMissing)
      sGeneralizedLinearRegression_GammaReciprocal_Model = sMxBindRows(sGeneralizedLinearRegression_GammaReciprocal_Model, modelstatistics, sMissing)

    End Function

    ''' <summary>
    ''' Generates "Y" and "X1" onward as names and refits the Gamma model. It then predicts from the
    ''' stored model, optionally with out-of-sample regressors.
    ''' </summary>
    Public Shared Function sGeneralizedLinearRegression_GammaReciprocal_Predicted(ByVal TimeSeries As Object(,), Optional ByVal RegressorsOutOfSample As Object = sMissing) As Object
      Dim i As Integer
      Dim rr As Integer                           'rows of TimeSeries
      rr = UBound(TimeSeries, 1)
      Dim VariableNames(0 To rr) As String

      Dim Modelo1 As Object(,)
      sGeneralizedLinearRegression_GammaReciprocal_Predicted = Nothing

      VariableNames(0) = "Y"

      For i = 1 To rr
        VariableNames(i) = "X" & i
      Next i

      'Building the regression Model
      '###########################################
      Modelo1 = sGeneralizedLinearRegression_GammaReciprocal_Model(TimeSeries, VariableNames)
      '############################################

      'Applying the model Out of sample
      '###########################################
      Dim ForecastsOutOfSample As Object(,) = Nothing
      ' Nothing is passed to the helper when no out-of-sample regressors are given.
      If Not (sIsMissing(RegressorsOutOfSample)) Then
        ForecastsOutOfSample = xGetGeneralizedLinearRegression_GammaReciprocalPredictedINandOUT(globalGeneralizedLinearModel, RegressorsOutOfSample)
      Else
        ForecastsOutOfSample = xGetGeneralizedLinearRegression_GammaReciprocalPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
      End If

      sGeneralizedLinearRegression_GammaReciprocal_Predicted = ForecastsOutOfSample

    End Function


  End Class

End Class
