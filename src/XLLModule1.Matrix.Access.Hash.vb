' Provides matrix helpers and a memo cache for worksheet functions that return arrays or scalars.
' The functions sBeginHash and sEndHash share sHashKey, sHashFound, sHashValue and sHashTable.
' Call sBeginHash first. If sHashFound is true, use sHashValue. Otherwise compute the answer and
' pass it to sEndHash, which stores it under the same key. sMxSize reports upper bounds, not
' counts. The comparison, transpose and row and column code loops inclusively up to those bounds.
' The element, row and column accessors take 1-based indices and subtract one.
Imports SAFE.SAFEGeneralGlobals
Imports SAFE.SAFEContingencyGlobals
Imports SAFE.SAFESimulationsGlobals
Imports System.Math
Imports SAFE.MathFunctions.LinAlgebra
Imports SAFE.MathFunctions.Distributions
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports ADRuntime = AddinExpress.XL.Runtime.AdxRuntime2005
Imports ADRCommon = AddinExpress.Common.CommonRuntime.Runtime
Imports SAFE.MathFunctions.Statistics
Imports System.Threading.Thread
Imports SAFE.MathFunctions.Probability.ClayGenerator
Imports SAFE.MathFunctions.Probability.DependentSampling

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        Public Shared Function sIsEqual(ByVal A As Object, ByVal B As Object) As Boolean

            ' Sizes come from sMxSize as zero-based upper bounds, so a 2x3 array gives (1,2).
            Dim AMx_Size As Object, BMx_Size As Object, Mx_Size As Object, ivar As Object, jvar As Object
            AMx_Size = sMxSize(A)
            BMx_Size = sMxSize(B)

            'Test Escalar Values
            If AMx_Size(0, 0) = 0 And AMx_Size(0, 1) = 0 And BMx_Size(0, 0) = 0 And BMx_Size(0, 1) = 0 Then
                sIsEqual = False
                If A = B Then
                    sIsEqual = True
                End If

                ' Jumping to PlugOut returns the result set just above without running the element
                ' loop.
                GoTo PlugOut
            End If

            'Test matrix values element by element
            If AMx_Size(0, 0) = BMx_Size(0, 0) And AMx_Size(0, 1) = BMx_Size(0, 1) Then
                sIsEqual = True
                ' The loops run inclusively to the upper bounds, so every element is visited. The
                ' first mismatch exits at once with False.
                For ivar = 0 To AMx_Size(0, 0)
                    For jvar = 0 To AMx_Size(0, 1)
                        If CType(A, Object)(ivar, jvar) <> CType(B, Object)(ivar, jvar) Then
                            sIsEqual = False
                            Exit Function
                        End If
                    Next jvar
                Next ivar
            End If
