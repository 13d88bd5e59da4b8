''' <summary>
''' Objective functions handed to the optimizers: each holds what the worksheet function passed in
''' and evaluates the objective at the point the optimizer asks for.
''' </summary>
Friend Class IndirectCallContext
    ''' <summary>Name of the macro or function run through sIndirectFunctionCall.</summary>
    Public FunctionName As String
    ''' <summary>Extra arguments passed after the trial point; omitted ones hold sMissing.</summary>
    Public CallArgument1, CallArgument2, CallArgument3, CallArgument4, CallArgument5, CallArgument6, CallArgument7,
        CallArgument8, CallArgument9, CallArgument10, CallArgument11, CallArgument12, CallArgument13, CallArgument14,
        CallArgument15, CallArgument16, CallArgument17, CallArgument18, CallArgument19, CallArgument20 As Object

    ''' <summary>Runs the named function at x with the stored arguments; its result must convert to Double.</summary>
    Protected Function Invoke(x As Object) As Double
        Return CDbl(XLLModule1.XLLContainer.sIndirectFunctionCall(FunctionName, x, CallArgument1, CallArgument2, CallArgument3, CallArgument4,
            CallArgument5, CallArgument6, CallArgument7, CallArgument8, CallArgument9, CallArgument10, CallArgument11, CallArgument12,
            CallArgument13, CallArgument14, CallArgument15, CallArgument16, CallArgument17, CallArgument18, CallArgument19, CallArgument20))
    End Function
End Class

''' <summary>Objective of sOptimizationUnivariate_Brent: the named function at a number.</summary>
Friend Class BrentContext
    Inherits IndirectCallContext
    Public Function InvokeIndirect(x As Double) As Double
        Return Invoke(x)
    End Function
End Class

''' <summary>Objective of sOptimizationMultivariate_NelderMead: the named function at a point, passed as a column.</summary>
Friend Class NelderMeadContext
    Inherits IndirectCallContext
    Public Function InvokeVector(x As Extreme.Mathematics.Vector) As Double
        Return Invoke(SAFEExtreme.xFromVector(x))
    End Function
End Class

''' <summary>
''' sPortfolio_MeanCVaR2's search: for a target return, the historical CVaR of the mean-CVaR portfolio
''' with that return, less the target CVaR (Offset). Zero means the target CVaR is met.
''' </summary>
Friend Class CVaRSearchState
    Public Confidence As Double
    Public Offset As Double
    Public Returns As Double(,)
    Public Normalize As Boolean

    Public Function EvaluateCVaR(TargetReturn As Double) As Double
        Dim Weights As Double() = CType(XLLModule1.XLLContainer.sPortfolio_MeanCVaR(TargetReturn, Confidence, Returns, Normalize), Double())
        Return CDbl(XLLModule1.XLLContainer.sPortfolio_CVaRHistorical(Returns, Weights, 1 - Confidence, 1)) - Offset
    End Function
End Class

''' <summary>Normal kernel density of Samples (the same estimate as sPDF_KernelNormal), for sMode.</summary>
Friend Class KernelPdf
    Public Samples As Double()

    Public Function EvaluatePdf(x As Double) As Double
        Return CDbl(XLLModule1.XLLContainer.sPDF_KernelNormal(x, Samples))
    End Function
End Class
