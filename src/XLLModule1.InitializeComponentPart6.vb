Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "ADX do not remove"
    ''' <summary>
    ''' These two parameter descriptors carry the BenefitsLiabilityMultipleDecrement prefix, so they
    ''' belong to that function's argument list and not to EndSalaryAssuranceLiability, which is
    ''' declared just below. Match a parameter to its function by the name prefix, never by where it
    ''' sits in this list.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The same rule applies as for xchild2. The prefix says which function owns this argument.
    ''' Being next to the EndSalaryAssuranceLiability fields says nothing.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Every field in this region is declared WithEvents, so Visual Basic wraps it in a property.
    ''' Any Handles clause written against it compiles only while that keyword stays. Assigning a
    ''' new instance moves those handlers from the old object to the new one.
    ''' </summary>
    Private WithEvents FunDesc_sActuarialEndSalaryAssuranceLiability As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each field here stays Nothing until InitializeComponentPart6 runs its matching New line, and
    ''' any member access before that throws NullReferenceException. A field added to this list
    ''' needs its own New line there. The constructor gets Me.components, so every descriptor is
    ''' created with the module's component container.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilitySalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The short suffix x is part of the field identifier as it stands. Renaming it means renaming
    ''' every reference, including the New line in InitializeComponentPart6. Visual Basic ignores
    ''' case when matching identifiers but not spelling.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityxRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthUntilRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthAfterRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityForwardInterestRates As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilityPercentageOfSalaryNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' npxd is the last of twelve parameter fields for EndSalaryAssuranceLiability, which run from
    ''' Salary through npxd. The name is used exactly as declared.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialEndSalaryAssuranceLiabilitynpxd As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This function has the longest parameter group in the list: twenty-five PramDesc fields, from
    ''' cR through xchild3. Several suffixes (c, cR, cSS, g, gR, x, xR) differ by a single letter,
    ''' so check the full suffix before editing one of them.
    ''' </summary>
    Private WithEvents FunDesc_sActuarialRANDBenefitsLiability As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilitycR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilitycSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilitycExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilitySalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' x and xR start the same way, just as x and xRetirement do in EndSalaryAssuranceLiability.
    ''' Each x-prefixed field of this function (x, xR, and xwedding through xchild3) is a separate
    ''' descriptor object.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' g, gR and the later gSS follow the same pattern as the c fields. The plain suffix is the
    ''' start of the longer ones, so a rename needs whole-word matching.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilitygR As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' TableBecomDisab, TableNL, TableDisab and the later TableDep give this function four
    ''' table-suffixed parameter fields. EndSalaryAssuranceLiability declares three table fields.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' valueSS and gSS sit next to cSS above. The shared SS ending does not make them one object;
    ''' each is a separate descriptor with its own New line.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' gSS is the fourteenth field of the function. It is declared and constructed between valueSS
    ''' and isval.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilitygSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' isval stands as written. Nothing in these declarations tells its type or meaning.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Forward is the sixteenth field, between isval and TableDep. EndSalaryAssuranceLiability's
    ''' ForwardInterestRates starts with the same word under a different function name, so a search
    ''' for Forward finds both.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityForward As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' TableDep is declared after isval and Forward, not beside the other three Table fields.
    ''' Declaration order has no effect in Visual Basic, and InitializeComponentPart6 constructs it
    ''' in this same place.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityTableDep As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' PercSalNestEgg is the nineteenth field. It is the last one before the six x-prefixed fields
    ''' that close this function's list.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityPercSalNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The x-prefixed fields from xwedding to xchild3 share suffixes with the MultipleDecrement
    ''' fields at the top of the list. They are still different objects, and changing one never
    ''' changes the other.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' xchildlimit starts with xchild, as xchild1 to xchild3 do. A prefix search for xchild in this
    ''' function therefore returns four fields, not three.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' xpartner sits between xchildlimit and the numbered child fields, both in these declarations
    ''' and in the construction order of InitializeComponentPart6.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This field closes the RANDBenefitsLiability group. FunDesc_sActuarialCashFlowsVector on the
    ''' next declaration starts a new function: in this flat list, a change of name prefix is the
    ''' only mark of a group boundary.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialRANDBenefitsLiabilityxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This function takes one parameter, declared on the next line.
    ''' </summary>
    Private WithEvents FunDesc_sActuarialCashFlowsVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This suffix is also CashFlow, and BenefitsLiabilitiesVector uses the same suffix for its own
    ''' parameter. The two descriptors are distinct instances, so edits to one do not carry over.
    ''' </summary>
    Private WithEvents PramDesc_sActuarialCashFlowsVectorCashFlow As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' BenefitsLiabilitiesVector, with plural Liabilities, is a different function from
    ''' RANDBenefitsLiability and BenefitsLiabilityMultipleDecrement. Its single parameter field
    ''' follows directly.
    ''' </summary>
    Private WithEvents FunDesc_sActuarialBenefitsLiabilitiesVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sActuarialBenefitsLiabilitiesVectorCashFlow As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The price-process functions come in RAND_ and FIT_ pairs. Each RAND_ function lists its
    ''' process inputs, and its FIT_ twin takes a single PriceSeries parameter. Each side owns its
    ''' own descriptor objects.
    ''' </summary>
    Private WithEvents FunDesc_sRAND_GeometricBrownianMotionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' LastPrice is the first field of all four RAND_ process groups. There are four separate
    ''' LastPrice descriptor objects, one per RAND_ function.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricBrownianMotionProcessLastPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Drift appears only in the geometric Brownian motion group. The reversion groups declare
    ''' LongRunAverage and MeanReversionRate and have no Drift field.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricBrownianMotionProcessDrift As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Volatility also appears in the arithmetic mean-reversion group. The geometric mean- and
    ''' curve-reversion groups declare no Volatility field and have ReturnsStandardDeviation and
    ''' ErrorStandardDeviation.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricBrownianMotionProcessVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' dt is kept lowercase in the identifier, like the dt fields of the other RAND_ processes.
    ''' Since Visual Basic matches names without regard to case, a second field differing only in
    ''' case would clash.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricBrownianMotionProcessdt As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The FIT_ descriptor follows its RAND_ group directly. InitializeComponentPart6 keeps the
    ''' same pairing: it constructs the RAND_ function, then its four parameters, then the FIT_
    ''' function and its PriceSeries.
    ''' </summary>
    Private WithEvents FunDesc_sFIT_GeometricBrownianMotionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' There are four FIT_ functions, and each has its own PriceSeries field. The four are distinct
    ''' objects even though their suffixes match.
    ''' </summary>
    Private WithEvents PramDesc_sFIT_GeometricBrownianMotionProcessPriceSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the arithmetic mean-reversion pair: five inputs on the RAND_ side and one
    ''' PriceSeries on the FIT_ side.
    ''' </summary>
    Private WithEvents FunDesc_sRAND_ArithmeticMeanReversionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' As in every RAND_ process group, LastPrice comes first. InitializeComponentPart6 constructs
    ''' it right after the RAND_ function descriptor.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_ArithmeticMeanReversionProcessLastPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' LongRunAverage and MeanReversionRate first appear here. Both geometric reversion groups
    ''' below repeat these suffixes in the same second and third positions.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_ArithmeticMeanReversionProcessLongRunAverage As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_ArithmeticMeanReversionProcessMeanReversionRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_ArithmeticMeanReversionProcessVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' dt is the fifth and last input of this group. In the geometric mean- and curve-reversion
    ''' groups dt is also fifth, but ErrorStandardDeviation follows it.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_ArithmeticMeanReversionProcessdt As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sFIT_ArithmeticMeanReversionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFIT_ArithmeticMeanReversionProcessPriceSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The geometric mean-reversion RAND_ function has six inputs. It adds ErrorStandardDeviation
    ''' next to ReturnsStandardDeviation, and the two are separate parameters.
    ''' </summary>
    Private WithEvents FunDesc_sRAND_GeometricMeanReversionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sRAND_GeometricMeanReversionProcessLastPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricMeanReversionProcessLongRunAverage As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricMeanReversionProcessMeanReversionRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ReturnsStandardDeviation is in the fourth position, where the arithmetic group has
    ''' Volatility.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricMeanReversionProcessReturnsStandardDeviation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' dt sits between the two standard-deviation fields. The standard-deviation inputs are
    ''' therefore not next to each other, either in declaration order or in construction order.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricMeanReversionProcessdt As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricMeanReversionProcessErrorStandardDeviation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The FIT_ side again has the single parameter PriceSeries, whatever the number of inputs on
    ''' the RAND_ side.
    ''' </summary>
    Private WithEvents FunDesc_sFIT_GeometricMeanReversionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFIT_GeometricMeanReversionProcessPriceSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The geometric curve-reversion RAND_ function has the same six inputs as geometric mean
    ''' reversion plus CurvePoint, seven in all. The descriptors are separate instances even where
    ''' the suffixes match.
    ''' </summary>
    Private WithEvents FunDesc_sRAND_GeometricCurveReversionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each field from here down to the FIT_ pair repeats a suffix from the geometric
    ''' mean-reversion group. Only the function part of the name, CurveReversion versus
    ''' MeanReversion, tells them apart.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessLastPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessLongRunAverage As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessMeanReversionRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessReturnsStandardDeviation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessdt As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessErrorStandardDeviation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CurvePoint is declared after ErrorStandardDeviation, so it is the last RAND_ input in both
    ''' declaration and construction order. No other function in this region has a CurvePoint field.
    ''' </summary>
    Private WithEvents PramDesc_sRAND_GeometricCurveReversionProcessCurvePoint As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sFIT_GeometricCurveReversionProcess As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFIT_GeometricCurveReversionProcessPriceSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The regression functions come in Model and Predicted pairs. Model takes TimeSeries and
    ''' VariablesNames. Predicted takes TimeSeries and RegressorsOutOfSample.
    ''' </summary>
    Private WithEvents FunDesc_sMultipleLinearRegression_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' TimeSeries is the most reused suffix in the region. The regression, transform,
    ''' autocorrelation, missing-value, tendency, Holt-Winters, simple forecast and ARIMA functions
    ''' each declare their own TimeSeries descriptor.
    ''' </summary>
    Private WithEvents PramDesc_sMultipleLinearRegression_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' VariablesNames appears only on the Model side of a regression pair. The Predicted side has
    ''' RegressorsOutOfSample in that second position.
    ''' </summary>
    Private WithEvents PramDesc_sMultipleLinearRegression_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sMultipleLinearRegression_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sMultipleLinearRegression_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sMultipleLinearRegression_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Logistic regression repeats the same Model and Predicted parameter layout as multiple linear
    ''' regression, but with its own descriptor objects.
    ''' </summary>
    Private WithEvents FunDesc_sLogisticRegression_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sLogisticRegression_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sLogisticRegression_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sLogisticRegression_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sLogisticRegression_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sLogisticRegression_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' TimeSeriesFrequency takes one parameter, TimeStamp, rather than a TimeSeries like its
    ''' neighbours.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesFrequency As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' TimeStamp is a separate suffix from FirstColumnIsTimeStamp, and separate from the
    ''' GetTimeStamp and ExcludeTimeStamp function names. A search for TimeStamp returns all of
    ''' these.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesFrequencyTimeStamp As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' TimeSeriesTransform declares two parameter fields, TimeSeries first and TransformationString
    ''' second, and InitializeComponentPart6 constructs them in that order.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesTransform As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesTransformTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This function is the only one in the list with a parameter named TransformationString.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesTransformTransformationString As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Autocorrelation, partial autocorrelation and correlogram each take a TimeSeries and an Order
    ''' parameter. Each keeps its own pair of descriptors.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesAutocorrelationFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesAutocorrelationFunctionTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Order is the second field of the autocorrelation, partial autocorrelation and correlogram
    ''' functions. The three Order descriptors are separate objects, each constructed right after
    ''' its TimeSeries partner.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesAutocorrelationFunctionOrder As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesPartialAutocorrelationFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesPartialAutocorrelationFunctionTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesPartialAutocorrelationFunctionOrder As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Correlogram ends this trio. Its two fields use the same suffixes as the autocorrelation and
    ''' partial autocorrelation pairs.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesCorrelogram As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesCorrelogramTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesCorrelogramOrder As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This function takes one parameter whose suffix is the lowercase word arg.
    ''' </summary>
    Private WithEvents FunDesc_sReplaceAnyMissingValueToDefaultMissingValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The suffix is joined straight onto the function name, so the identifier ends
    ''' DefaultMissingValuearg. Visual Basic would accept any letter case in a reference, but the
    ''' letters themselves must match exactly.
    ''' </summary>
    Private WithEvents PramDesc_sReplaceAnyMissingValueToDefaultMissingValuearg As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The header and time-stamp helpers from here to TimeSeriesIncludeHeader mostly take a single
    ''' TimeSeries. GetTimeStamp adds FirstRowIsHeader. IncludeHeader instead takes
    ''' TimeSeriesWithoutHeader and header.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesExcludeHeader As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' ExcludeHeader, GetHeader and ExcludeTimeStamp each declare a single TimeSeries field. These
    ''' are three separate descriptor objects.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesExcludeHeaderTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesGetHeader As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesGetHeaderTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' GetTimeStamp is the only function in this header group with a FirstRowIsHeader field. The
    ''' missing-value functions and ReturnsFromPrices each declare their own.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesGetTimeStamp As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesGetTimeStampTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesGetTimeStampFirstRowIsHeader As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesExcludeTimeStamp As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesExcludeTimeStampTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesIncludeHeader As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' TimeSeriesWithoutHeader starts with TimeSeries but is a different suffix. It is the one
    ''' parameter in this group not named exactly TimeSeries, apart from header.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesIncludeHeaderTimeSeriesWithoutHeader As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The lowercase suffix header makes the identifier end in IncludeHeaderheader. Visual Basic
    ''' ignores case, so no field can be added here that differs from this one only in case.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesIncludeHeaderheader As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The three missing-value functions all take TimeSeries and FirstRowIsHeader. Only
    ''' ReplaceWithValue adds a third parameter, ValueForMissingValues.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesMissingValuesOmit As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Omit, RepeatLastValue and ReplaceWithValue are declared in that order and constructed in
    ''' that order. Each has its own TimeSeries and FirstRowIsHeader objects.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesMissingValuesOmitTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesMissingValuesOmitFirstRowIsHeader As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesMissingValuesRepeatLastValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesMissingValuesRepeatLastValueTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesMissingValuesRepeatLastValueFirstRowIsHeader As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesMissingValuesReplaceWithValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' ReplaceWithValue first repeats the TimeSeries and FirstRowIsHeader order of the two
    ''' functions above, then adds its extra field.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesMissingValuesReplaceWithValueTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesMissingValuesReplaceWithValueFirstRowIsHeader As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' No other function in this region declares ValueForMissingValues.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesMissingValuesReplaceWithValueValueForMissingValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ReturnsFromPrices has four parameters. Along with FirstRowIsHeader, it adds
    ''' FirstColumnIsTimeStamp and ContinuousOrSimple.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesReturnsFromPrices As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesReturnsFromPricesTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesReturnsFromPricesFirstRowIsHeader As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' FirstColumnIsTimeStamp is declared only here. No other function in this region has a field
    ''' with that suffix.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesReturnsFromPricesFirstColumnIsTimeStamp As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ContinuousOrSimple is the fourth and last field of this function. It is constructed right
    ''' after FirstColumnIsTimeStamp.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesReturnsFromPricesContinuousOrSimple As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The linear tendency function is declared here with its Predicted form first, while its Model
    ''' form comes after the cubic group. The order of field declarations has no effect in Visual
    ''' Basic, so this order ties nothing together.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesLinearTimeTendency_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Every tendency descriptor from here to the linear Model uses the same two suffixes,
    ''' TimeSeries then ForecastPeriods, and this Predicted half starts that pattern.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesLinearTimeTendency_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesLinearTimeTendency_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Model functions for linear, quadratic and cubic tendency also take ForecastPeriods, just
    ''' like their Predicted counterparts.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesQuadraticTimeTendency_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Quadratic and cubic tendency are each declared Model first and then Predicted. That is the
    ''' reverse of the layout of the linear pair.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesQuadraticTimeTendency_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesQuadraticTimeTendency_ModelForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesQuadraticTimeTendency_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesCubicTimeTendency_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesCubicTimeTendency_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesCubicTimeTendency_ModelForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesCubicTimeTendency_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesCubicTimeTendency_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesCubicTimeTendency_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the Model half of the linear tendency pair; its Predicted half is declared at the
    ''' start of the tendency block.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesLinearTimeTendency_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' InitializeComponentPart6 constructs this Model descriptor after the cubic Predicted group,
    ''' matching where it is declared. The linear Model and Predicted objects are therefore not
    ''' created back to back.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesLinearTimeTendency_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesLinearTimeTendency_ModelForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Multiplicative and additive Holt-Winters each have six parameters: TimeSeries, Alpha, Beta,
    ''' Gamma, SeasonalCycle and ForecastPeriods.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' All three Holt-Winters groups have TimeSeries first and ForecastPeriods last.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedAlpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedBeta As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' In both seasonal Holt-Winters groups Gamma sits between Beta and SeasonalCycle, and each
    ''' group owns its own Gamma descriptor.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedGamma As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedSeasonalCycle As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The additive group repeats the multiplicative suffixes in the same order. Only
    ''' Multiplicative versus Additive in the name keeps these twelve fields apart.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesHoltWintersAdditive_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersAdditive_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersAdditive_PredictedAlpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersAdditive_PredictedBeta As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersAdditive_PredictedGamma As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersAdditive_PredictedSeasonalCycle As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersAdditive_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This Holt-Winters variant has four parameters. It has no Gamma and no SeasonalCycle.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The four fields are TimeSeries, Alpha, Beta and ForecastPeriods, declared and constructed in
    ''' that order.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedAlpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedBeta As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' LastValue and HistoricalMean take TimeSeries and ForecastPeriods. MovingAverage adds
    ''' AveragePeriods between those two.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesLastValue_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' LastValue, HistoricalMean and MovingAverage are each declared only in a Predicted form. No
    ''' Model descriptor for them is declared in this region.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesLastValue_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesLastValue_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesHistoricalMean_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesHistoricalMean_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesHistoricalMean_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesMovingAverage_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesMovingAverage_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesMovingAverage_PredictedAveragePeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesMovingAverage_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sTimeSeriesARIMA_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_ModelAR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_ModelI As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_ModelMA As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Predicted descriptor repeats the Model's four suffixes and adds ForecastPeriods as a
    ''' fifth. That makes nine ARIMA parameter fields in all.
    ''' </summary>
    Private WithEvents FunDesc_sTimeSeriesARIMA_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_PredictedAR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_PredictedI As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sTimeSeriesARIMA_PredictedMA As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ForecastPeriods comes last here, as it does in every tendency, Holt-Winters and simple
    ''' forecast group above.
    ''' </summary>
    Private WithEvents PramDesc_sTimeSeriesARIMA_PredictedForecastPeriods As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' JarqueBera and AndersonDarling each come as a statistic function and a PValue function. All
    ''' four take one Sample parameter, each with its own descriptor.
    ''' </summary>
    Private WithEvents FunDesc_sJarqueBera As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sJarqueBeraSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each PValue function descriptor is declared right after its statistic's Sample field.
    ''' InitializeComponentPart6 constructs them in this same alternating function-then-parameter
    ''' order.
    ''' </summary>
    Private WithEvents FunDesc_sJarqueBeraPValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sJarqueBeraPValueSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sAndersonDarling As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sAndersonDarlingSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sAndersonDarlingPValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' AndersonDarlingPValue closes the four test functions. Its parameter field is the function
    ''' name with Sample appended.
    ''' </summary>
    Private WithEvents PramDesc_sAndersonDarlingPValueSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The information criteria differ in parameter count. AkaikeInformationCriterion takes two,
    ''' while the corrected form and HannanQuinn each add SampleSize.
    ''' </summary>
    Private WithEvents FunDesc_sAkaikeInformationCriterion As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' MaximumLoglikelihoodValue has a lowercase l inside loglikelihood, while the HannanQuinn
    ''' field has LogLikelihood. Case-insensitive matching does not join them, because the rest of
    ''' the text differs.
    ''' </summary>
    Private WithEvents PramDesc_sAkaikeInformationCriterionMaximumLoglikelihoodValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' NumberOfParameters is the second field in all three information-criterion groups.
    ''' </summary>
    Private WithEvents PramDesc_sAkaikeInformationCriterionNumberOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sCorrectedAkaikeInformationCriterion As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sCorrectedAkaikeInformationCriterionMaximumLoglikelihoodValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sCorrectedAkaikeInformationCriterionNumberOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' SampleSize is the third and last field of the corrected Akaike group. It is constructed
    ''' after NumberOfParameters.
    ''' </summary>
    Private WithEvents PramDesc_sCorrectedAkaikeInformationCriterionSampleSize As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' HannanQuinn has three fields, the same number as the corrected Akaike criterion.
    ''' </summary>
    Private WithEvents FunDesc_sHannanQuinnInformationCriterion As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' HannanQuinn names its first parameter LogLikelihood, whereas both Akaike functions use
    ''' MaximumLoglikelihoodValue. Keep the suffixes as they are when matching the fields.
    ''' </summary>
    Private WithEvents PramDesc_sHannanQuinnInformationCriterionLogLikelihood As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sHannanQuinnInformationCriterionNumberOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sHannanQuinnInformationCriterionSampleSize As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sSummary takes data and ByCol. sMode, sEmpiricalDensity and sHistogram each take a single
    ''' data parameter; the suffix is lowercase data for sMode and Data for the other two.
    ''' </summary>
    Private WithEvents FunDesc_sSummary As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The suffix data is lowercase here. Visual Basic matches names without regard to case, so a
    ''' reference spelled sSummaryData still binds to this field.
    ''' </summary>
    Private WithEvents PramDesc_sSummarydata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ByCol is the second and last sSummary field. No other function here declares it.
    ''' </summary>
    Private WithEvents PramDesc_sSummaryByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sMode As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sModedata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sEmpiricalDensity As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sEmpiricalDensityData As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sHistogram As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sHistogramData As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CAPM_FIT has four parameters: RiskFreeRate, MarketPortfolioReturns, AssetReturns and
    ''' AssetNames.
    ''' </summary>
    Private WithEvents FunDesc_sCAPM_FIT As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' RiskFreeRate appears in CAPM_FIT, CAPM_ExpectedReturn and APT_ExpectedReturn, and again in
    ''' several Futures groups. Each of them is its own descriptor object.
    ''' </summary>
    Private WithEvents PramDesc_sCAPM_FITRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sCAPM_FITMarketPortfolioReturns As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' AssetReturns and AssetNames appear in both CAPM_FIT and APT_FIT, with AssetReturns before
    ''' AssetNames in each, as separate objects.
    ''' </summary>
    Private WithEvents PramDesc_sCAPM_FITAssetReturns As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sCAPM_FITAssetNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CAPM_ExpectedReturn has three parameter fields: RiskFreeRate, ExpectedMarketPorfolioReturn
    ''' and AssetBeta.
    ''' </summary>
    Private WithEvents FunDesc_sCAPM_ExpectedReturn As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sCAPM_ExpectedReturnRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The identifier is spelled ExpectedMarketPorfolioReturn. Any reference to it has to use that
    ''' exact spelling.
    ''' </summary>
    Private WithEvents PramDesc_sCAPM_ExpectedReturnExpectedMarketPorfolioReturn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sCAPM_ExpectedReturnAssetBeta As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' APT_FIT has five parameters. It ends with PercentualExplained, which has no counterpart in
    ''' CAPM_FIT.
    ''' </summary>
    Private WithEvents FunDesc_sAPT_FIT As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' APT_FIT lists its explanatory-index pair before the asset pair. CAPM_FIT instead starts with
    ''' RiskFreeRate and MarketPortfolioReturns.
    ''' </summary>
    Private WithEvents PramDesc_sAPT_FITExplanatoryIndexReturns As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ExplanatoryIndexNames follows ExplanatoryIndexReturns. This is the same returns-then-names
    ''' order as the AssetReturns and AssetNames fields after it.
    ''' </summary>
    Private WithEvents PramDesc_sAPT_FITExplanatoryIndexNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAPT_FITAssetReturns As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAPT_FITAssetNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAPT_FITPercentualExplained As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' APT_ExpectedReturn takes vectors of index betas and expected index returns, where
    ''' CAPM_ExpectedReturn takes a single AssetBeta.
    ''' </summary>
    Private WithEvents FunDesc_sAPT_ExpectedReturn As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Like CAPM_ExpectedReturn, APT_ExpectedReturn has three fields, with RiskFreeRate first.
    ''' </summary>
    Private WithEvents PramDesc_sAPT_ExpectedReturnRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAPT_ExpectedReturnExplanatoryIndexBetas As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ExpectedExplanatoryIndexReturns starts with Expected, and APT_FIT's ExplanatoryIndexReturns
    ''' does not. They are separate fields of separate functions.
    ''' </summary>
    Private WithEvents PramDesc_sAPT_ExpectedReturnExpectedExplanatoryIndexReturns As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' AmortizationSchedule has nine parameters. AccumulationSchedule below has seven, with
    ''' FutureValue in place of PresentValue and neither FirstPayment nor FaceValue.
    ''' </summary>
    Private WithEvents FunDesc_sAmortizationSchedule As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' AmortizationScheme is first here. AccumulationSchedule puts AccumulationScheme in the same
    ''' first position.
    ''' </summary>
    Private WithEvents PramDesc_sAmortizationScheduleAmortizationScheme As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAmortizationSchedulePresentValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Both schedule functions list InterestRate, NumberOfPayments, FrequencyName and
    ''' PaymentsIntervals in the same order, each as its own object.
    ''' </summary>
    Private WithEvents PramDesc_sAmortizationScheduleInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAmortizationScheduleNumberOfPayments As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAmortizationScheduleFrequencyName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAmortizationSchedulePaymentsIntervals As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' FirstPayment and FaceValue sit between PaymentsIntervals and PaymentGrowthRate, and only
    ''' AmortizationSchedule declares them.
    ''' </summary>
    Private WithEvents PramDesc_sAmortizationScheduleFirstPayment As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAmortizationScheduleFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' PaymentGrowthRate is last in both schedule functions: ninth here and seventh in
    ''' AccumulationSchedule.
    ''' </summary>
    Private WithEvents PramDesc_sAmortizationSchedulePaymentGrowthRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sAccumulationSchedule As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sAccumulationScheduleAccumulationScheme As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAccumulationScheduleFutureValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAccumulationScheduleInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAccumulationScheduleNumberOfPayments As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' FrequencyName is the fifth field in both schedule functions, and each function has its own
    ''' FrequencyName object.
    ''' </summary>
    Private WithEvents PramDesc_sAccumulationScheduleFrequencyName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAccumulationSchedulePaymentsIntervals As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sAccumulationSchedulePaymentGrowthRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The coupon bond, inflation-indexed note, floating-rate note and inverse floater all start
    ''' with FaceValue and TimeToMaturity. Each then lists its own coupon and yield inputs.
    ''' </summary>
    Private WithEvents FunDesc_sBonds_CouponBondPrice As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' FaceValue is the first field of all five bond functions in this region, sBonds_Consol
    ''' included.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_CouponBondPriceFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_CouponBondPriceTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CouponYield is third in both CouponBondPrice and InflationIndexedNotePrice. The
    ''' floating-rate note and the inverse floater have CouponMarketReferenceYieldVector in that
    ''' position.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_CouponBondPriceCouponYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' YearsBetweenCoupons is next to last in all five bond groups, sBonds_Consol included.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_CouponBondPriceYearsBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' MarketForwardYieldForEachCouponVector ends the coupon bond, floating-rate note and inverse
    ''' floater groups. The inflation-indexed note ends with a longer suffix that inserts
    ''' InflationSpread.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_CouponBondPriceMarketForwardYieldForEachCouponVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents FunDesc_sBonds_InflationIndexedNotePrice As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sBonds_InflationIndexedNotePriceFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InflationIndexedNotePriceTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InflationIndexedNotePriceCouponYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InflationIndexedNotePriceYearsBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the longest parameter suffix among the bond fields. It has to match exactly wherever
    ''' the field is referenced.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_InflationIndexedNotePriceMarketForwardInflationSpreadYieldForEachCouponVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The floating-rate note has six fields, one more than the coupon bond. In place of
    ''' CouponYield it declares both a reference-yield vector and CouponSpreadYield.
    ''' </summary>
    Private WithEvents FunDesc_sBonds_FloatingRateNotePrice As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sBonds_FloatingRateNotePriceFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_FloatingRateNotePriceTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The floating-rate note and the inverse floater both take a CouponMarketReferenceYieldVector.
    ''' The floater then adds CouponSpreadYield, while the inverse floater adds CouponFixedRate.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_FloatingRateNotePriceCouponMarketReferenceYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_FloatingRateNotePriceCouponSpreadYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_FloatingRateNotePriceYearsBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_FloatingRateNotePriceMarketForwardYieldForEachCouponVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The inverse floater also has six fields, in the same order as the floating-rate note, except
    ''' that CouponFixedRate takes the fourth position.
    ''' </summary>
    Private WithEvents FunDesc_sBonds_InverseFloaterPrice As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sBonds_InverseFloaterPriceFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InverseFloaterPriceTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InverseFloaterPriceCouponMarketReferenceYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InverseFloaterPriceCouponFixedRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InverseFloaterPriceYearsBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_InverseFloaterPriceMarketForwardYieldForEachCouponVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sBonds_Consol takes no TimeToMaturity. Its four parameters are FaceValue, CouponRate,
    ''' YearsBetweenCoupons and MarketYieldRate.
    ''' </summary>
    Private WithEvents FunDesc_sBonds_Consol As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sBonds_ConsolFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Only Consol uses the suffix CouponRate. The other bond groups have CouponYield,
    ''' CouponSpreadYield or CouponFixedRate.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_ConsolCouponRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sBonds_ConsolYearsBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' MarketYieldRate is the last Consol field. Each of the other bond groups ends with a suffix
    ''' ending in Vector.
    ''' </summary>
    Private WithEvents PramDesc_sBonds_ConsolMarketYieldRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The forward-price functions share AssetPrice, RiskFreeRate and TimeToMaturity. The
    ''' income-yield, present-value-income and currency forms add their own inputs on top.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardPrice As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' ForwardPrice has three fields, AssetPrice, RiskFreeRate and TimeToMaturity. The two income
    ''' variants repeat them in that order before adding their own.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardPriceAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' TimeToMaturity is last in ForwardPrice. The income variants put it third and add their own
    ''' fields after it.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardPriceTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Its four parameter fields are ExchangeRate_DomesticForeign, DomesticRiskFreeRate,
    ''' ForeignRiskFreeRate and TimeToMaturity. TimeToMaturity is the only suffix it shares with
    ''' ForwardPrice.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_CurrencyForwardPrice As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The underscore in ExchangeRate_DomesticForeign is part of the identifier.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_CurrencyForwardPriceExchangeRate_DomesticForeign As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_CurrencyForwardPriceDomesticRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' DomesticRiskFreeRate and ForeignRiskFreeRate, second and third here, both end in
    ''' RiskFreeRate. A search for that suffix finds them along with every plain RiskFreeRate field.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_CurrencyForwardPriceForeignRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_CurrencyForwardPriceTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has five fields: the three ForwardPrice suffixes, then PresentValueStorageCosts
    ''' and PresentValueIncome.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardPriceIncomePresentValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomePresentValueAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomePresentValueRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomePresentValueTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Only this group declares PresentValueStorageCosts. ForwardValuationIncomePresentValue has
    ''' PresentValueIncome but no storage-cost field.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueStorageCosts As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueIncome As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ForwardPriceIncomeYield has four fields. Its last, IncomeYield, repeats the end of the
    ''' function name, so that identifier contains IncomeYield twice.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardPriceIncomeYield As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomeYieldAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomeYieldRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomeYieldTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardPriceIncomeYieldIncomeYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The valuation functions from here to ForwardValuationIncomePresentValue each end with an
    ''' IsLong parameter, and each keeps its own IsLong descriptor.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardValuation As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' ForwardValuation has five fields: AgreedForwardPrice first, then the three ForwardPrice
    ''' suffixes, then IsLong.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardValuationAgreedForwardPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' IsLong is the last field of ForwardValuation. The same suffix also ends
    ''' EurodollarFutureProfit.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardValuationIsLong As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The income-yield valuation has six fields: ForwardValuation's four leading suffixes, then
    ''' IncomeYield, then IsLong.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardValuationIncomeYield As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomeYieldAgreedForwardPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomeYieldAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomeYieldRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomeYieldTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomeYieldIncomeYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomeYieldIsLong As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This function compares an agreed forward price with a current one. It takes no AssetPrice,
    ''' unlike the other forward valuations.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardValuationAgreedVsCurrent As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' AgreedForwardPrice and CurrentForwardPrice are the first two fields. No other group declares
    ''' CurrentForwardPrice.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardValuationAgreedVsCurrentAgreedForwardPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationAgreedVsCurrentCurrentForwardPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationAgreedVsCurrentRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationAgreedVsCurrentTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationAgreedVsCurrentIsLong As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' ForwardValuationIncomePresentValue has six fields, with PresentValueIncome just before
    ''' IsLong.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardValuationIncomePresentValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomePresentValueAgreedForwardPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomePresentValueAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomePresentValueRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomePresentValueTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomePresentValuePresentValueIncome As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardValuationIncomePresentValueIsLong As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The FRA valuation has seven parameters and ends with IsReceivingFloatingPayingFixed rather
    ''' than IsLong.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_ForwardRateAgreementValuation As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Notional is the first of the seven FRA fields, and no other group here declares it.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationNotional As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The underscores in AgreedForwardRate_FirstToFinalMaturity and
    ''' CurrentForwardRate_FirstToFinalMaturity are part of the identifiers. The two names differ
    ''' only in their first word.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationAgreedForwardRate_FirstToFinalMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationCurrentForwardRate_FirstToFinalMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' DaysToFirstMaturity and DaysToFinalMaturity are fourth and fifth. They differ only in First
    ''' versus Final, so edit them by full name.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationDaysToFirstMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationDaysToFinalMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' RiskFreeContinuousRate_TodayToFinalMaturity is the sixth field, the last one before
    ''' IsReceivingFloatingPayingFixed.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationRiskFreeContinuousRate_TodayToFinalMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_ForwardRateAgreementValuationIsReceivingFloatingPayingFixed As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' EurodollarFutureProfit has four parameters, from NumberOfContracts through IsLong.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_EurodollarFutureProfit As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' NumberOfContracts is declared only in EurodollarFutureProfit.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_EurodollarFutureProfitNumberOfContracts As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' AgreedForwardRate and CurrentForwardRate here have no underscore tail, unlike the FRA fields
    ''' that start the same way.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_EurodollarFutureProfitAgreedForwardRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_EurodollarFutureProfitCurrentForwardRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' IsLong is the fourth field here. Five functions in this Futures block end with an IsLong
    ''' field.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_EurodollarFutureProfitIsLong As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' FuturesPriceTBond has nine parameters. FuturesValuationTBond below repeats all nine and adds
    ''' AgreedFuturesPrice in front, ten in all.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_FuturesPriceTBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' FutureDaysToMaturity and RiskFreeRate open the group. The seven fields after them all have
    ''' suffixes starting with CTD.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondFutureDaysToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' RiskFreeRate is second here and third in FuturesValuationTBond, and the two are separate
    ''' objects.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CTD part of these suffixes stands as written, and it appears in both T-bond groups.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDConversionFactor As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDDaysFromPreviousCoupon As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CTDDaysBetweenNextCouponAndFutureMaturity and CTDDaysBetweenCoupons both start with
    ''' CTDDaysBetween, so a prefix search returns both.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenNextCouponAndFutureMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDCurrentQuotedPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CTDFaceValue is the ninth and last field. The same suffix closes FuturesValuationTBond.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesPriceTBondCTDFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' FuturesValuationTBond keeps a separate descriptor for each of its ten parameters. Editing
    ''' the matching field of FuturesPriceTBond does not change these.
    ''' </summary>
    Private WithEvents FunDesc_sFutures_FuturesValuationTBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' AgreedFuturesPrice is the one field FuturesValuationTBond has that FuturesPriceTBond lacks.
    ''' It is constructed first, right after the function descriptor.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondAgreedFuturesPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondFutureDaysToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDConversionFactor As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDDaysFromPreviousCoupon As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenNextCouponAndFutureMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenCoupons As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDCurrentQuotedPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' CTDFaceValue ends the T-bond valuation group. InitializeComponentPart6 constructs the
    ''' Vasicek function descriptor right after this field.
    ''' </summary>
    Private WithEvents PramDesc_sFutures_FuturesValuationTBondCTDFaceValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Vasicek zero-coupon bond function descriptor is declared here. The parameter field after
    ''' it follows the same FunDesc and PramDesc naming rule.
    ''' </summary>
    Private WithEvents FunDesc_sInterestRatesVasicek_PriceZeroCouponBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' SpeedOfMeanReversion is the parameter descriptor declared for the Vasicek function. Like
    ''' every field here, it is Nothing until InitializeComponentPart6 assigns it.
    ''' </summary>
    Private WithEvents PramDesc_sInterestRatesVasicek_PriceZeroCouponBondSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region 'ADX do not remove

    Private Sub InitializeComponentPart6()
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilitySalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityxRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthUntilRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthAfterRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityForwardInterestRates = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilityPercentageOfSalaryNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialEndSalaryAssuranceLiabilitynpxd = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sActuarialRANDBenefitsLiability = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilitycR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilitycSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilitycExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilitySalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilitygR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilitygSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityForward = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityTableDep = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityPercSalNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sActuarialRANDBenefitsLiabilityxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sActuarialCashFlowsVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sActuarialCashFlowsVectorCashFlow = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sActuarialBenefitsLiabilitiesVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sActuarialBenefitsLiabilitiesVectorCashFlow = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricBrownianMotionProcessLastPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricBrownianMotionProcessDrift = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricBrownianMotionProcessVolatility = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricBrownianMotionProcessdt = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFIT_GeometricBrownianMotionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFIT_GeometricBrownianMotionProcessPriceSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sRAND_ArithmeticMeanReversionProcessLastPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_ArithmeticMeanReversionProcessLongRunAverage = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_ArithmeticMeanReversionProcessMeanReversionRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_ArithmeticMeanReversionProcessVolatility = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_ArithmeticMeanReversionProcessdt = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFIT_ArithmeticMeanReversionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFIT_ArithmeticMeanReversionProcessPriceSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricMeanReversionProcessLastPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricMeanReversionProcessLongRunAverage = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricMeanReversionProcessMeanReversionRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricMeanReversionProcessReturnsStandardDeviation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricMeanReversionProcessdt = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricMeanReversionProcessErrorStandardDeviation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFIT_GeometricMeanReversionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFIT_GeometricMeanReversionProcessPriceSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessLastPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessLongRunAverage = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessMeanReversionRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessReturnsStandardDeviation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessdt = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessErrorStandardDeviation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sRAND_GeometricCurveReversionProcessCurvePoint = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFIT_GeometricCurveReversionProcess = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFIT_GeometricCurveReversionProcessPriceSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sMultipleLinearRegression_Model = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sMultipleLinearRegression_ModelTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sMultipleLinearRegression_ModelVariablesNames = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sMultipleLinearRegression_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sMultipleLinearRegression_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sMultipleLinearRegression_PredictedRegressorsOutOfSample = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sLogisticRegression_Model = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sLogisticRegression_ModelTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sLogisticRegression_ModelVariablesNames = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sLogisticRegression_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sLogisticRegression_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sLogisticRegression_PredictedRegressorsOutOfSample = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesFrequency = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesFrequencyTimeStamp = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesTransform = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesTransformTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesTransformTransformationString = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesAutocorrelationFunction = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesAutocorrelationFunctionTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesAutocorrelationFunctionOrder = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesPartialAutocorrelationFunction = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesPartialAutocorrelationFunctionTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesPartialAutocorrelationFunctionOrder = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesCorrelogram = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesCorrelogramTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesCorrelogramOrder = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sReplaceAnyMissingValueToDefaultMissingValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sReplaceAnyMissingValueToDefaultMissingValuearg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesExcludeHeader = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesExcludeHeaderTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesGetHeader = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesGetHeaderTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesGetTimeStamp = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesGetTimeStampTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesGetTimeStampFirstRowIsHeader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesExcludeTimeStamp = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesExcludeTimeStampTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesIncludeHeader = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesIncludeHeaderTimeSeriesWithoutHeader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesIncludeHeaderheader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesMissingValuesOmit = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesOmitTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesOmitFirstRowIsHeader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesMissingValuesRepeatLastValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesRepeatLastValueTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesRepeatLastValueFirstRowIsHeader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesMissingValuesReplaceWithValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesReplaceWithValueTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesReplaceWithValueFirstRowIsHeader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMissingValuesReplaceWithValueValueForMissingValues = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesReturnsFromPrices = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesReturnsFromPricesTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesReturnsFromPricesFirstRowIsHeader = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesReturnsFromPricesFirstColumnIsTimeStamp = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesReturnsFromPricesContinuousOrSimple = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesLinearTimeTendency_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesLinearTimeTendency_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Model = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesQuadraticTimeTendency_ModelTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesQuadraticTimeTendency_ModelForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Model = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesCubicTimeTendency_ModelTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesCubicTimeTendency_ModelForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesCubicTimeTendency_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesCubicTimeTendency_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Model = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesLinearTimeTendency_ModelTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesLinearTimeTendency_ModelForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedAlpha = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedBeta = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedGamma = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedSeasonalCycle = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedAlpha = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedBeta = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedGamma = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedSeasonalCycle = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedAlpha = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedBeta = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesLastValue_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesLastValue_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesLastValue_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesHistoricalMean_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHistoricalMean_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesHistoricalMean_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesMovingAverage_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMovingAverage_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMovingAverage_PredictedAveragePeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesMovingAverage_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesARIMA_Model = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_ModelTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_ModelAR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_ModelI = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_ModelMA = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sTimeSeriesARIMA_Predicted = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_PredictedTimeSeries = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_PredictedAR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_PredictedI = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_PredictedMA = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sTimeSeriesARIMA_PredictedForecastPeriods = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sJarqueBera = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sJarqueBeraSample = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sJarqueBeraPValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sJarqueBeraPValueSample = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAndersonDarling = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAndersonDarlingSample = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAndersonDarlingPValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAndersonDarlingPValueSample = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAkaikeInformationCriterion = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAkaikeInformationCriterionMaximumLoglikelihoodValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAkaikeInformationCriterionNumberOfParameters = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sCorrectedAkaikeInformationCriterion = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sCorrectedAkaikeInformationCriterionMaximumLoglikelihoodValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCorrectedAkaikeInformationCriterionNumberOfParameters = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCorrectedAkaikeInformationCriterionSampleSize = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sHannanQuinnInformationCriterion = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sHannanQuinnInformationCriterionLogLikelihood = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sHannanQuinnInformationCriterionNumberOfParameters = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sHannanQuinnInformationCriterionSampleSize = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sSummary = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sSummarydata = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sSummaryByCol = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sMode = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sModedata = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sEmpiricalDensity = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sEmpiricalDensityData = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sHistogram = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sHistogramData = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sCAPM_FIT = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sCAPM_FITRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCAPM_FITMarketPortfolioReturns = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCAPM_FITAssetReturns = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCAPM_FITAssetNames = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sCAPM_ExpectedReturn = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sCAPM_ExpectedReturnRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCAPM_ExpectedReturnExpectedMarketPorfolioReturn = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sCAPM_ExpectedReturnAssetBeta = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAPT_FIT = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAPT_FITExplanatoryIndexReturns = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAPT_FITExplanatoryIndexNames = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAPT_FITAssetReturns = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAPT_FITAssetNames = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAPT_FITPercentualExplained = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAPT_ExpectedReturn = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAPT_ExpectedReturnRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAPT_ExpectedReturnExplanatoryIndexBetas = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAPT_ExpectedReturnExpectedExplanatoryIndexReturns = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAmortizationSchedule = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAmortizationScheduleAmortizationScheme = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationSchedulePresentValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationScheduleInterestRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationScheduleNumberOfPayments = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationScheduleFrequencyName = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationSchedulePaymentsIntervals = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationScheduleFirstPayment = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationScheduleFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAmortizationSchedulePaymentGrowthRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sAccumulationSchedule = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sAccumulationScheduleAccumulationScheme = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAccumulationScheduleFutureValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAccumulationScheduleInterestRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAccumulationScheduleNumberOfPayments = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAccumulationScheduleFrequencyName = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAccumulationSchedulePaymentsIntervals = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sAccumulationSchedulePaymentGrowthRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sBonds_CouponBondPrice = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sBonds_CouponBondPriceFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_CouponBondPriceTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_CouponBondPriceCouponYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_CouponBondPriceYearsBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_CouponBondPriceMarketForwardYieldForEachCouponVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sBonds_InflationIndexedNotePrice = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sBonds_InflationIndexedNotePriceFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InflationIndexedNotePriceTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InflationIndexedNotePriceCouponYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InflationIndexedNotePriceYearsBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InflationIndexedNotePriceMarketForwardInflationSpreadYieldForEachCouponVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sBonds_FloatingRateNotePrice = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sBonds_FloatingRateNotePriceFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_FloatingRateNotePriceTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_FloatingRateNotePriceCouponMarketReferenceYieldVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_FloatingRateNotePriceCouponSpreadYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_FloatingRateNotePriceYearsBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_FloatingRateNotePriceMarketForwardYieldForEachCouponVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sBonds_InverseFloaterPrice = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sBonds_InverseFloaterPriceFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InverseFloaterPriceTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InverseFloaterPriceCouponMarketReferenceYieldVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InverseFloaterPriceCouponFixedRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InverseFloaterPriceYearsBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_InverseFloaterPriceMarketForwardYieldForEachCouponVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sBonds_Consol = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sBonds_ConsolFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_ConsolCouponRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_ConsolYearsBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sBonds_ConsolMarketYieldRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardPrice = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceAssetPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_CurrencyForwardPrice = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_CurrencyForwardPriceExchangeRate_DomesticForeign = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_CurrencyForwardPriceDomesticRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_CurrencyForwardPriceForeignRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_CurrencyForwardPriceTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomePresentValueAssetPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomePresentValueRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomePresentValueTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueStorageCosts = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueIncome = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardPriceIncomeYield = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomeYieldAssetPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomeYieldRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomeYieldTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardPriceIncomeYieldIncomeYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardValuation = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAgreedForwardPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAssetPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIsLong = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomeYieldAgreedForwardPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomeYieldAssetPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomeYieldRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomeYieldTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomeYieldIncomeYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomeYieldIsLong = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentAgreedForwardPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentCurrentForwardPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentIsLong = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomePresentValueAgreedForwardPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomePresentValueAssetPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomePresentValueRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomePresentValueTimeToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomePresentValuePresentValueIncome = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardValuationIncomePresentValueIsLong = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationNotional = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationAgreedForwardRate_FirstToFinalMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationCurrentForwardRate_FirstToFinalMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationDaysToFirstMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationDaysToFinalMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationRiskFreeContinuousRate_TodayToFinalMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_ForwardRateAgreementValuationIsReceivingFloatingPayingFixed = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_EurodollarFutureProfit = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_EurodollarFutureProfitNumberOfContracts = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_EurodollarFutureProfitAgreedForwardRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_EurodollarFutureProfitCurrentForwardRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_EurodollarFutureProfitIsLong = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_FuturesPriceTBond = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondFutureDaysToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDConversionFactor = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDDaysFromPreviousCoupon = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenNextCouponAndFutureMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDCurrentQuotedPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesPriceTBondCTDFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sFutures_FuturesValuationTBond = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondAgreedFuturesPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondFutureDaysToMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondRiskFreeRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDConversionFactor = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDDaysFromPreviousCoupon = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenNextCouponAndFutureMaturity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenCoupons = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDCurrentQuotedPrice = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDYield = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.PramDesc_sFutures_FuturesValuationTBondCTDFaceValue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        Me.PramDesc_sInterestRatesVasicek_PriceZeroCouponBondSpeedOfMeanReversion = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    End Sub

End Class
