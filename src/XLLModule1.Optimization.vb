' Exposes numerical optimisation to worksheet callers through three shared functions on
' XLLContainer, plus a plain string replace. The Brent and Nelder-Mead functions store the name of
' a function and up to twenty extra arguments in a context object. Each wraps one of that
' context's invoke methods as the objective delegate, then runs a minimum or maximum search. The
' linear programming function recasts the caller's problem for Extreme.Mathematics LinearProgram,
' solves it, and maps the answer back to the caller's variables. It returns either the variables
' alone or a labelled report grid.
Imports SAFE.SAFEExtreme
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Finds a one-dimensional extremum of the function named in fxname and returns the Double
        ''' that FindExtremum yields. Every optional parameter shares the same Long default, and
        ''' sIsMissing is what decides whether an argument was left out.
        ''' </summary>
        Public Shared Function sOptimizationUnivariate_Brent(fxname As String, _
                                                               Optional Minimum As Object = 8348712389471288784L, _
                                                               Optional lowerBound As Object = 8348712389471288784L, _
                                                               Optional upperBound As Object = 8348712389471288784L, _
                                                               Optional arg1 As Object = 8348712389471288784L, _
                                                               Optional arg2 As Object = 8348712389471288784L, _
                                                               Optional arg3 As Object = 8348712389471288784L, _
                                                               Optional arg4 As Object = 8348712389471288784L, _
                                                               Optional arg5 As Object = 8348712389471288784L, _
                                                               Optional arg6 As Object = 8348712389471288784L, _
                                                               Optional arg7 As Object = 8348712389471288784L, _
                                                               Optional arg8 As Object = 8348712389471288784L, _
                                                               Optional arg9 As Object = 8348712389471288784L, _
                                                               Optional arg10 As Object = 8348712389471288784L, _
                                                               Optional arg11 As Object = 8348712389471288784L, _
                                                               Optional arg12 As Object = 8348712389471288784L, _
                                                               Optional arg13 As Object = 8348712389471288784L, _
                                                               Optional arg14 As Object = 8348712389471288784L, _
                                                               Optional arg15 As Object = 8348712389471288784L, _
                                                               Optional arg16 As Object = 8348712389471288784L, _
                                                               Optional arg17 As Object = 8348712389471288784L, _
                                                               Optional arg18 As Object = 8348712389471288784L, _
                                                               Optional arg19 As Object = 8348712389471288784L, _
                                                               Optional arg20 As Object = 8348712389471288784L)

            Dim oResult As Double
            Dim oStatus As Object

            Dim oBrentOptimizer As BrentOptimizer
            ' A fresh context per call means no function name or argument carries over between
            ' worksheet calls.
            Dim oBrentContext As New BrentContext()


            ' All twenty arguments are copied even when left at their default, so the context
            ' always receives the full set. What it does with defaulted ones is up to its own
            ' code.
            With oBrentContext
                .FunctionName = fxname

                .CallArgument2 = arg2
                .CallArgument4 = arg4
                .CallArgument6 = arg6
                .CallArgument8 = arg8
                .CallArgument10 = arg10
                .CallArgument12 = arg12
                .CallArgument14 = arg14
                .CallArgument16 = arg16

                .CallArgument18 = arg18
                .CallArgument20 = arg20

                .CallArgument1 = arg1
                .CallArgument3 = arg3
                .CallArgument5 = arg5
                .CallArgument7 = arg7
                .CallArgument11 = arg11
                .CallArgument9 = arg9
                .CallArgument13 = arg13
                .CallArgument15 = arg15
                .CallArgument17 = arg17
                .CallArgument19 = arg19

            End With

            oBrentOptimizer = New BrentOptimizer()
            ' The optimizer calls InvokeIndirect with each trial x, so the context must be fully
            ' populated before FindExtremum runs.
            oBrentOptimizer.ObjectiveFunction = New Func(Of Double, Double)(AddressOf oBrentContext.InvokeIndirect)

            ' A bracket is set only when both bounds are supplied. With just one bound, neither is
            ' passed to the optimizer.
            If Not sIsMissing(lowerBound) And Not sIsMissing(upperBound) Then
                oBrentOptimizer.FindBracket(lowerBound, upperBound)

            End If

            ' An omitted Minimum means minimise. Any supplied value that does not compare equal to
            ' True, for example False or 0, selects a maximum search.
            If sIsMissing(Minimum) Then
                Minimum = True
            End If

            If Minimum = True Then
                oBrentOptimizer.ExtremumType = ExtremumType.Minimum
                oResult = oBrentOptimizer.FindExtremum
            Else
                oBrentOptimizer.ExtremumType = ExtremumType.Maximum
                oResult = oBrentOptimizer.FindExtremum
            End If


            oStatus = oBrentOptimizer.Status

            ' Only the FindExtremum value reaches the caller. The status read just above is not
            ' included.
            Return oResult

        End Function


        ''' <summary>
        ''' Multivariate version of the Brent function. The objective here takes a Vector built from
        ''' InitialGuess, and the result is the point FindExtremum returns, converted back to a
        ''' worksheet-shaped value.
        ''' </summary>
        Public Shared Function sOptimizationMultivariate_NelderMead(fxname As String, InitialGuess As Object, _
                                                                     Optional Minimum As Object = 8348712389471288784L, _
                                                                     Optional arg1 As Object = 8348712389471288784L, _
                                                                     Optional arg2 As Object = 8348712389471288784L, _
                                                                     Optional arg3 As Object = 8348712389471288784L, _
                                                                     Optional arg4 As Object = 8348712389471288784L, _
                                                                     Optional arg5 As Object = 8348712389471288784L, _
                                                                     Optional arg6 As Object = 8348712389471288784L, _
                                                                     Optional arg7 As Object = 8348712389471288784L, _
                                                                     Optional arg8 As Object = 8348712389471288784L, _
                                                                     Optional arg9 As Object = 8348712389471288784L, _
                                                                     Optional arg10 As Object = 8348712389471288784L, _
                                                                     Optional arg11 As Object = 8348712389471288784L, _
                                                                     Optional arg12 As Object = 8348712389471288784L, _
                                                                     Optional arg13 As Object = 8348712389471288784L, _
                                                                     Optional arg14 As Object = 8348712389471288784L, _
                                                                     Optional arg15 As Object = 8348712389471288784L, _
                                                                     Optional arg16 As Object = 8348712389471288784L, _
                                                                     Optional arg17 As Object = 8348712389471288784L, _
                                                                     Optional arg18 As Object = 8348712389471288784L, _
                                                                     Optional arg19 As Object = 8348712389471288784L, _
                                                                     Optional arg20 As Object = 8348712389471288784L)

            Dim oStatus As Object

            Dim oNelderMeadOptimizer As NelderMeadOptimizer
            Dim oNelderMeadContext As New NelderMeadContext()

            Dim oInitialGuess As Object

            Dim oInitialGuessVector As Vector
            Dim oMaxCoordinateVectorial As Vector
            Dim oMaxCoordinateVector As Object

            With oNelderMeadContext
                .FunctionName = fxname
                .CallArgument2 = arg2
                .CallArgument4 = arg4
                .CallArgument6 = arg6
                .CallArgument8 = arg8
                .CallArgument10 = arg10
                .CallArgument12 = arg12
                .CallArgument14 = arg14
                .CallArgument16 = arg16

                .CallArgument20 = arg20
                .CallArgument18 = arg18

                .CallArgument1 = arg1
                .CallArgument3 = arg3
                .CallArgument5 = arg5
                .CallArgument7 = arg7
                .CallArgument11 = arg11
                .CallArgument9 = arg9
                .CallArgument15 = arg15
                .CallArgument13 = arg13
                .CallArgument17 = arg17
                .CallArgument19 = arg19


            End With


            ' The guess is passed through sIfRowToCol before xToVector, so the vector is always
            ' built from sIfRowToCol's output whatever layout the caller supplied.
            oInitialGuess = sIfRowToCol(InitialGuess)

            oInitialGuessVector = xToVector(oInitialGuess)

            oNelderMeadOptimizer = New NelderMeadOptimizer()
            ' InvokeVector is called with each trial point, so its vector length equals that of
            ' the initial guess.
            oNelderMeadOptimizer.ObjectiveFunction = New Func(Of Vector, Double)(AddressOf oNelderMeadContext.InvokeVector)
            oNelderMeadOptimizer.InitialGuess = oInitialGuessVector


            ' Same rule as the Brent function: a missing Minimum minimises, and anything not equal
            ' to True maximises.
            If sIsMissing(Minimum) Then
                Minimum = True
            End If

            If Minimum = True Then
                oNelderMeadOptimizer.ExtremumType = ExtremumType.Minimum
                oMaxCoordinateVectorial = oNelderMeadOptimizer.FindExtremum
            Else
                oNelderMeadOptimizer.ExtremumType = ExtremumType.Maximum
                oMaxCoordinateVectorial = oNelderMeadOptimizer.FindExtremum
            End If

            oStatus = oNelderMeadOptimizer.Status

            ' xFromVector turns the optimizer's Vector into the value handed back to the sheet.
            oMaxCoordinateVector = xFromVector(oMaxCoordinateVectorial)

            sOptimizationMultivariate_NelderMead = oMaxCoordinateVector

        End Function


        ''' <summary>
        ''' Solves a linear or mixed-integer program whose variables are typed by text containing
        ''' "real", "pos" or "int". Free variables are split into positive and negative parts,
        ''' "&gt;" rows are negated, equality rows are moved to the top, and the solution is
        ''' reassembled per original variable.
        ''' </summary>
        Public Shared Function sOptimization_LinearProgramming(MinimumOrMaximum As Object, _
                                                                ObjectiveFunctionCoefficients() As Double, _
                                                                RealOrRealPosOrIntOrIntPosVector() As Object, _
                                                                LeftHandSideCoefficientsMatrix As Object, _
                                                                ConstraintsSignsVector() As Object, _
                                                                RightHandSideCoefficientsVector() As Double, _
                                                                Optional ByVal ReturnOnlyOptimalVariables As Object = 8348712389471288784L) As Object

            ' Defaults to returning only the variable values rather than the report grid.
            If sIsMissing(ReturnOnlyOptimalVariables) = True Then
                ReturnOnlyOptimalVariables = True
            End If

            Dim oCostVector As Vector
            Dim i, j As Integer
            Dim NumberOfVariables As Integer
            Dim NumberOfRestrictions As Integer
            Dim oNumberOfVariablesExtended As Integer
            Dim oPosition As Integer
            Dim oCoefficientsVector() As Double
            Dim oPosNeg_Flag() As Boolean ' if true subtract
            Dim oPosNeg_LHS_Matrix(,) As Double
            Dim oPosNeg_RHS_Matrix As Vector
            Dim oLHSobjectMatrix As Matrix
            Dim oIntegerLHSobjectMatrix As Matrix
            Dim oIntegerLHSobjectVector As Vector
            Dim oPosNeg_nomi() As String

            Dim oConstraintsSignsVector As Object
            Dim oConstraintsOrder() As Integer


            Dim oConstraintsCount As Integer

            Dim oIntegerLHS_Matrix(,) As Object

            Dim oConstraintCountInteger As Integer
            Dim oConstraintCountLinear As Integer
            Dim oEqualityConstraintsCount As Integer

            Dim oCols As Integer


            '#######################

            NumberOfVariables = UBound(ObjectiveFunctionCoefficients)
            ' Both counts are upper bounds, not lengths. Three coefficients give NumberOfVariables
            ' = 2, and every loop below runs inclusively to these bounds.
            NumberOfRestrictions = UBound(RightHandSideCoefficientsVector)

            'ricerca di massimo:
            If LCase(MinimumOrMaximum).Contains("max") Then
                ' Maximising is done by minimising the negated objective. This flips the caller's
                ' array in place, and the report later multiplies by oSgn to restore the sign.
                For i = 0 To NumberOfVariables
                    ObjectiveFunctionCoefficients(i) = -ObjectiveFunctionCoefficients(i)
                Next
            End If

            ' Starts at the last original index and adds one per variable whose type lacks "pos",
            ' giving the last index of the extended column set. Types "real" and "realpos" give 1
            ' + 1 = 2, so there are columns 0 to 2.
            oNumberOfVariablesExtended = NumberOfVariables

            For i = 0 To NumberOfVariables
                If Not LCase(RealOrRealPosOrIntOrIntPosVector(i)).Contains("pos") Then
                    oNumberOfVariablesExtended = oNumberOfVariablesExtended + 1
                End If
            Next

            'creation of positive LHS matrix
            oPosition = 0

            ReDim oPosNeg_Flag(oNumberOfVariablesExtended)
            ReDim oCoefficientsVector(oNumberOfVariablesExtended)
            ReDim oPosNeg_LHS_Matrix(NumberOfRestrictions, oNumberOfVariablesExtended)
            ReDim oPosNeg_nomi(oNumberOfVariablesExtended)

            For i = 0 To NumberOfVariables
                ' A type without "pos" may take any sign, so it becomes two non-negative columns:
                ' x = x+ minus x-.
                If Not LCase(RealOrRealPosOrIntOrIntPosVector(i)).Contains("pos") Then 'variabile mista

                    oPosNeg_Flag(oPosition) = False
                    oCoefficientsVector(oPosition) = ObjectiveFunctionCoefficients(i)

                    For j = 0 To NumberOfRestrictions
                        oPosNeg_LHS_Matrix(j, oPosition) = LeftHandSideCoefficientsMatrix(j, i)
                    Next

                    oPosNeg_nomi(oPosition) = RealOrRealPosOrIntOrIntPosVector(i)
                    oPosition = oPosition + 1

                    ' The second column of a split pair is flagged True and carries the negated
                    ' cost and constraint column. The reassembly loop relies on this flag sitting
                    ' right after its positive partner.
                    oPosNeg_Flag(oPosition) = True
                    oCoefficientsVector(oPosition) = -ObjectiveFunctionCoefficients(i)

                    For j = 0 To NumberOfRestrictions
                        oPosNeg_LHS_Matrix(j, oPosition) = -LeftHandSideCoefficientsMatrix(j, i)
                    Next

                    ' Both halves keep the original type text, so a split integer variable makes
                    ' both columns integer.
                    oPosNeg_nomi(oPosition) = RealOrRealPosOrIntOrIntPosVector(i)
                    oPosition = oPosition + 1


                Else  'variabile codominio positivo
                    ' Variables marked "pos" map to a single unflagged column.
                    oPosNeg_Flag(oPosition) = False
                    oCoefficientsVector(oPosition) = ObjectiveFunctionCoefficients(i)
                    For j = 0 To NumberOfRestrictions
                        oPosNeg_LHS_Matrix(j, oPosition) = LeftHandSideCoefficientsMatrix(j, i)
                    Next

                    oPosNeg_nomi(oPosition) = RealOrRealPosOrIntOrIntPosVector(i)
                    oPosition = oPosition + 1

                End If
            Next

            oCostVector = Vector.Create(oCoefficientsVector)
            ' This copy of the right-hand side is the one negated for ">" rows below.
            oPosNeg_RHS_Matrix = Vector.Create(RightHandSideCoefficientsVector)

            'creation of constraint Vector:
            oConstraintsSignsVector = ConstraintsSignsVector

            'LHS matrix:
            oLHSobjectMatrix = Matrix.Create(NumberOfRestrictions + 1, oNumberOfVariablesExtended + 1, 0.0)
            ' Copies the split matrix into a library Matrix with the same inclusive bounds as
            ' sizes.
            For i = 0 To NumberOfRestrictions
                For j = 0 To oNumberOfVariablesExtended
                    oLHSobjectMatrix(i, j) = oPosNeg_LHS_Matrix(i, j)
                Next
            Next

            'passaggio tutto in forma canonica:
            For i = 0 To NumberOfRestrictions
                ' Any sign containing ">" (such as ">=") has its row and right-hand side negated,
                ' turning it into a "<=" row. "=" contains no ">" and is left alone.
                If CStr(oConstraintsSignsVector(i)).Contains(">") Then
                    For j = 0 To oNumberOfVariablesExtended
                        oLHSobjectMatrix(i, j) = -oLHSobjectMatrix(i, j)
                    Next
                    oPosNeg_RHS_Matrix(i) = -oPosNeg_RHS_Matrix(i)
                End If

            Next


            'ribaltamento integer lhs matrix
            ReDim oConstraintsOrder(NumberOfRestrictions)

            ' oConstraintsOrder holds a 1-based target row per constraint. Exact "=" rows get 1..E
            ' in input order, and all other rows follow from E+1. With signs "<=", "=", ">=" the
            ' orders are 2, 1, 3.
            oConstraintCountLinear = 0
            oConstraintCountInteger = 0
            oEqualityConstraintsCount = 0
            For i = 0 To NumberOfRestrictions
                If oConstraintsSignsVector(i) = "=" Then
                    oConstraintCountLinear = oConstraintCountLinear + 1
                    oConstraintsOrder(i) = oConstraintCountLinear
                    oConstraintCountInteger = oConstraintCountLinear
                    oEqualityConstraintsCount = oEqualityConstraintsCount + 1
                End If
            Next

            ' oConstraintCountInteger was left at the equality count, so non-equality rows
            ' continue numbering right after the last equality row.
            For i = 0 To NumberOfRestrictions
                If oConstraintsSignsVector(i) <> "=" Then
                    oConstraintCountInteger = oConstraintCountInteger + 1
                    oConstraintsOrder(i) = oConstraintCountInteger
                End If
            Next


            'RHS vector:
            oIntegerLHSobjectVector = Vector.Create(RightHandSideCoefficientsVector)

            'LHS matrix:
            oIntegerLHSobjectMatrix = Matrix.Create(NumberOfRestrictions + 1, oNumberOfVariablesExtended + 1, 0.0)

            ' Moves each row and its right-hand side to position order minus one. The vector was
            ' created from the caller's right-hand side only to get its length; every entry is
            ' overwritten here.
            For i = 0 To NumberOfRestrictions
                For j = 0 To oNumberOfVariablesExtended
                    oIntegerLHSobjectMatrix(oConstraintsOrder(i) - 1, j) = oLHSobjectMatrix(i, j)
                Next
                oIntegerLHSobjectVector(oConstraintsOrder(i) - 1) = oPosNeg_RHS_Matrix(i)
            Next

            Dim oLinearProgram As LinearProgram

            ' The equality count passed here matches the leading rows of the reordered matrix,
            ' which hold exactly the "=" constraints.
            oLinearProgram = New LinearProgram(oCostVector, _
                                               oIntegerLHSobjectMatrix, _
                                               oIntegerLHSobjectVector, _
                                               oEqualityConstraintsCount)

            'check for entries not positive or real:
            For i = 0 To oNumberOfVariablesExtended
                ' Any column whose type contains "int" (including "intpos") is marked integer,
                ' making the problem mixed-integer.
                If LCase(oPosNeg_nomi(i)).Contains("int") Then
                    oLinearProgram.Variables(i).IsInteger = True
                End If
            Next


            Dim oOptimalSolution As Vector = oLinearProgram.Solve()
            Dim oStatus As Extreme.Mathematics.Optimization.OptimizationModelStatus

            'check for bounds:
            oStatus = oLinearProgram.Status
            ' Any status other than the value 4 ends the call, returning the status name as text
            ' instead of numbers.
            If oStatus <> CType(4, Extreme.Mathematics.Optimization.OptimizationModelStatus) Then
                Return oStatus.ToString
            End If


            'reassembly of variables split into positive and negative parts:

            Dim oReAssemblyVector(oNumberOfVariablesExtended) As Double

            For i = 0 To oNumberOfVariablesExtended
                oReAssemblyVector(i) = oOptimalSolution(i)
            Next


            Dim oGradient(NumberOfVariables) As Double

            oPosition = 0

            ' Walks the extended columns and skips negative halves. When the next column is
            ' flagged, the pair is combined: x+ = 0 and x- = 3 give -3. Otherwise the value is
            ' copied as is, producing exactly one value per original variable.
            For i = 0 To oNumberOfVariablesExtended
                If oPosNeg_Flag(i) = True Then
                    Continue For
                End If
                If i < oNumberOfVariablesExtended AndAlso oPosNeg_Flag(i + 1) = True Then
                    oGradient(oPosition) = oReAssemblyVector(i) - oReAssemblyVector(i + 1)
                    oPosition = oPosition + 1
                Else
                    oGradient(oPosition) = oReAssemblyVector(i)
                    oPosition = oPosition + 1
                End If
            Next

            ' The default path returns the reassembled values in original variable order.
            If ReturnOnlyOptimalVariables = True Then
                Return oGradient
            End If


            ' The grid has rows 0 to 4 + NumberOfRestrictions: objective in row 0, solution in row
            ' 1, headers in row 3, and one constraint per row from row 4.
            oConstraintsCount = 4 + NumberOfRestrictions
            ' At least index 4 wide, so the shadow price column exists even with few variables.
            ' Three variables give Max(3, 4) = 4.
            oCols = System.Math.Max(1 + NumberOfVariables, 4)

            ReDim oIntegerLHS_Matrix(oConstraintsCount, oCols)

            ' Blanks every cell so unused positions show as empty text rather than default values.
            For i = 0 To oConstraintsCount
                For j = 0 To oCols
                    oIntegerLHS_Matrix(i, j) = ""
                Next
            Next

            oIntegerLHS_Matrix(0, 0) = "Objective function:"
            oIntegerLHS_Matrix(1, 0) = "Optimal solution:"
            oIntegerLHS_Matrix(3, 0) = "Constraints:"
            oIntegerLHS_Matrix(3, 4) = "Shadow Price:"
            oIntegerLHS_Matrix(0, 1) = 0


            For i = 0 To NumberOfRestrictions
                ' Seeds each constraint's evaluated left side with zero so the sums below start
                ' from a number.
                oIntegerLHS_Matrix(4 + i, 0) = 0
            Next

            ' Undoes the maximisation negation. For max with cost 3 and x = 2, the stored -3 gives
            ' -6, and oSgn makes it 6.
            Dim oSgn As Integer = 1
            If LCase(MinimumOrMaximum).Contains("max") Then
                oSgn = -1
            End If

            'fill objectivefunction and constraints:
            For i = 0 To NumberOfVariables
                oIntegerLHS_Matrix(0, 1) = oIntegerLHS_Matrix(0, 1) + oGradient(i) * ObjectiveFunctionCoefficients(i)


                For j = 0 To NumberOfRestrictions
                    ' Uses the caller's unmodified constraint coefficients, so column 0 shows each
                    ' row's left side in its original orientation, even for ">" rows.
                    oIntegerLHS_Matrix(4 + j, 0) = oIntegerLHS_Matrix(4 + j, 0) + oGradient(i) * LeftHandSideCoefficientsMatrix(j, i)

                Next
                oIntegerLHS_Matrix(1, 1 + i) = oGradient(i)
            Next
            oIntegerLHS_Matrix(0, 1) = oSgn * oIntegerLHS_Matrix(0, 1)

            ' Dual values are indexed by reordered row, so each constraint reads its entry at its
            ' order minus one.
            Dim oDualSolution As Extreme.Mathematics.Vector = oLinearProgram.GetDualSolution

            For i = 0 To NumberOfRestrictions
                oIntegerLHS_Matrix(4 + i, 1) = ConstraintsSignsVector(i)
                oIntegerLHS_Matrix(4 + i, 2) = RightHandSideCoefficientsVector(i)

                ' Rows negated before solving have their dual negated back. Both cases are then
                ' scaled by oSgn so prices match the caller's min or max sense.
                If CStr(oConstraintsSignsVector(i)).Contains(">") Then
                    oIntegerLHS_Matrix(4 + i, 4) = -oDualSolution(oConstraintsOrder(i) - 1) * oSgn
                Else
                    oIntegerLHS_Matrix(4 + i, 4) = oDualSolution(oConstraintsOrder(i) - 1) * oSgn
                End If

            Next


            Return oIntegerLHS_Matrix

        End Function

        ''' <summary>
        ''' Plain String.Replace: case-sensitive and ordinal. An empty FindWhat raises
        ''' ArgumentException, and a Nothing Target raises NullReferenceException.
        ''' </summary>
        Public Shared Function sFindAndReplace(Target As String, FindWhat As String, ReplaceBy As String) As String
            Return (Target.Replace(FindWhat, ReplaceBy))
        End Function


    End Class

End Class
