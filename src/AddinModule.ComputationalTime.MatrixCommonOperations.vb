' Adds two worksheet tools to the add-in module. The first times how long one range takes to
' recalculate, averaged over repeated evaluations, and advances a progress bar on each pass. The
' second builds one of the matrix worksheet functions as array-formula text from an operation name
' and two address strings, then writes it into an output range. It can then turn the result into
' plain values with copy and paste-special. Both routines release the Excel ranges they obtain in
' a Finally block, so the references are freed on every exit path.
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports SAFE.XLLModule1
Imports System.Reflection
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Microsoft.Office.Interop
Imports SAFE.XLLModule1.XLLContainer
Imports System.ComponentModel
Imports System.Threading.Thread

Partial Public Class AddinModule
    Inherits ADXAddinModule


#Region "computational time"
    ''' <summary>
    ''' Returns the average elapsed sTime units per recalculation as a Double, or the string "Error"
    ''' if any step throws, so callers must handle both types in the Object result.
    ''' </summary>
    Public Function cComputationalTime(ByVal TargetRange As String,
                                       ByVal NumberOfEvaluations As Integer,
                                       ByVal ProgrBar As System.Windows.Forms.ProgressBar) As Object
        Dim rResult As Object = Nothing
        Dim rTargetRange As Excel.Range = Nothing
        Try

            ' The bar is sized so that one PerformStep per evaluation fills it exactly after
            ' NumberOfEvaluations passes.
            ProgrBar.Visible = True
            ProgrBar.Value = 0
            ProgrBar.Minimum = 0
            ProgrBar.Maximum = NumberOfEvaluations
            ProgrBar.Step = 1

            ' Application.Range resolves the address text against the active workbook. An address
            ' Excel cannot parse raises a COM exception, which ends in the Catch branch.
            rTargetRange = ExcelApp.Range(TargetRange)
            Dim Formula As String = CType(rTargetRange.Formula, String)

            Dim sStartTime As Long
            Dim sEndTime As Long

            ' The start time is taken before screen updating and calculation mode are switched, so
            ' the cost of those switches is included in the measured interval.
            sStartTime = sTime()

            ExcelApp.ScreenUpdating = False
            SetExcelCalculationToManual()

            For i As Integer = 1 To NumberOfEvaluations
                ' Range.Calculate recalculates only the cells of this range, so each pass times
                ' just the target cells and not the whole workbook.
                rTargetRange.Calculate()
                ProgrBar.PerformStep()
            Next i

            sEndTime = sTime()

            ' With "/" the Long difference is divided as floating point, for example 500 units
            ' over 100 evaluations gives 5. Zero evaluations runs no passes and divides by zero in
            ' floating point rather than throwing.
            rResult = (sEndTime - sStartTime) / NumberOfEvaluations

            SetExcelCalculationToPrevious()
            ExcelApp.ScreenUpdating = True


        Catch
            ' The same restore calls as the normal path run here, so a failed run leaves
            ' calculation mode and screen updating as they were before.
            rResult = "Error"
            SetExcelCalculationToPrevious()
            ExcelApp.ScreenUpdating = True
        Finally

            If Not IsNothing(rTargetRange) Then
                ' Releases the reference obtained from ExcelApp.Range whether the run succeeded or
                ' failed.
                Marshal.ReleaseComObject(rTargetRange)
            End If

        End Try

        Return rResult

    End Function
#End Region


