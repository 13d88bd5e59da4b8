' Builds a single-column vector, one row per age index from 0 to
' SAFEActuarialGlobals.globalLastAgeIndex, that merges six per-person factors (a partner and up to
' five children) into the chance that at least one of them applies. Each factor is a survival
' vector from sActuarialnpxForecastVector, shifted to start at that person's offset row and
' multiplied by a weight vector from sActuarialdummyForecastVector. The six products are then
' combined by inclusion-exclusion. Omitted ages default to globalLastAgeIndex, and this happens
' before any offset is computed.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' TableNormalLife is passed unchanged to sActuarialnpxForecastVector. The ages are Object
        ''' so that an omitted argument keeps its default, which sIsMissing detects. Supplied ages
        ''' go through arithmetic and CInt, so they must be numeric. A negative child age shifts
        ''' that child's start later by the amount below zero.
        ''' </summary>
        Public Shared Function sActuarialnpxDependentForecastVector(ByVal TableNormalLife As Object, Optional ByVal xwedding As Object = 8348712389471288784, Optional ByVal xchildlimit As Object = 8348712389471288784, Optional ByVal xpartner As Object = 8348712389471288784, Optional ByVal xchild1 As Object = 8348712389471288784, Optional ByVal xchild2 As Object = 8348712389471288784, Optional ByVal xchild3 As Object = 8348712389471288784, Optional ByVal xchild4 As Object = 8348712389471288784, Optional ByVal xchild5 As Object = 8348712389471288784) As Object

            Dim i As Integer
            Dim n As Object = TableNormalLife
            ' Each working array has globalLastAgeIndex + 1 rows and one column, the same shape as
            ' the returned vector. The copy loops never write the rows of a shifted survival array
            ' that come before that person's offset.
            Dim ia2(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim ia3(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim ia4(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim ia5(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim ia6(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim ik(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim ia(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim x(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim xp(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim in2(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim in3(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim in4(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object
            Dim in5(SAFEActuarialGlobals.globalLastAgeIndex, 0) As Object

            ' A missing age becomes globalLastAgeIndex, the last row.
            If sIsMissing(xwedding) = True Then
                xwedding = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xchildlimit) = True Then
                xchildlimit = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xchild1) = True Then
                xchild1 = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xchild2) = True Then
                xchild2 = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xchild3) = True Then
                xchild3 = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xchild4) = True Then
                xchild4 = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xchild5) = True Then
                xchild5 = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            If sIsMissing(xpartner) = True Then
                xpartner = SAFEActuarialGlobals.globalLastAgeIndex
            End If

            ' If the partner's age is below xwedding, the gap is how many rows the partner factor
            ' is delayed; otherwise it starts at row 0. Example: xpartner 25 and xwedding 28 give
            ' -3, so iko = 3 and ik starts at row 3.
            Dim iko As Integer = CInt(xpartner - xwedding)

            If iko < 0 Then
                iko = -iko
            Else
                iko = 0
            End If

            Dim ic1 As Integer

            ' A negative child age gives an offset equal to its size, e.g. xchild1 = -2 gives ic1
            ' = 2. An age of zero or more gives offset 0.
            If xchild1 < 0 Then
                ic1 = CInt(-xchild1)
            Else
                ic1 = 0
            End If

            Dim ic2 As Integer

            If xchild2 < 0 Then
                ic2 = CInt(-xchild2)
            Else
                ic2 = 0
            End If
            Dim ic3 As Integer

            If xchild3 < 0 Then
                ic3 = CInt(-xchild3)
            Else
                ic3 = 0
            End If
            Dim ic4 As Integer

            If xchild4 < 0 Then
                ic4 = CInt(-xchild4)
            Else
                ic4 = 0
            End If
            Dim ic5 As Integer

            If xchild5 < 0 Then
                ic5 = CInt(-xchild5)
            Else
                ic5 = 0
            End If

            ' The partner uses kind 0 from xpartner to xwedding. Each child uses kind 1 from its
            ' shifted age to xchildlimit, with both arguments shifted by the same offset.
            Dim ia7 As Object = sActuarialdummyForecastVector(CInt(xpartner), CInt(xwedding), 0)
            Dim ib As Object = sActuarialdummyForecastVector(CInt(xchild1 + ic1), CInt(xchildlimit + ic1), 1)
            Dim ix As Object = sActuarialdummyForecastVector(CInt(xchild2 + ic2), CInt(xchildlimit + ic2), 1)
            Dim ip As Object = sActuarialdummyForecastVector(CInt(xchild3 + ic3), CInt(xchildlimit + ic3), 1)
            Dim in6 As Object = sActuarialdummyForecastVector(CInt(xchild4 + ic4), CInt(xchildlimit + ic4), 1)
            Dim in7 As Object = sActuarialdummyForecastVector(CInt(xchild5 + ic5), CInt(xchildlimit + ic5), 1)

            ' Rows before each child's offset are forced to 0, so that child contributes nothing
            ' there, whatever the weight vector held.
            For i = 0 To ic1 - 1
                ib(i, 0) = 0
            Next i
            For i = 0 To ic2 - 1
                ix(i, 0) = 0
            Next i
            For i = 0 To ic3 - 1
                ip(i, 0) = 0
            Next i
            For i = 0 To ic4 - 1
                in6(i, 0) = 0
            Next i
            For i = 0 To ic5 - 1
                in7(i, 0) = 0
            Next i

            ' Each survival forecast starts from the age reached at the offset row (xchild1 = -2
            ' gives age 0). Row i of a forecast therefore belongs at row i + offset of the full
            ' vector.
            Dim im As Object = sActuarialnpxForecastVector(n, CInt(xpartner + iko))
            'Forecast = (x + iko) to LastAge
            Dim ia2a As Object = sActuarialnpxForecastVector(n, CInt(xchild1 + ic1)) 'Forecast = (x + ic) to LastAge
            Dim ia3a As Object = sActuarialnpxForecastVector(n, CInt(xchild2 + ic2)) 'Forecast = (x + ic) to LastAge
            Dim ia4a As Object = sActuarialnpxForecastVector(n, CInt(xchild3 + ic3)) 'Forecast = (x + ic) to LastAge
            Dim ia5a As Object = sActuarialnpxForecastVector(n, CInt(xchild4 + ic4)) 'Forecast = (x + ic) to LastAge
            Dim ia6a As Object = sActuarialnpxForecastVector(n, CInt(xchild5 + ic5)) 'Forecast = (x + ic) to LastAge

            ' Each copy loop writes rows offset to globalLastAgeIndex and reads rows 0 to
            ' globalLastAgeIndex - offset of the forecast, so the forecast must have at least that
            ' many rows.
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex - iko
                ik(i + iko, 0) = im(i, 0)
            Next i

            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex - ic1
                ia2(i + ic1, 0) = ia2a(i, 0)
            Next i
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex - ic2
                ia3(i + ic2, 0) = ia3a(i, 0)
            Next i
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex - ic3
                ia4(i + ic3, 0) = ia4a(i, 0)
            Next i
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex - ic4
                ia5(i + ic4, 0) = ia5a(i, 0)
            Next i
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex - ic5
                ia6(i + ic5, 0) = ia6a(i, 0)
            Next i
            ' Multiplies each person's shifted survival by its weight vector, row by row, to give
            ' the six factors used below.
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex
                ik(i, 0) = ik(i, 0) * ia7(i, 0)
                ia2(i, 0) = ia2(i, 0) * ib(i, 0)
                ia3(i, 0) = ia3(i, 0) * ix(i, 0)
                ia4(i, 0) = ia4(i, 0) * ip(i, 0)
                ia5(i, 0) = ia5(i, 0) * in6(i, 0)
                ia6(i, 0) = ia6(i, 0) * in7(i, 0)
            Next i


            ' in2, in3, in4, in5, x and xp are the sums of products of the six factors taken one,
            ' two, three, four, five and six at a time, with 6, 15, 20, 15, 6 and 1 terms.
            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex
                in2(i, 0) = ik(i, 0) + ia2(i, 0) + ia3(i, 0) + ia4(i, 0) + ia5(i, 0) + ia6(i, 0)

                in3(i, 0) = ia2(i, 0) * ik(i, 0) + ia3(i, 0) * ik(i, 0) + ia4(i, 0) * ik(i, 0) + ia5(i, 0) * ik(i, 0) + ia6(i, 0) * ik(i, 0) + _
                ia3(i, 0) * ia2(i, 0) + ia4(i, 0) * ia2(i, 0) + ia5(i, 0) * ia2(i, 0) + ia6(i, 0) * ia2(i, 0) + ia4(i, 0) * ia3(i, 0) + _
                ia5(i, 0) * ia3(i, 0) + ia6(i, 0) * ia3(i, 0) + ia5(i, 0) * ia4(i, 0) + ia6(i, 0) * ia4(i, 0) + ia6(i, 0) * ia5(i, 0)

                in4(i, 0) = ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + ia3(i, 0) * ia5(i, 0) * ia6(i, 0) + ia3(i, 0) * ia4(i, 0) * ia6(i, 0) + _
                ia3(i, 0) * ia4(i, 0) * ia5(i, 0) + ia2(i, 0) * ia5(i, 0) * ia6(i, 0) + ia2(i, 0) * ia4(i, 0) * ia6(i, 0) + _
                ia2(i, 0) * ia4(i, 0) * ia5(i, 0) + ia2(i, 0) * ia3(i, 0) * ia6(i, 0) + ia2(i, 0) * ia3(i, 0) * ia5(i, 0) + _
                ia2(i, 0) * ia3(i, 0) * ia4(i, 0) + ik(i, 0) * ia5(i, 0) * ia6(i, 0) + ik(i, 0) * ia4(i, 0) * ia6(i, 0) + _
                ik(i, 0) * ia4(i, 0) * ia5(i, 0) + ik(i, 0) * ia3(i, 0) * ia6(i, 0) + ik(i, 0) * ia3(i, 0) * ia5(i, 0) + _
                ik(i, 0) * ia3(i, 0) * ia4(i, 0) + ik(i, 0) * ia2(i, 0) * ia6(i, 0) + ik(i, 0) * ia2(i, 0) * ia5(i, 0) + _
                ik(i, 0) * ia2(i, 0) * ia4(i, 0) + ik(i, 0) * ia2(i, 0) * ia3(i, 0)

                in5(i, 0) = ia3(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + ia2(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + _
                ia2(i, 0) * ia3(i, 0) * ia5(i, 0) * ia6(i, 0) + ia2(i, 0) * ia3(i, 0) * ia4(i, 0) * ia6(i, 0) + _
                ia2(i, 0) * ia3(i, 0) * ia4(i, 0) * ia5(i, 0) + ik(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + _
                ik(i, 0) * ia3(i, 0) * ia5(i, 0) * ia6(i, 0) + ik(i, 0) * ia3(i, 0) * ia4(i, 0) * ia6(i, 0) + _
                ik(i, 0) * ia3(i, 0) * ia4(i, 0) * ia5(i, 0) + ik(i, 0) * ia2(i, 0) * ia5(i, 0) * ia6(i, 0) + _
                ik(i, 0) * ia2(i, 0) * ia4(i, 0) * ia6(i, 0) + ik(i, 0) * ia2(i, 0) * ia4(i, 0) * ia5(i, 0) + _
                ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia6(i, 0) + ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia5(i, 0) + _
                ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia4(i, 0)

                x(i, 0) = ia2(i, 0) * ia3(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + ik(i, 0) * ia3(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + _
                ik(i, 0) * ia2(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0) + ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia5(i, 0) * ia6(i, 0) + _
                ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia4(i, 0) * ia6(i, 0) + ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia4(i, 0) * ia5(i, 0)

                xp(i, 0) = ik(i, 0) * ia2(i, 0) * ia3(i, 0) * ia4(i, 0) * ia5(i, 0) * ia6(i, 0)

                ' The nested subtraction expands to in2 - in3 + in4 - in5 + x - xp. This equals 1
                ' minus the product of (1 - factor) over all six, the chance that at least one
                ' applies if the factors are independent probabilities. Example: ik = 0.5, ia2 =
                ' 0.5 and the rest 0 give in2 = 1 and in3 = 0.25, so ia = 0.75 = 1 - 0.5 × 0.5.
                ia(i, 0) = in2(i, 0) - (in3(i, 0) - (in4(i, 0) - (in5(i, 0) - (x(i, 0) - xp(i, 0)))))
            Next i

            ' The result is a (globalLastAgeIndex + 1) by 1 array, one column.
            Return ia

        End Function

    End Class

End Class
