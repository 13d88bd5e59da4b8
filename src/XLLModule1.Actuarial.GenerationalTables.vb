' Builds generational mortality tables from a base qx vector and improvement-scale tables, and
' also computes a two-column disability vector. The 2d matrix function compounds (1 - scale) per
' age across projection years and multiplies the base qx by it. The two qxVector functions each
' build a matrix and walk its diagonal from age x, so a cohort aged x reads one column further for
' each year of age. The disability function combines px and npx vectors of three tables into two
' columns. All results have rows for ages 0 to globalLastAgeIndex.
Option Explicit On

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

#Region "Add in/Expansion of Actuarial Function Library"

        ''' <summary>
        ''' Rows are ages; columns 0 to 2*globalLastAgeIndex+1 are projection years, and column 0 is
        ''' the unchanged base qx from LifeTableNumberOrNameOrRange.
        ''' </summary>
        Public Shared Function sActuarialGenerational2dTableqxMatrix(ByVal LifeTableNumberOrNameOrRange As Object, ByVal FromScaleTableNumber As Object, ByVal ToScaleTableNumber As Object)
            Dim Result(0 To globalLastAgeIndex, 0 To (globalLastAgeIndex * 2 + 1)) As Object
            Dim tx As Integer
            Dim OneYearqx As Object = Nothing
            Dim First2Dqx As Object
            Dim MaxScaleDifference As Integer
            Dim Scale2dqxMatrix(,) As Object
            Dim Increase2dqxMatrix(,) As Object
            Dim qcolindex As Integer
            Dim iFromScaleTableNumber As Integer
            Dim iToScaleTableNumber As Integer
            First2Dqx = sActuarialqxVector(LifeTableNumberOrNameOrRange)
            'option to create multiple generational tables
            MaxScaleDifference = CInt(ToScaleTableNumber - FromScaleTableNumber + 1)
            ' One column per scale table, inclusive of both ends, so tables 3 to 5 give three
            ' columns, 0 to 2.
            ReDim Scale2dqxMatrix(0 To globalLastAgeIndex, 0 To MaxScaleDifference - 1)
            ' first generate the starting qx matrix, assuming the qx of the year before scales start are unchnaged
            iFromScaleTableNumber = CInt(FromScaleTableNumber)
            iToScaleTableNumber = CInt(ToScaleTableNumber)
            For qcolindex = iFromScaleTableNumber To iToScaleTableNumber
                OneYearqx = sActuarialqxVector(qcolindex)
                'now all one year qx, or q(x, t)
                For tx = 0 To globalLastAgeIndex
                    ' Subtracting FromScaleTableNumber puts the first scale table in column 0.
                    Scale2dqxMatrix(tx, qcolindex - FromScaleTableNumber) = OneYearqx(tx, 0)
                Next
            Next
            ' end of qx generation
            'generate increase factor matrix
            ReDim Increase2dqxMatrix(0 To globalLastAgeIndex, 0 To 0)

            ' final launch point for add axd function to build final qx matrix
            For tx = 0 To globalLastAgeIndex
                Result(tx, 0) = First2Dqx(tx, 0)
            Next

            For tx = 0 To globalLastAgeIndex
                ' The running factor starts at 1 so it matches column 0, and each age keeps its
                ' own cumulative product across the year loop.
                Increase2dqxMatrix(tx, 0) = 1
            Next

            For qcolindex = 1 To globalLastAgeIndex * 2 + 1
                For tx = 0 To globalLastAgeIndex
                    ' now the max factor is (ttoscale- tfromscale),  if you want 1970-20xxm +1972 to 20xx, change this line of code
                    If qcolindex < MaxScaleDifference Then
                        ' Year t uses scale column t-1 while one remains; later years reuse the
                        ' last column. With three scale tables, years 1 and 2 use columns 0 and 1,
                        ' and year 3 onward uses column 2.
                        Increase2dqxMatrix(tx, 0) *= (1 - Scale2dqxMatrix(tx, qcolindex - 1))
                    Else
                        Increase2dqxMatrix(tx, 0) *= (1 - Scale2dqxMatrix(tx, MaxScaleDifference - 1))
                    End If
                    ' The factor is a cumulative product: base 0.01 with scale 0.02 in years 1 and
                    ' 2 gives 0.01*0.98*0.98 = 0.009604 in column 2.
                    Result(tx, qcolindex) = First2Dqx(tx, 0) * Increase2dqxMatrix(tx, 0)
                Next
            Next
            Return Result
        End Function 'add in
        Public Shared Function sActuarialGenerationalTableqxVector(ByVal LifeTableNumberOrNameOrRange As Object, ByVal ScaleTableNumberOrNameOrRange As Object, ByVal NumberOfYearsPassedLifeTable As Integer, ByVal x As Integer)
            Dim Result(0 To globalLastAgeIndex, 0 To 0) As Object
            Dim i As Integer = 0
            ' The matrix is indexed age by year, so reading (x+i, i) follows one cohort: with
            ' x=60, age 60 reads column 0 and age 61 reads column 1.
            Dim qxMatrix As Object = sActuarialGenerationalTableqxMatrix(LifeTableNumberOrNameOrRange, ScaleTableNumberOrNameOrRange, NumberOfYearsPassedLifeTable)
            ' Ages below x are zero.
            For index = 0 To x - 1
                Result(index, 0) = 0
            Next
            For index = x To globalLastAgeIndex
                Result(index, 0) = qxMatrix(x + i, i)
                i += 1
            Next
            Return Result
        End Function 'add in
        Public Shared Function sActuarialGenerational2dTableqxVector(ByVal LifeTableNumberOrNameOrRange As Object, ByVal FromScaleTableNumber As Object, ByVal ToScaleTableNumber As Object, ByVal NumberOfYearsPassedLifeTable As Integer, ByVal x As Integer)
            Dim Result(0 To globalLastAgeIndex, 0 To 0) As Object
            Dim i As Integer = 0
            Dim qxMatrix As Object = sActuarialGenerational2dTableqxMatrix(LifeTableNumberOrNameOrRange, FromScaleTableNumber, ToScaleTableNumber)
            For index = 0 To x - 1
                Result(index, 0) = 0
            Next
            For index = x To globalLastAgeIndex
                ' The column is shifted by NumberOfYearsPassedLifeTable, so the cohort starts that
                ' many years after the base: with 5 years passed and x=60, age 61 reads column 6.
                Result(index, 0) = qxMatrix(x + i, i + NumberOfYearsPassedLifeTable)
                i += 1
            Next
            Return Result
        End Function 'add in
        ''' <summary>
        ''' Column 0 and column 1 are filled separately; isval chooses between a zero/one pattern
        ''' with npixd, and a recursion built from all three tables.
        ''' </summary>
        Public Shared Function sActuarialnpxnpixVector(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, ByVal isval As Boolean)
            Dim Result(0 To globalLastAgeIndex, 0 To 1) As Object
            Dim index As Integer
            Dim npx, npixd, npixp, pixrateTable, pxNormalLife, pxdLife
            pixrateTable = TableChanceOfBecomingDisabled
            pxNormalLife = TableNormalLife
            pxdLife = TableDisabledLife
            pxNormalLife = sActuarialpxVector(pxNormalLife)
            pixrateTable = sActuarialpxVector(pixrateTable)
            pxdLife = sActuarialpxVector(pxdLife)
            npx = sActuarialnpxVector(TableNormalLife, x)
            npixp = sActuarialnpxVector(TableChanceOfBecomingDisabled, x)
            npixd = sActuarialnpxVector(TableDisabledLife, x)
            If isval = False Then
                For index = 0 To x - 1
                    Result(index, 0) = 1
                    Result(index, 1) = 0
                Next
                For index = x To globalLastAgeIndex
                    Result(index, 0) = 0
                    Result(index, 1) = npixd(index, 0)
                Next
            ElseIf isval = True Then
                For index = 0 To globalLastAgeIndex
                    Result(index, 0) = npx(index, 0) * npixp(index, 0)
                Next
                For index = 0 To x - 1
                    Result(index, 1) = 0
                Next
                ' Column 1 at age x is px of the normal table times (1 - the first table's px)
                ' times the third table's px.
                Result(x, 1) = pxNormalLife(x, 0) * (1 - pixrateTable(x, 0)) * pxdLife(x, 0)
                For index = x + 1 To globalLastAgeIndex
                    ' Each later age carries the prior column-1 value forward and adds the prior
                    ' column-0 value times px and (1 - rate). The sum is then multiplied by that
                    ' age's third-table px, so this loop must follow the column-0 loop.
                    Result(index, 1) = (Result(index - 1, 1) + Result(index - 1, 0) * pxNormalLife(index, 0) * (1 - pixrateTable(index, 0))) * pxdLife(index, 0)
                Next
            End If
            Return Result
        End Function
#End Region
    End Class
End Class