#Region "general matrix operations"
    ''' <summary>
    ''' Writes one array formula chosen by SelectedOperation into the output range. Each branch runs
    ''' the same steps: enter the formula, calculate, select, then call cMultipleValuesFormula. The
    ''' optional value conversion then works on whatever is selected afterwards.
    ''' </summary>
    Sub cGeneralMatrixCommonOperations(ByVal SelectedOperation As String,
                                       ByVal MatrixA As String,
                                       ByVal MatrixB As String,
                                       ByVal AsFormulas As Boolean,
                                       ByVal OutputRangeAddress As String)

        ' Every Case label is lowercase, so lowering the input lets "Addition" or "QR
        ' Decomposition" match.
        SelectedOperation = LCase(SelectedOperation)

        Dim rResult As Excel.Range = Nothing
        Dim rOutputRangeFullAddress As Excel.Range

        Dim rMatrixA As Excel.Range = Nothing

        rOutputRangeFullAddress = Nothing

        Try


            ' The resolved range is passed through cGetArrayTopLeftCell, and every formula below
            ' is entered into whatever range that call returns.
            rOutputRangeFullAddress = cGetRangeFullAddress(OutputRangeAddress)
            rOutputRangeFullAddress = cGetArrayTopLeftCell(rOutputRangeFullAddress)


            Select Case SelectedOperation

                Case "addition"

                    ' The matrix arguments are pasted verbatim into the formula text, so they must
                    ' already be valid formula references. "A1:B2" and "D1:E2" give
                    ' =sMxSum(A1:B2,D1:E2).
                    rOutputRangeFullAddress.FormulaArray = "=sMxSum(" & MatrixA & "," & MatrixB & ")"
                    ' Select must come before cMultipleValuesFormula and before the Selection is
                    ' read after the Select block, because both act on the current selection
                    ' rather than on this variable.
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "transpose"

                    rOutputRangeFullAddress.FormulaArray = "=sMxT(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()


                Case "multiplication"

                    rOutputRangeFullAddress.FormulaArray = "=sMxMult(" & MatrixA & "," & MatrixB & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()


                Case "inverse"

                    rOutputRangeFullAddress.FormulaArray = "=sMxInv(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "pseudo-inverse"

                    rOutputRangeFullAddress.FormulaArray = "=sMxPseudoInverse(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "solve ax=b, x=?"

                    rOutputRangeFullAddress.FormulaArray = "=sMxSolve(" & MatrixA & "," & MatrixB & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "lu decomposition"

                    rOutputRangeFullAddress.FormulaArray = "=sMxDecompositionLU(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "qr decomposition"

                    rOutputRangeFullAddress.FormulaArray = "=sMxDecompositionQR(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "cholesky decomposition"

                    rOutputRangeFullAddress.FormulaArray = "=sMxDecompositionCholesky(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "eigen decomposition"

                    rOutputRangeFullAddress.FormulaArray = "=sMxDecompositionEigen(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "singular value decomposition"

                    rOutputRangeFullAddress.FormulaArray = "=sMxDecompositionSingularValue(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()


                Case "principal component analysis"

                    ' The only branch with a fixed second argument: MatrixB is ignored and the
                    ' literal 3 is concatenated in, for example
                    ' =sMxPrincipalComponentAnalysis(A1:C10,3).
                    rOutputRangeFullAddress.FormulaArray = "=sMxPrincipalComponentAnalysis(" & MatrixA & "," & 3 & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "are equal?"

                    rOutputRangeFullAddress.FormulaArray = "=sMxIsEqual(" & MatrixA & "," & MatrixB & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "is positive definite?"

                    rOutputRangeFullAddress.FormulaArray = "=sMxIsPositiveDefinite(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "correlation"

                    rOutputRangeFullAddress.FormulaArray = "=sMxCorrelation(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "correlation (p-values)"

                    rOutputRangeFullAddress.FormulaArray = "=sMxCorrelationPValues(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "covariance"

                    rOutputRangeFullAddress.FormulaArray = "=sMxCovariance(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "vectorize"

                    rOutputRangeFullAddress.FormulaArray = "=sMxStackup(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "merge"

                    rOutputRangeFullAddress.FormulaArray = "=sMxJoinOuter(" & MatrixA & "," & MatrixB & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "simple returns"

                    rOutputRangeFullAddress.FormulaArray = "=sMxReturnsSimple(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case "continuously compounded returns"

                    rOutputRangeFullAddress.FormulaArray = "=sMxReturnsCompound(" & MatrixA & ")"
                    rOutputRangeFullAddress.Calculate()
                    rOutputRangeFullAddress.Select()
                    cMultipleValuesFormula()

                Case Else

                    ' An unrecognised operation writes nothing and raises no error. Exit Sub
                    ' inside Try still runs Finally, so the output range is released.
                    Exit Sub

            End Select


            ' Taken from the application selection after cMultipleValuesFormula has run, so it
            ' covers whatever that call left selected, not necessarily the range the formula was
            ' entered into.
            rResult = ExcelApp.Selection

            If AsFormulas = False Then
                ' Copying and pasting values onto the same cells replaces the array formula with
                ' its current results. When AsFormulas is True the live formula is kept.
                rResult.Copy()
                rResult.PasteSpecial(Excel.XlPasteType.xlPasteValues,
                                     Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                     Type.Missing,
                                     Type.Missing)

            End If


        Catch
            Throw
        Finally
            ' Any exception ends the operation and is passed on to the caller. Both ranges are still
            ' released here.
            If Not IsNothing(rResult) Then
                ' The result range and the output range came from separate calls, so each
                ' reference is released on its own, including after an early Exit Sub or a
                ' rethrown exception.
                Marshal.ReleaseComObject(rResult)
            End If
            If Not IsNothing(rOutputRangeFullAddress) Then
                Marshal.ReleaseComObject(rOutputRangeFullAddress)
            End If
        End Try

    End Sub

#End Region

End Class
