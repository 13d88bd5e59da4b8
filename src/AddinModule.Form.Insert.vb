Option Strict On
Option Explicit On

Imports SAFE.SAFEX
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports ADXAddinModule = AddinExpress.MSO.ADXAddinModule
Imports SAFE.MainModule
Imports SAFE.Business

Partial Public Class AddinModule
    Inherits ADXAddinModule
#Region "Insert Simulations"
    ''' <summary>
    ''' Writes one labelled random-variable block for the distribution named by Item, anchored at
    ''' the top-left cell of Rangeaddress. The layout is: the label "&lt;name&gt; random:" in the
    ''' anchor cell, the draw formula one cell to its right, and one row per parameter below, with
    ''' its name in the anchor column and its default in the next column. For example, anchored at
    ''' C3, "Normal" gives "Normal random:" in C3, =sRAND_Normal($D$4,$D$5) in D3, "mean" and 0 in
    ''' C4:D4, and "standard_dev" and 0 in C5:D5. Existing contents of these cells are overwritten
    ''' without any check.
    ''' </summary>
    Public Sub cInsertSimulations_RandomVariable(ByVal Item As String, ByVal Rangeaddress As String)
        ' Starts as the resolved anchor cell. After a branch writes its label, it points at the
        ' formula cell, or at the two-cell output in Uniform Correlated. An unmatched Item leaves
        ' it on the anchor.
        Dim WorkRange As Range = Nothing
        ' Walks the block one cell at a time, from each parameter label to its value cell. In the
        ' two-cell rows it is widened to the whole value range before its address is read.
        Dim WorkCell As Range = Nothing
        ' Each of these holds the address of one parameter value cell. Each branch fills only as
        ' many as its formula uses.
        Dim StrParameter1 As String = vbNullString, StrParameter2 As String = vbNullString, StrParameter3 As String = vbNullString, StrParameter4 As String = vbNullString
        ' The two corners of a small relative shape. Calling Range(FinalCell, FinalCell2) on a
        ' cell gives a block of that shape starting at that cell. FinalCell2 stays Nothing in
        ' branches that never need a multi-cell range.
        Dim FinalCell As Range = Nothing, FinalCell2 As Range = Nothing
        ' Any exception stops the block at the failing step. Cells already written stay as they
        ' are, and the error message is shown to the user.
        Try
            ' Resolving the address is the first step. An exception raised here reaches the Catch
            ' before any cell on the sheet has been written.
            WorkRange = cGetRangeFullAddress(Rangeaddress)
            ' Every offset below is taken from this single cell, so a multi-cell selection still
            ' produces one block at its corner.
            WorkRange = cGetArrayTopLeftCell(WorkRange)

            ' A1 of the active sheet serves here only as the relative corner for the
            ' Range(FinalCell, FinalCell2) calls below. When those are called on another range,
            ' they are resolved relative to that range's top-left cell, so A1:B1 gives a one-row,
            ' two-cell block starting there.
            FinalCell = CType(ExcelApp.Cells(1, 1), Range)

            ' Item must match one of these labels exactly, because the comparison is
            ' case-sensitive. An unmatched Item writes nothing.
            Select Case Item
                ' Anchored at A1, Beta writes "alpha" to A2 and "beta" to A3, zeros to B2 and B3,
                ' and =sRAND_Beta($B$2,$B$3) to B1.
                Case "Beta"
                    ' Parameter cells are placed from the anchor before WorkRange is moved one
                    ' column right for the formula. If the label and formula steps ran first,
                    ' every parameter would shift one column.
                    WorkCell = WorkRange.Offset(1, 0)
                    ' Label cells receive plain text. The formula does not depend on these
                    ' strings, because it refers to the value cells by address alone.
                    WorkCell.Value = "alpha"
                    ' Moving right from the label puts the value in the same column as the formula
                    ' cell, so a single-cell block is two columns wide. If the anchor sits in the
                    ' sheet's last column, the label above is already written when this Offset
                    ' fails, and the Catch then shows the error with a partial block left behind.
                    WorkCell = WorkCell.Offset(0, 1)
                    ' The value is set from an Integer, so Excel stores the number 0, not text.
                    ' The formula gets a numeric argument until the user changes it.
                    WorkCell.Value = 0
                    ' Address() with no arguments returns an absolute reference such as $D$4.
                    ' Copying the formula cell elsewhere therefore keeps it linked to this block's
                    ' value cells.
                    StrParameter1 = WorkCell.Address()

                    ' Each row offset is counted from the anchor, not from the previous WorkCell.
                    ' The rows therefore stay at fixed positions 1 and 2 below the label, wherever
                    ' WorkCell last pointed.
                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "beta"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    ' StrParameter1 and StrParameter2 follow the row order here, and the formula
                    ' below passes them in that same order.
                    StrParameter2 = WorkCell.Address()

                    ' The label goes into the anchor cell first, and WorkRange is then reused as
                    ' the formula cell. From this point on, WorkRange no longer points at the
                    ' anchor.
                    WorkRange.Value = "Beta random:"
                    ' From here on, WorkRange shares its column with the value cells written
                    ' above.
                    WorkRange = WorkRange.Offset(0, 1)
                    ' Range.Formula takes formula text in English syntax with comma separators,
                    ' whatever the user's regional settings. The comma-joined arguments therefore
                    ' stay valid on any locale.
                    WorkRange.Formula = "=sRAND_Beta(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Anchored at A1, the trials count goes to B2 and the probability to B3, giving
                ' =sRAND_Binomial($B$2,$B$3) in B1. Both values start at 0.
                Case "Binomial"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "number_of_trials"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "probability_of_success"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Binomial random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Binomial(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Anchored at B2, Burr fills labels in B3:B5 and ones in C3:C5, and puts
                ' =sRAND_Burr($C$3,$C$4,$C$5) in C2.
                Case "Burr"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape_a"
                    WorkCell = WorkCell.Offset(0, 1)
                    ' Burr, Inverse Burr and Paralogistic default every parameter to 1. All other
                    ' branches default to 0.
                    WorkCell.Value = 1
                    StrParameter1 = WorkCell.Address()

                    ' Row offsets 1, 2 and 3 map one to one onto StrParameter1, StrParameter2 and
                    ' StrParameter3.
                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "shape_b"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter3 = WorkCell.Address()

                    ' A three-parameter block spans four rows: the label row plus rows 1 to 3
                    ' below it.
                    WorkRange.Value = "Burr random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    ' The three addresses are joined with commas in the order the rows were
                    ' written: shape_a, shape_b, scale.
                    WorkRange.Formula = "=sRAND_Burr(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Cauchy uses the two-parameter layout, with location above scale and both
                ' starting at 0.
                Case "Cauchy"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Cauchy random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Cauchy(" & StrParameter1 & "," & StrParameter2 & ")"
                ' The Item text "Chi Squared" and the worksheet function name sRAND_ChiSquare are
                ' spelled differently. The label matched here and the function called are
                ' independent strings.
                Case "Chi Squared"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "degrees_of_freedom"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    ' Single-parameter blocks span two rows, label and one parameter.
                    WorkRange.Value = "Chi Squared random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    ' With one parameter, the formula holds a single absolute address, for example
                    ' =sRAND_ChiSquare($D$4) when anchored at C3.
                    WorkRange.Formula = "=sRAND_ChiSquare(" & StrParameter1 & ")"
                ' min sits one row below the label and max two rows below. Both start equal, at 0.
                Case "Discrete Uniform"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "min"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "max"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Discrete Uniform random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_DiscreteUniform(" & StrParameter1 & "," & StrParameter2 & ")"
                Case "Discrete Weighted"
                    ' B1 paired with A1 makes the relative block one row by two columns. With
                    ' outcomes starting at D4, for example, WorkCell becomes D4:E4.
                    FinalCell2 = CType(ExcelApp.Cells(1, 2), Range)

                    ' Anchored at C3, this branch writes "outcomes" to C4, zeros to D4:E4,
                    ' "weights" to C5, zeros to D5:E5, and the formula to D3. The block therefore
                    ' reaches column E.
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "outcomes"
                    ' This single value cell is only the corner from which the next line builds
                    ' the two-cell range.
                    WorkCell = WorkCell.Offset(0, 1)
                    ' Outcomes and weights each get two cells side by side. Both rows use the same
                    ' size, so the formula receives two ranges of equal shape. To change the
                    ' count, change FinalCell2, and both rows follow.
                    WorkCell = WorkCell.Range(FinalCell, FinalCell2)
                    ' Assigning one value to a multi-cell range fills every cell in it, so both
                    ' cells start at 0.
                    WorkCell.Value = 0
                    ' Address() on the two-cell range yields a range reference such as $D$4:$E$4,
                    ' not a single cell.
                    StrParameter1 = WorkCell.Address()

                    ' The weights row is placed from the anchor again, so it sits directly under
                    ' the outcomes row whatever width that row took.
                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "weights"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell = WorkCell.Range(FinalCell, FinalCell2)
                    WorkCell.Value = 0
                    ' The outcomes and weights addresses have the same column span, because both
                    ' come from the same FinalCell and FinalCell2 pair.
                    StrParameter2 = WorkCell.Address()

                    ' Only the label cell is written here. E3, beside the formula cell, stays
                    ' untouched.
                    WorkRange.Value = "Discrete Weighted random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    ' Both ranges are passed through smxt before reaching sRAND_DiscreteWeighted.
                    ' Their addresses are multi-cell, for example $D$4:$E$4.
                    WorkRange.Formula = "=sRAND_DiscreteWeighted(smxt(" & StrParameter1 & "),smxt(" & StrParameter2 & "))"
                ' Erlang uses two rows, a count and a waiting time, both defaulting to 0.
                Case "Erlang"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "number_of_occurrances"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "waiting_time"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Erlang random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Erlang(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Exponential is a one-parameter block. Anchored at A1, it fills A2 and B2 and
                ' puts =sRAND_Exponential($B$2) in B1.
                Case "Exponential"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "rate"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Exponential random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Exponential(" & StrParameter1 & ")"
                ' F puts the numerator degrees of freedom above the denominator, and the formula
                ' receives them in that order.
                Case "F"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "numerator_degrees_of_freedom"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "denominator_degrees_of_freedom"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "F random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_F(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Gamma has three parameters that all default to 0, unlike the three-parameter
                ' Burr family, which defaults to 1.
                Case "Gamma"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Gamma random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Gamma(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' The Item contains a space while sRAND_GeneralizedPareto does not. The match
                ' depends on the Item text alone.
                Case "Generalized Pareto"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Generalized Pareto random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_GeneralizedPareto(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Geometric's label is probabilityOfSuccess, while Binomial's is
                ' probability_of_success. Labels are display text only, so they can differ without
                ' affecting either formula.
                Case "Geometric"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "probabilityOfSuccess"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Geometric random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Geometric(" & StrParameter1 & ")"
                ' Gumbel puts location in row 1 and scale in row 2, both at 0.
                Case "Gumbel"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Gumbel random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Gumbel(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Anchored at C3, the four values land in D4:D7 with labels in C4:C7, and D3
                ' receives =sRAND_Hyperbolic($D$4,$D$5,$D$6,$D$7).
                Case "Hyperbolic"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "tailHeaviness"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "asymmetry"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    ' The fourth parameter sits at Offset(4, 0), the last row this branch writes.
                    WorkCell = WorkRange.Offset(4, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter4 = WorkCell.Address()

                    ' Four-parameter blocks span five rows below and including the label, down to
                    ' Offset(4, 0).
                    WorkRange.Value = "Hyperbolic random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Hyperbolic(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & "," & StrParameter4 & ")"

                ' Inverse Burr starts at shape_b rather than shape_a, and all three of its
                ' defaults are 1.
                Case "Inverse Burr"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape_b"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "shape_c"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Inverse Burr random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_InverseBurr(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Inverse Gamma has two rows, shape then scale, passed to the formula in that
                ' order.
                Case "Inverse Gamma"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Inverse Gamma random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_InverseGamma(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Inverse Gaussian takes location then scale, both starting at 0.
                Case "Inverse Gaussian"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Inverse Gaussian random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_InverseGaussian(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Inverse Pareto also labels its first parameter shape_c but defaults it to 0.
                ' Inverse Burr and Paralogistic default shape_c to 1.
                Case "Inverse Pareto"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape_c"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Inverse Pareto random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_InversePareto(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Laplace has the same layout as Cauchy and Logistic: location then scale, both 0.
                Case "Laplace"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Laplace random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Laplace(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Logarithmic is a single-row block with the same probabilityOfSuccess label as
                ' Geometric.
                Case "Logarithmic"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "probabilityOfSuccess"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Logarithmic random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Logarithmic(" & StrParameter1 & ")"
                ' Logistic writes location to Offset(1, 0) and scale to Offset(2, 0), then the
                ' two-argument formula beside the label.
                Case "Logistic"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Logistic random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Logistic(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Excel ignores case in worksheet function names, so the capital L in
                ' sRAND_LogLogistic does not change which function is called.
                Case "Loglogistic"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Loglogistic random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_LogLogistic(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Lognormal's two parameters, mean_log and standard_dev_log, take rows 1 and 2.
                Case "Lognormal"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "mean_log"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "standard_dev_log"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Lognormal random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Lognormal(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Maxwell has a single alpha row; anchored at A1, the formula in B1 is
                ' =sRAND_Maxwell($B$2).
                Case "Maxwell"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "alpha"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Maxwell random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Maxwell(" & StrParameter1 & ")"
                ' Negative Binomial puts the success count first and the probability second,
                ' matching the argument order.
                Case "Negative Binomial"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "number_of_successful_trials"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "probability_of_success"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Negative Binomial random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_NegativeBinomial(" & StrParameter1 & "," & StrParameter2 & ")"
                ' This is the branch traced in the method summary.
                Case "Normal"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "mean"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "standard_dev"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Normal random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Normal(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Normal Inverse Gaussian has the same four labels in the same order as
                ' Hyperbolic. It differs only in its label text and function name.
                Case "Normal Inverse Gaussian"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "tailHeaviness"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "asymmetry"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(4, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter4 = WorkCell.Address()

                    WorkRange.Value = "Normal Inverse Gaussian random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_NormalInverseGaussian(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & "," & StrParameter4 & ")"
                ' Paralogistic uses shape_b, shape_c and scale like Inverse Burr, with every
                ' default set to 1.
                Case "Paralogistic"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape_b"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "shape_c"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 1
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Paralogistic random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Paralogistic(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Pareto has shape in row 1 and scale in row 2.
                Case "Pareto"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkRange.Value = "Pareto random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Pareto(" & StrParameter1 & "," & StrParameter2 & ")"
                ' Pert's fourth row is lambda. Anchored at A1, the values fill B2:B5 and the
                ' formula in B1 reads =sRAND_Pert($B$2,$B$3,$B$4,$B$5).
                Case "Pert"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "minimum"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "most_likely"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "maximum"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(4, 0)
                    WorkCell.Value = "lambda"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter4 = WorkCell.Address()

                    WorkRange.Value = "Pert random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Pert(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & "," & StrParameter4 & ")"
                Case "Piecewise Linear"
                    ' IntermediaryValues and CDF_IntermediaryValues are two-cell rows sized the
                    ' same way as in Discrete Weighted. Minimum and maximum stay single cells.
                    FinalCell2 = CType(ExcelApp.Cells(1, 2), Range)

                    ' Anchored at C3, this branch fills D4 for minimum, D5:E5 for
                    ' IntermediaryValues, D6:E6 for CDF_IntermediaryValues and D7 for maximum.
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "minimum"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "IntermediaryValues"
                    WorkCell = WorkCell.Offset(0, 1)
                    ' Unlike minimum and maximum, this row's address comes from the two-cell
                    ' range, for example $D$5:$E$5.
                    WorkCell = WorkCell.Range(FinalCell, FinalCell2)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "CDF_IntermediaryValues"
                    WorkCell = WorkCell.Offset(0, 1)
                    ' This row has the same shape as the row above, so each intermediate value
                    ' lines up with its CDF value cell by cell.
                    WorkCell = WorkCell.Range(FinalCell, FinalCell2)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    ' maximum sits at Offset(4, 0) but becomes the second formula argument,
                    ' through StrParameter4.
                    WorkCell = WorkRange.Offset(4, 0)
                    WorkCell.Value = "maximum"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter4 = WorkCell.Address()

                    WorkRange.Value = "Piecewise Linear random:"
                    ' Anchored at C3, the resulting formula is
                    ' =sRAND_PiecewiseLinear($D$4,$D$7,sMxT($D$5:$E$5),sMxT($D$6:$E$6)). Excel
                    ' ignores case in function names, so sMxT here and smxt in Discrete Weighted
                    ' name the same function.
                    WorkRange = WorkRange.Offset(0, 1)
                    ' The argument order differs from the row order. The rows run minimum,
                    ' IntermediaryValues, CDF_IntermediaryValues, maximum, but the formula takes
                    ' minimum, maximum, then the two wrapped ranges. Reordering the rows must not
                    ' change which StrParameter goes where.
                    WorkRange.Formula = "=sRAND_PiecewiseLinear(" & StrParameter1 & "," & StrParameter4 & ",sMxT(" & StrParameter2 & "),sMxT(" & StrParameter3 & "))"
                ' Poisson has a single lambda row starting at 0.
                Case "Poisson"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "lambda"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Poisson random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Poisson(" & StrParameter1 & ")"
                ' Rayleigh has a single scale row starting at 0.
                Case "Rayleigh"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Rayleigh random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Rayleigh(" & StrParameter1 & ")"
                Case "Standard Normal"
                    ' Standard Normal and Uniform take no parameters, so the block is just the
                    ' label and the formula cell.
                    WorkRange.Value = "Standard Normal random:"
                    ' With no parameter rows, the block occupies only the anchor and the cell to
                    ' its right.
                    WorkRange = WorkRange.Offset(0, 1)
                    ' The empty argument list still needs its parentheses so that Excel reads the
                    ' name as a function call.
                    WorkRange.Formula = "=sRAND_StandardNormal()"
                ' Transformed Beta has three shapes and a scale, all defaulting to 0 and passed in
                ' row order.
                Case "Transformed Beta"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape_a"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "shape_b"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "shape_c"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(4, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter4 = WorkCell.Address()

                    WorkRange.Value = "Transformed Beta random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_TransformedBeta(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & "," & StrParameter4 & ")"
                ' Transformed Gamma labels its rows shape1, shape2, then scale.
                Case "Transformed Gamma"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape1"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "shape2"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Transformed Gamma random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_TransformedGamma(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Triangular writes minimum, mode and maximum rows, all starting at 0, so the
                ' default block has its minimum equal to its maximum.
                Case "Triangular"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "minimum"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "mode"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "maximum"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Triangular random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Triangular(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' TStudent has one degrees_of_freedom row.
                Case "TStudent"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "degrees_of_freedom"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "TStudent random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_TStudent(" & StrParameter1 & ")"
                ' TStudent Generalized takes mean and standard_dev, then degrees_of_freedom in row
                ' 3.
                Case "TStudent Generalized"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "mean"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "standard_dev"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "degrees_of_freedom"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "TStudent Generalized random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_TStudentGeneralized(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"
                ' Standardized shares the one-row layout with TStudent and differs only in its
                ' function name.
                Case "TStudent Standardized"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "degrees_of_freedom"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "TStudent Standardized random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_TStudentStandardized(" & StrParameter1 & ")"
                Case "Uniform"
                    ' Same shape as Standard Normal: the label in the anchor and the parameterless
                    ' formula beside it.
                    WorkRange.Value = "Uniform random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Uniform()"
                Case "Uniform Correlated"
                    ' B2 makes the relative block two rows by two columns, used for the
                    ' correlation matrix.
                    FinalCell2 = CType(ExcelApp.Cells(2, 2), Range)

                    ' The four writes below fill a 2x2 matrix of zeros to the right of the
                    ' "CorrelationMatrix" label. Anchored at C3, for example, they fill D4, E4, D5
                    ' and E5. Offset(1, -1) steps from the end of the first row to the start of
                    ' the second.
                    WorkCell = WorkRange.Offset(1, 0)
                    ' Anchored at C3, this label lands in C4, and the four zeros go to D4, E4, D5
                    ' and E5 in that order.
                    WorkCell.Value = "CorrelationMatrix"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    ' Starting from E4, Offset(1, -1) reaches D5.
                    WorkCell = WorkCell.Offset(1, -1)
                    WorkCell.Value = 0
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0

                    ' This re-anchors at the matrix's first cell and takes the 2x2 range from
                    ' there, so StrParameter1 is for example $D$4:$E$5. Growing the matrix needs
                    ' both the explicit fills above and FinalCell2 changed together.
                    WorkCell = WorkRange.Offset(1, 1)
                    ' WorkCell changes from the single D4 cell to the D4:E5 block. Nothing is
                    ' written to it here, because the zeros were set one by one above.
                    WorkCell = WorkCell.Range(FinalCell, FinalCell2)
                    StrParameter1 = WorkCell.Address()

                    ' FinalCell2 returns to B1 so that the output below spans one row by two
                    ' columns instead of the 2x2 matrix shape.
                    FinalCell2 = CType(ExcelApp.Cells(1, 2), Range)

                    ' The label writes "correlated" in lower case, unlike the Item "Uniform
                    ' Correlated". Only the Item text is matched.
                    WorkRange.Value = "Uniform correlated random:"
                    ' Anchored at C3, this is D3, the top-left cell of the output pair.
                    WorkRange = WorkRange.Offset(0, 1)
                    ' Anchored at C3, the output range is D3:E3. It returns one draw per cell.
                    WorkRange = WorkRange.Range(FinalCell, FinalCell2)
                    ' FormulaArray enters a single array formula over both output cells. In Excel,
                    ' the cells of that array can then only be edited or cleared together.
                    WorkRange.FormulaArray = "=sRAND_Uniform_Correlated(" & StrParameter1 & ")"
                ' Wald has a single scale row. Anchored at A1, it gives =sRAND_Wald($B$2) in B1.
                Case "Wald"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkRange.Value = "Wald random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Wald(" & StrParameter1 & ")"
                ' The three-parameter pattern is the same as Gamma and Loglogistic: shape, scale,
                ' location in rows 1 to 3.
                Case "Weibull"
                    WorkCell = WorkRange.Offset(1, 0)
                    WorkCell.Value = "shape"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter1 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(2, 0)
                    WorkCell.Value = "scale"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter2 = WorkCell.Address()

                    WorkCell = WorkRange.Offset(3, 0)
                    WorkCell.Value = "location"
                    WorkCell = WorkCell.Offset(0, 1)
                    WorkCell.Value = 0
                    StrParameter3 = WorkCell.Address()

                    WorkRange.Value = "Weibull random:"
                    WorkRange = WorkRange.Offset(0, 1)
                    WorkRange.Formula = "=sRAND_Weibull(" & StrParameter1 & "," & StrParameter2 & "," & StrParameter3 & ")"


            End Select
        Catch ex As Exception
            ' The exception is shown and consumed here, so the Sub returns normally to its caller
            ' in both cases. Only the message text reaches the user.
            MessageBox.Show(ex.Message)
        Finally
            ' Each variable holds only the last range assigned to it, so these calls release the
            ' COM references still held at exit. They run whether the block completed or the Catch
            ' ended it early.
            If Not IsNothing(WorkCell) Then Marshal.ReleaseComObject(WorkCell) : WorkCell = Nothing
            ' After a full run, WorkRange is the formula cell, or D3:E3 for Uniform Correlated
            ' when anchored at C3. It is still the anchor when Item matched no case.
            If Not IsNothing(WorkRange) Then Marshal.ReleaseComObject(WorkRange) : WorkRange = Nothing
            ' FinalCell is assigned before the Select, so it is set on every path that gets past
            ' the first two lines.
            If Not IsNothing(FinalCell) Then Marshal.ReleaseComObject(FinalCell) : FinalCell = Nothing
            ' FinalCell2 is set only in the Discrete Weighted, Piecewise Linear and Uniform
            ' Correlated branches. Elsewhere it is still Nothing and is skipped.
            If Not IsNothing(FinalCell2) Then Marshal.ReleaseComObject(FinalCell2) : FinalCell2 = Nothing

        End Try
    End Sub

#End Region
End Class