PlugOut:
        End Function

        ''' <summary>
        ''' Holds the last value passed for area 1, so each call compares against the previous
        ''' call's value.
        ''' </summary>
        Private Shared Area1 As Object

        ''' <summary>
        ''' Returns False only when area 1's new value equals the stored one. Any other AreaNumber
        ''' leaves the result True and stores nothing.
        ''' </summary>
        Public Shared Function sSomethingChangedHere(ByVal TargetArea As Object, ByVal AreaNumber As Integer) As Boolean
            Dim PythonIronTolerance As Integer

            sSomethingChangedHere = True

            Select Case AreaNumber
                Case Is = 1
                    If sIsEqual(Area1, TargetArea) Then
                        sSomethingChangedHere = False
                    End If
                    ' The store happens after the comparison, so the next call sees this call's
                    ' value as the previous one.
                    Area1 = TargetArea
                Case Is = 2

            End Select

        End Function

        Public Shared Function sHash(Optional ByVal arg1 As Object = sMissing, Optional ByVal arg2 As Object = sMissing, Optional ByVal arg3 As Object = sMissing, Optional ByVal arg4 As Object = sMissing, Optional ByVal arg5 As Object = sMissing, Optional ByVal arg6 As Object = sMissing,
                           Optional ByVal arg7 As Object = sMissing, Optional ByVal arg8 As Object = sMissing, Optional ByVal arg9 As Object = sMissing, Optional ByVal arg10 As Object = sMissing, Optional ByVal arg11 As Object = sMissing, Optional ByVal arg12 As Object = sMissing,
                           Optional ByVal arg13 As Object = sMissing, Optional ByVal arg14 As Object = sMissing, Optional ByVal arg15 As Object = sMissing, Optional ByVal arg16 As Object = sMissing, Optional ByVal arg17 As Object = sMissing, Optional ByVal arg18 As Object = sMissing,
                           Optional ByVal arg19 As Object = sMissing, Optional ByVal arg20 As Object = sMissing) As Object
            'Returns a number for indexing a hash table given at most 20 arguments


            Dim Mix As String = sMxToString(arg1).GetHashCode.ToString
            If Not (sIsMissing(arg2)) Then
                ' Each present argument adds its string hash plus its own marker text. Equal
                ' values in different positions therefore build different strings.
                Mix = Mix & sMxToString(arg2).GetHashCode.ToString & "asf2"
            End If
            If Not (sIsMissing(arg3)) Then
                Mix = Mix & sMxToString(arg3).GetHashCode.ToString & "yui3"
            End If
            If Not (sIsMissing(arg4)) Then
                Mix = Mix & sMxToString(arg4).GetHashCode.ToString & "fae4"
            End If
            If Not (sIsMissing(arg5)) Then
                Mix = Mix & sMxToString(arg5).GetHashCode.ToString & "ghs5"
            End If
            If Not (sIsMissing(arg6)) Then
                Mix = Mix & sMxToString(arg6).GetHashCode.ToString & "fgj6"
            End If
            If Not (sIsMissing(arg7)) Then
                Mix = Mix & sMxToString(arg7).GetHashCode.ToString & "aes7"
            End If
            If Not (sIsMissing(arg8)) Then
                Mix = Mix & sMxToString(arg8).GetHashCode.ToString & "ydj8"
            End If
            If Not (sIsMissing(arg9)) Then
                Mix = Mix & sMxToString(arg9).GetHashCode.ToString & "9ssg"
            End If
            If Not (sIsMissing(arg10)) Then
                Mix = Mix & sMxToString(arg10).GetHashCode.ToString & "10dsf"
            End If
            If Not (sIsMissing(arg11)) Then
                Mix = Mix & sMxToString(arg11).GetHashCode.ToString & "10kf"
            End If
            If Not (sIsMissing(arg12)) Then
                Mix = Mix & sMxToString(arg12).GetHashCode.ToString & "10sfd"
            End If
            If Not (sIsMissing(arg13)) Then
                Mix = Mix & sMxToString(arg13).GetHashCode.ToString & "10afg"
            End If
            If Not (sIsMissing(arg14)) Then
                Mix = Mix & sMxToString(arg14).GetHashCode.ToString & "10bsg"
            End If
            If Not (sIsMissing(arg15)) Then
                Mix = Mix & sMxToString(arg15).GetHashCode.ToString & "10csg"
            End If
            If Not (sIsMissing(arg16)) Then
                Mix = Mix & sMxToString(arg16).GetHashCode.ToString & "10ddg"
            End If
            If Not (sIsMissing(arg17)) Then
                Mix = Mix & sMxToString(arg17).GetHashCode.ToString & "10edg"
            End If
            If Not (sIsMissing(arg18)) Then
                Mix = Mix & sMxToString(arg18).GetHashCode.ToString & "10fs"
            End If
            If Not (sIsMissing(arg19)) Then
                Mix = Mix & sMxToString(arg19).GetHashCode.ToString & "10gsg"
            End If
            If Not (sIsMissing(arg20)) Then
                Mix = Mix & sMxToString(arg20).GetHashCode.ToString & "10hsd"
            End If

            ' The combined string is hashed again to give an Integer key. String.GetHashCode
            ' values are meant for use within one process. Keys built this way should only index
            ' the in-memory table.
            Return Mix.GetHashCode
        End Function

        ''' <summary>
        ''' Returns the name of the method that called fxname.
        ''' </summary>
        Private Shared Function fxname() As Object
            ' Function returns name of calling function (here to duplicate VBA version)
            Dim st As New StackFrame(1, True)
            ' StackFrame(1) skips fxname's own frame and reads the caller's frame.
            fxname = st.GetMethod.Name
        End Function

        ''' <summary>
        ''' Only 19 arguments are accepted because the function name takes the first of sHash's 20
        ''' slots.
        ''' </summary>
        Private Shared Sub sBeginHash(ByVal fxname As String, Optional ByVal arg1 As Object = sMissing, Optional ByVal arg2 As Object = sMissing, Optional ByVal arg3 As Object = sMissing, Optional ByVal arg4 As Object = sMissing, Optional ByVal arg5 As Object = sMissing, Optional ByVal arg6 _
                                      As Object = sMissing,
                                      Optional ByVal arg7 As Object = sMissing, Optional ByVal arg8 As Object = sMissing, Optional ByVal arg9 As Object = sMissing, Optional ByVal arg10 As Object = sMissing, Optional ByVal arg11 As Object = sMissing, Optional ByVal arg12 As Object = sMissing,
                                      Optional ByVal arg13 As Object = sMissing, Optional ByVal arg14 As Object = sMissing, Optional ByVal arg15 As Object = sMissing, Optional ByVal arg16 As Object = sMissing, Optional ByVal arg17 As Object = sMissing, Optional ByVal arg18 As Object = sMissing,
                                      Optional ByVal arg19 As Object = sMissing)
            'hash for VBA function
            sHashValue = Nothing
            ' The name is upper-cased, so calls that differ only in the case of the name share one
            ' cache entry.
            sHashKey = sHash(fxname.ToUpper, arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10, arg11, arg12, arg13, arg14, arg15, arg16, arg17, arg18, arg19)
            ' sHashFound stays set after this call. sEndHash relies on it, together with sHashKey,
            ' so no other sBeginHash may run between the two calls.
            sHashFound = sHashTable.ContainsKey(sHashKey)
            If sHashFound Then
                sHashValue = sHashTable.Item(sHashKey)
            End If
        End Sub

        ''' <summary>
        ''' Stores ans under the key from the preceding sBeginHash. On a hit it does nothing, since
        ''' Add would fail on a key that already exists.
        ''' </summary>
        Private Shared Sub sEndHash(ByVal ans)
            If sHashFound = False Then
                sHashTable.Add(sHashKey, ans)
            End If
        End Sub

        ''' <summary>
        ''' A missing argument gives 0. A value that converts to Array is returned as that array,
        ''' and anything else is returned unchanged.
        ''' </summary>
        Public Shared Function AsArray(ByVal Rng As Object) As Object
            ' SAFE version of attribute 'Value' or 'Value2' in global scope of VBA - in C++ use CRange ...
            If sGetType(Rng) = "Missing" Then
                AsArray = 0
                Exit Function
            End If
            Dim ans As Object
            Try
                ans = CType(Rng, Array)
            Catch
                ans = Rng
            End Try
            AsArray = ans
        End Function

        ''' <summary>
        ''' Scalars are returned as they are. Arrays produce a new zero-based Object array with the
        ''' bounds swapped.
        ''' </summary>
        Public Shared Function Transpose(ByVal Matrix) As Object
            ' SAFE version of VBA Application.Transpose
            If sIsEscalar(Matrix) Then
                Transpose = Matrix
                Exit Function
            End If
            Dim Mx_Size As Object, MxT(,) As Object, Col As Object, row As Object
            Mx_Size = sMxSize(Matrix)
            ' For a 2x3 input, with bounds (1,2), this allocates MxT(2,1), which is 3x2.
            ReDim MxT(Mx_Size(0, 1), Mx_Size(0, 0))
            For Col = 0 To Mx_Size(0, 1)
                For row = 0 To Mx_Size(0, 0)
                    MxT(Col, row) = Matrix(row, Col)
                Next row
            Next Col
            Transpose = MxT
        End Function

        ' The worksheet functions sMx and sMxT.
        Public Shared Function sMx(ByVal Rng As Object) As Object
            Return AsArray(Rng)
        End Function

        ''' <summary>
        ''' Exposes Transpose as a worksheet function.
        ''' </summary>
        Public Shared Function sMxT(ByVal Matrix As Object) As Object
            Return Transpose(Matrix)
        End Function

        ''' <summary>
        ''' Forwards all four arguments unchanged to sGetStringBetweenCharacters.
        ''' </summary>
        Public Shared Function sGetStringBetweenCaracters(TargetString As String, Characters As Object, NumOccur As Object, StartingFrom As Object) As Object
            Return sGetStringBetweenCharacters(TargetString, Characters, NumOccur, StartingFrom)
        End Function

        ''' <summary>
        ''' Returns a 1x2 Double array of the upper bounds of dimensions 1 and 2. When Base0 is
        ''' missing or True, a 2x3 array gives (1,2). Any other Base0 adds one to each bound, giving
        ''' (2,3).
        ''' </summary>
        Public Shared Function sMxSize(ByVal Matrix As Object, Optional ByVal Base0 As Object = sMissing) As Double(,)
            Dim an As Integer = 1, m As Integer, n As Integer
            If sIsMissing(Base0) Then
                an = 0
            ElseIf Base0 = True Then
                an = 0
            End If
            Dim ans(,) As Double = New Double(0, 1) {}
            ' UBound throws for non-arrays and one-dimensional arrays. The fallback then reports
            ' (0,0), or (1,1) when one is added.
            Try
                m = UBound(Matrix, 1) + an
                n = UBound(Matrix, 2) + an
            Catch
                m = 0 + an
                n = 0 + an
            End Try
            ans(0, 0) = m
            ans(0, 1) = n
            sMxSize = ans
        End Function

        ''' <summary>
        ''' Scalars are first turned into matrices. A row is one row (upper bound 0) with at least
        ''' two columns, so a 1x1 value is not a row.
        ''' </summary>
        Public Shared Function sMxIsRow(ByVal Matrix) As Boolean
            Matrix = sIfEscalarToMatrix(Matrix)
            Dim Mx_Size As Double(,)
            Mx_Size = sMxSize(Matrix)
            sMxIsRow = False
            If Mx_Size(0, 0) = 0 And Mx_Size(0, 1) > 0 Then sMxIsRow = True
        End Function
        ''' <summary>
        ''' This mirrors sMxIsRow: one column with at least two rows. A 1x1 value is not a column.
        ''' </summary>
        Public Shared Function sMxIsCol(ByVal Matrix) As Boolean
            Matrix = sIfEscalarToMatrix(Matrix)
            Dim Mx_Size As Object
            Mx_Size = sMxSize(Matrix)
            sMxIsCol = False
            If Mx_Size(0, 1) = 0 And Mx_Size(0, 0) > 0 Then sMxIsCol = True
        End Function
        ''' <summary>
        ''' i and j are 1-based, so (1,1) reads Matrix(0,0).
        ''' </summary>
        Public Shared Function sMxGetElement(ByVal Matrix(,) As Object, ByVal i As Integer, ByVal j As Integer)
            sMxGetElement = Matrix(i - 1, j - 1)
        End Function
        ''' <summary>
        ''' The array is changed in place. Arrays are references, so the caller's array changes and
        ''' the same array is also returned.
        ''' </summary>
        Public Shared Function sMxReplaceElement(ByVal Matrix(,) As Object, ByVal i As Integer, ByVal j As Integer, ByVal value As Object)
            Matrix(i - 1, j - 1) = value
            sMxReplaceElement = Matrix
        End Function
        ''' <summary>
        ''' Copies 1-based row index into a new 1xN array. For example, index 2 on a 3x4 matrix
        ''' returns a 1x4 array of Matrix(1,0..3).
        ''' </summary>
        Public Shared Function sMxGetRow(ByVal Matrix(,) As Object, ByVal index As Integer)
            Dim ir As Integer = index
            Dim jm As Integer = UBound(Matrix, 2)
            Dim ans As Object = New Object(0, jm) {}
            For j As Integer = 0 To jm
                ans(0, j) = Matrix(ir - 1, j)
            Next j
            sMxGetRow = ans
        End Function
        ''' <summary>
        ''' Copies 1-based column index into a new Nx1 array.
        ''' </summary>
        Public Shared Function sMxGetCol(ByVal Matrix(,) As Object, ByVal index As Integer)
            Dim ic As Integer = index
            Dim im As Integer = UBound(Matrix, 1)
            Dim ans As Object = New Object(im, 0) {}
            For i As Integer = 0 To im
                ans(i, 0) = Matrix(i, ic - 1)
            Next i
            sMxGetCol = ans
        End Function
        ''' <summary>
        ''' Copies an inclusive, 1-based range of rows. From and to default to the first and last
        ''' rows.
        ''' </summary>
        Public Shared Function sMxGetRows(ByVal Matrix(,) As Object, Optional ByVal from_index As Object = sMissing, Optional ByVal to_index As Object = sMissing)
            If sIsMissing(from_index) Then from_index = 1
            If sIsMissing(to_index) Then to_index = UBound(Matrix, 1) + 1
            Dim jm As Integer = UBound(Matrix, 2)
            ' The row count is |to-from|+1 because the allocation bound is inclusive. From 2 to 4
            ' allocates bound 2, which is three rows.
            Dim imm As Integer = Abs(to_index - from_index)
            Dim ans As Object = New Object(imm, jm) {}
            Dim n As Integer = 0
            Dim inc As Integer = 1
            ' A reversed range steps downward, so from 3 to 1 copies rows 3, 2 and 1 in that
            ' order.
            If to_index < from_index Then
                inc = -1
            End If
            For i As Object = from_index To to_index Step inc
                For j As Integer = 0 To jm
                    ans(n, j) = Matrix(i - 1, j)
                Next j
                ' n is the output row and runs 0, 1, 2 whichever direction i moves.
                n += 1
            Next i
            sMxGetRows = ans
        End Function
    End Class

End Class
