Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Fits and scores every distribution named in ListOfDistributionsToTest and returns an
        ''' Object table for Excel. Row 0 holds the headers, and below it there is one row per list
        ''' entry, sorted and numbered in column 0. Names are matched ignoring case but otherwise
        ''' exactly, and only the spellings tested below are recognised. A distribution whose fit or
        ''' likelihood throws still gets a row. The error is swallowed, and its unfilled cells keep
        ''' globalExcelDefaultMissingValue.
        ''' </summary>
        Public Shared Function sRankDistributions(ByVal data() As Double, ByVal ListOfDistributionsToTest() As Object) As Object

            ' These locals are shared by all 41 distribution blocks below. Each block assigns
            ' Parameters, NumParameters, NLL and ListOfAIC before it reads them. A value left over
            ' from an earlier block is therefore only read again after the current block has
            ' replaced it.
            Dim NumParameters As Integer
            Dim DistributionName As String
            ' Parameters is typed Object so it can hold whatever array a fit returns, or an array
            ' literal built here. UBound and the indexing below are resolved at run time. A fit
            ' that returns something other than an array makes the UBound call throw, and the
            ' block's Catch leaves only the name in that row.
            Dim Parameters As Object
            Dim nCount As Integer
            ' Despite its name, ListOfAIC holds one value at a time: the AIC of the block being
            ' run, or the missing value. It is copied into column 2 of that block's row.
            Dim ListOfAIC As Object
            ' NLL is Object because a likelihood may return either a number or an
            ' AddinExpress.MSO.ADXExcelError. The TypeOf test on it decides whether the criterion
            ' is computed at all.
            Dim NLL As Object
            Dim n As Integer
            Dim i As Integer
            ' TableOfResults is assigned only once, from binding the header row onto the sorted
            ' rows. The ranks are then written into it before it is returned.
            Dim TableOfResults(,) As Object
            ' TableOfComputationResults keeps its header in row 0 for the whole function. That row
            ' is read again at the end to build the header of the returned table, so the two
            ' always carry the same labels.
            Dim TableOfComputationResults(,) As Object
            ' TableOfResultsTemp first holds the data rows without the header, trimmed to the used
            ' width. It is then replaced by the sorted copy that sMxOrderBy returns.
            Dim TableOfResultsTemp(,) As Object
            Dim rows As Integer
            Dim MaxNumberOfColumns As Integer
            Dim MaxNumberOfParameters As Integer
            Dim Called As Integer

            ' rows is the upper bound, not the count. A list of 5 names gives rows = 4, and the
            ' work table below gets rows 0 to 5: the header plus one row per entry. An empty list
            ' gives rows = -1 and a work table with only the header row.
            rows = UBound(ListOfDistributionsToTest)

            ' Uppercasing writes back into the caller's array, because ByVal passes a copy of the
            ' reference to the same array. This is what lets the Contains checks below ignore
            ' case. Leading or trailing spaces still prevent a match.
            For i = 0 To rows
                ' UCase takes a String, so each entry is converted to text before it is
                ' uppercased. A numeric entry such as 5 becomes "5", which matches none of the
                ' names tested below.
                ListOfDistributionsToTest(i) = UCase(ListOfDistributionsToTest(i))
            Next i

            ' The work table has columns 0 to 20: rank, name and AIC, then room for 18 parameters,
            ' labelled param1 to param18.
            MaxNumberOfColumns = 20

            ' With 5 names rows = 4, so this gives 6 rows (0 to 5) by 21 columns (0 to 20). Every
            ' cell is Nothing until the header and fill loops run. The row count comes from the
            ' length of the list, not from how many names are recognised.
            ReDim TableOfComputationResults(rows + 1, MaxNumberOfColumns)
            ' These four start as Nothing, and none of them is read before a block assigns it.
            ' When no name is recognised they are never read.
            DistributionName = Nothing
            Parameters = Nothing
            ListOfAIC = Nothing
            NLL = Nothing
            ' Called is the row of the distribution being processed. Starting at 0 makes the first
            ' match land in row 1, below the headers.
            Called = 0
            ' NumParameters is reset here, and every block sets it again from its own parameter
            ' array before the value is used.
            NumParameters = 0
            ' nCount is the first parameter column. Parameter j of a fit, counting from 0, goes to
            ' column 3 + j, which lines up with the header "param" & (j + 1).
            nCount = 3
            ' Holds the largest parameter count among the distributions attempted. It sets the
            ' width of the returned table, and columns beyond that width are dropped.
            MaxNumberOfParameters = 0

            ' The result's header row copies these cells from row 0, so a label changed here is
            ' the label Excel shows.
            TableOfComputationResults(0, 0) = "Rank AIC"
            TableOfComputationResults(0, 1) = "Name"
            TableOfComputationResults(0, 2) = "AIC"
            ' The header for column i is "param" & (i - 2), so column 3 reads param1 and column 20
            ' reads param18.
            For i = 3 To MaxNumberOfColumns
                ' All 18 labels are written whether or not any fit uses them. Only the trim at the
                ' end decides how many reach Excel.
                TableOfComputationResults(0, i) = "param" & CStr(i - 2)
            Next i

            ' Every data cell except column 0 starts as the Excel missing value. A row whose fit
            ' fails, or a distribution with fewer parameters than the widest, therefore shows that
            ' value in its unused cells. Column 0 stays Nothing until the rank is written at the
            ' end.
            For n = 1 To rows + 1
                ' Every data row is filled, including rows that no recognised name will claim. An
                ' unclaimed row therefore shows the missing value in its name column as well as in
                ' its AIC and parameter columns.
                For i = 1 To MaxNumberOfColumns
                    TableOfComputationResults(n, i) = globalExcelDefaultMissingValue
                Next i
            Next n

            ' Each block below follows the same sequence: set the display name, test membership,
            ' claim the next row, then, inside one Try, write the name, fit, write the parameters,
            ' score, and write the AIC. Column 1 gets this mixed-case display spelling, not the
            ' uppercased list entry.
            DistributionName = "Standard Normal"
            ' Contains compares the whole uppercased entry with the uppercased name. "Normal"
            ' therefore matches only NORMAL, never STANDARD NORMAL, and a name listed twice is
            ' still fitted only once. Rows are filled in the fixed order of these blocks, not in
            ' the order the user listed the names. Duplicate and unknown entries leave rows
            ' without a name, and those rows are still sorted and ranked.
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                ' Called is advanced before the Try, so a distribution that throws still occupies
                ' its row, with its name in column 1. Called can never exceed rows + 1, because
                ' each recognised name needs at least one list entry.
                Called = Called + 1
                Try
                    ' The name is written before any computation, so it is the one cell that is
                    ' filled in every claimed row, even when the next step throws.
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Standard Normal is not fitted. Its two values are fixed at 0 and 1 and
                    ' passed to the same likelihood as Normal. NumParameters still counts both, so
                    ' the AIC penalty is that of a two-parameter model.
                    Parameters = {0, 1}
                    NumParameters = UBound(Parameters) + 1
                    ' This block always sets MaxNumberOfParameters to at least 2. Listing Standard
                    ' Normal alone therefore still returns columns 0 to 5, headed up to param3.
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        ' With nCount = 3 and two values, the loop runs for i = 3 and i = 4. It
                        ' writes 0 into column 3 (param1) and 1 into column 4 (param2).
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    ' If this likelihood returns an ADXExcelError, the three-argument If on the
                    ' next line evaluates only its second branch. The criterion is then never
                    ' called, and column 2 receives the missing value.
                    NLL = sLOGLIK_Normal(data, Parameters(0), Parameters(1))
                    ' NumParameters is the length of the returned parameter array, not the number
                    ' of values passed to the likelihood call. It is the parameter count the
                    ' criterion receives.
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    ' Column 2 is written last, so a row that shows an AIC had every step of its
                    ' block succeed.
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' The entry must read "uniform" in some case. The block claims the next free row: row
            ' 2 if Standard Normal was also listed, otherwise row 1.
            DistributionName = "Uniform"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Uniform is scored from the data alone. No parameters are written and the
                    ' count is 0, so the maximum check on the next line never changes
                    ' MaxNumberOfParameters for it.
                    NumParameters = 0
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    ' Only the data reaches this likelihood. Nothing is written to Uniform's
                    ' parameter columns, so they keep the missing value from the fill loop.
                    NLL = sLOGLIK_Uniform(data)
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception

                End Try
            End If

            ' Beta is the first block that writes fitted values rather than fixed ones.
            DistributionName = "Beta"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' If the fit throws, or returns fewer entries than the likelihood call reads,
                    ' the Catch keeps whatever was already written. Parameters can be present
                    ' while the AIC stays at the missing value. MaxNumberOfParameters is raised
                    ' before the likelihood runs, so a failing likelihood still widens the
                    ' returned table.
                    Parameters = sFIT_Beta(data)
                    ' If sFIT_Beta returns a two-element array, UBound is 1 and NumParameters is
                    ' 2. A longer array would have all of its entries written to the row, but only
                    ' the first two are passed to the likelihood.
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Beta(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' Contains compares whole entries. "BINOMIAL" therefore never triggers the Negative
            ' Binomial block, and "NEGATIVE BINOMIAL" never triggers this one.
            DistributionName = "Binomial"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The fitted array must have at least two entries, because the likelihood
                    ' below reads Parameters(0) and Parameters(1).
                    Parameters = sFIT_Binomial(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Binomial(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' "BURR" and "INVERSE BURR" are separate entries. Listing one does not cause the other
            ' block to run.
            DistributionName = "Burr"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Burr likelihood reads three values, so this fit must return at least
                    ' three. With exactly three, they go to columns 3, 4 and 5, and
                    ' MaxNumberOfParameters becomes at least 3.
                    Parameters = sFIT_Burr(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    ' The AIC count comes from the length of the fitted array, not from how many
                    ' values are passed to this likelihood. The two must agree for the penalty to
                    ' match the model that is scored.
                    NLL = sLOGLIK_Burr(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Cauchy"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Two fitted values are read by the likelihood below, so the fit must return
                    ' at least two entries, which go to columns 3 and 4.
                    Parameters = sFIT_Cauchy(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Cauchy(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' The entry must read "chi squared" with a single space, in some case. The spelling
            ' "ChiSquare" used in the fit's name does not match.
            DistributionName = "Chi Squared"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The braces wrap the fit's single returned value in a one-element array.
                    ' UBound then gives 0, NumParameters is 1, and the value lands in column 3
                    ' alone.
                    Parameters = {sFIT_ChiSquare(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_ChiSquare(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Erlang"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Erlang likelihood reads two values, so a fitted array with fewer than
                    ' two entries throws there. Its entries stay written, and column 2 keeps the
                    ' missing value.
                    Parameters = sFIT_Erlang(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Erlang(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Exponential"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Like Chi Squared, this wraps one returned value in a one-element array. That
                    ' gives one value in column 3 and a count of 1 for the criterion.
                    Parameters = {sFIT_Exponential(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Exponential(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' An entry of "f" or "F" matches after uppercasing. Because the comparison covers the
            ' whole string, longer names that start with F do not trigger this block.
            DistributionName = "F"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The likelihood below reads two entries of this fit, and the parameter count
                    ' comes from the array's own length.
                    Parameters = sFIT_F(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_F(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' "GAMMA" matches only this block. Inverse Gamma and Transformed Gamma each need their
            ' own full name in the list.
            DistributionName = "Gamma"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Gamma likelihood takes three values. A list that includes Gamma
                    ' therefore keeps output columns up to at least 6, headed up to param4.
                    Parameters = sFIT_Gamma(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Gamma(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Generalized Pareto"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Generalized Pareto likelihood reads three fitted values. This is a
                    ' separate entry from Pareto and Inverse Pareto, and each one claims its own
                    ' row.
                    Parameters = sFIT_GeneralizedPareto(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_GeneralizedPareto(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Geometric"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The single fitted value is wrapped into a one-element array, the same way as
                    ' for the other one-value fits, so NumParameters is 1.
                    Parameters = {sFIT_Geometric(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Geometric(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Gumbel"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Two values from this fit reach the Gumbel likelihood, and they are written
                    ' to columns 3 and 4 first.
                    Parameters = sFIT_Gumbel(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Gumbel(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Hyperbolic"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Hyperbolic likelihood reads four values, written to columns 3 to 6. If
                    ' this is the widest fit, MaxNumberOfParameters is 4 and the output keeps
                    ' columns 0 to 7, with a header that ends at param5.
                    Parameters = sFIT_Hyperbolic(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Hyperbolic(data, Parameters(0), Parameters(1), Parameters(2), Parameters(3))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' The entry must be the full "inverse burr". As with the other prefixed names, it does
            ' not also trigger the block for the plain name.
            DistributionName = "Inverse Burr"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    Parameters = sFIT_InverseBurr(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_InverseBurr(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Inverse Gamma"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Inverse Gamma likelihood takes two values, against three for Gamma, so
                    ' its row leaves param3 at the missing value.
                    Parameters = sFIT_InverseGamma(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_InverseGamma(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' "INVERSE GAUSSIAN" and "NORMAL INVERSE GAUSSIAN" are different whole entries, so
            ' each one triggers only its own block.
            DistributionName = "Inverse Gaussian"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    Parameters = sFIT_InverseGaussian(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_InverseGaussian(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Inverse Pareto"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Two fitted values are read by the Inverse Pareto likelihood, so the fit must
                    ' return at least two entries.
                    Parameters = sFIT_InversePareto(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_InversePareto(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Laplace"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Laplace fit supplies the two values that the likelihood reads. Any
                    ' further entries would still be written and counted in the AIC penalty.
                    Parameters = sFIT_Laplace(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Laplace(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' Logarithmic, Logistic, Loglogistic and Lognormal share a prefix, but each matches
            ' only its own full uppercased name.
            DistributionName = "Logarithmic"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' One returned value is wrapped into a one-element array, so this row fills
                    ' only column 3.
                    Parameters = {sFIT_Logarithmic(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Logarithmic(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Logistic"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Logistic likelihood reads two values from this fit. Paralogistic and
                    ' Loglogistic, which take three, are handled in their own blocks.
                    Parameters = sFIT_Logistic(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Logistic(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' The display name is "Loglogistic". An entry spelled "LogLogistic" or "loglogistic"
            ' also matches, because both uppercase to LOGLOGISTIC.
            DistributionName = "Loglogistic"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The likelihood below reads three values from this fit, so the array must
                    ' have at least three entries.
                    Parameters = sFIT_LogLogistic(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_LogLogistic(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Lognormal"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Two values from the Lognormal fit are written and then passed to its
                    ' likelihood.
                    Parameters = sFIT_Lognormal(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Lognormal(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Maxwell"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Maxwell fit returns one value, which is wrapped into a one-element array
                    ' and written to column 3 only.
                    Parameters = {sFIT_Maxwell(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Maxwell(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Negative Binomial"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Negative Binomial likelihood reads two values, so the fitted array needs
                    ' at least two entries.
                    Parameters = sFIT_NegativeBinomial(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_NegativeBinomial(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' Only an entry equal to "normal", in some case, triggers this block. When Standard
            ' Normal is also listed, its row is filled much earlier, and that order affects only
            ' the tie-break offset added to the sort key.
            DistributionName = "Normal"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName

                    ' Normal is fitted from the data, unlike Standard Normal above. Both can
                    ' appear in the table side by side.
                    Parameters = sFIT_Normal(data)
                    ' Here NumParameters comes from the length of the array that sFIT_Normal
                    ' returns, not from the fixed pair used for Standard Normal.
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    ' This is the same likelihood as in the Standard Normal block, fed with the
                    ' fitted values instead of 0 and 1. The two rows differ only in the parameters
                    ' passed.
                    NLL = sLOGLIK_Normal(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Normal Inverse Gaussian"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Normal Inverse Gaussian likelihood reads four values, written to columns
                    ' 3 to 6. It is one of the three blocks that can raise MaxNumberOfParameters
                    ' to 4.
                    Parameters = sFIT_NormalInverseGaussian(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_NormalInverseGaussian(data, Parameters(0), Parameters(1), Parameters(2), Parameters(3))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Paralogistic"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Paralogistic reads three fitted values. A shorter fitted array throws at the
                    ' likelihood call after its entries are written.
                    Parameters = sFIT_Paralogistic(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Paralogistic(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' "PARETO" alone triggers only this block, not Generalized Pareto or Inverse Pareto.
            DistributionName = "Pareto"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    Parameters = sFIT_Pareto(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Pareto(data, Parameters(0), Parameters(1))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Pert"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Pert likelihood reads three values, so the fit must supply at least
                    ' three entries.
                    Parameters = sFIT_Pert(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Pert(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Poisson"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Poisson's single fitted value becomes a one-element array, giving a count of
                    ' 1 and one filled parameter column.
                    Parameters = {sFIT_Poisson(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Poisson(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Rayleigh"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Rayleigh fit returns one value, which is wrapped into a one-element
                    ' array so that UBound can count it.
                    Parameters = {sFIT_Rayleigh(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Rayleigh(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Transformed Beta"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Transformed Beta likelihood reads four values from this fit, in columns
                    ' 3 to 6.
                    Parameters = sFIT_TransformedBeta(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_TransformedBeta(data, Parameters(0), Parameters(1), Parameters(2), Parameters(3))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Transformed Gamma"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Transformed Gamma likelihood reads three values, so its row fills param1
                    ' to param3.
                    Parameters = sFIT_TransformedGamma(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_TransformedGamma(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Triangular"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Triangular likelihood reads three fitted values, so the fit must return
                    ' at least three entries.
                    Parameters = sFIT_Triangular(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Triangular(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' The name has no space after the T. Entries such as "T Student" or "Student T" do not
            ' match, and neither does "TStudent" with trailing text.
            DistributionName = "TStudent"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The single fitted value is wrapped into a one-element array. This row
                    ' therefore has one parameter, while TStudent Generalized, further down, reads
                    ' three.
                    Parameters = {sFIT_TStudent(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_TStudent(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "TStudent Generalized"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The TStudent Generalized likelihood reads three values. "TSTUDENT" alone
                    ' does not trigger this block, because matching compares whole entries.
                    Parameters = sFIT_TStudentGeneralized(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_TStudentGeneralized(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "TStudent Standardized"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' Like plain TStudent, this fit returns one value, which is wrapped into a
                    ' one-element array before it is written and counted.
                    Parameters = {sFIT_TStudentStandardized(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_TStudentStandardized(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            DistributionName = "Wald"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    ' The Wald fit returns a single value, placed in column 3 by the usual loop
                    ' after it is wrapped into a one-element array.
                    Parameters = {sFIT_Wald(data)}
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    NLL = sLOGLIK_Wald(data, Parameters(0))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' This is the last block. After it, Called equals the number of distinct recognised
            ' names in the list, and rows below Called were never claimed.
            DistributionName = "Weibull"
            If ListOfDistributionsToTest.Contains(UCase(DistributionName)) Then

                ' A block added here must also increment Called before its Try. The Catch can then
                ' leave a partial row without shifting later rows.
                Called = Called + 1
                Try
                    TableOfComputationResults(Called, 1) = DistributionName
                    Parameters = sFIT_Weibull(data)
                    NumParameters = UBound(Parameters) + 1
                    If NumParameters > MaxNumberOfParameters Then MaxNumberOfParameters = NumParameters
                    For i = nCount To nCount + NumParameters - 1
                        TableOfComputationResults(Called, i) = Parameters(i - nCount)
                    Next i
                    ' The Weibull likelihood reads three fitted values, so the fit must return at
                    ' least three entries.
                    NLL = sLOGLIK_Weibull(data, Parameters(0), Parameters(1), Parameters(2))
                    ListOfAIC = If(TypeOf NLL Is AddinExpress.MSO.ADXExcelError, globalExcelDefaultMissingValue, sAkaikeInformationCriterion(NLL, NumParameters))
                    TableOfComputationResults(Called, 2) = ListOfAIC
                Catch ex As Exception
                End Try
            End If

            ' The copy drops header row 0 and keeps only the columns up to the widest parameter
            ' set seen. Its upper column bound is MaxNumberOfParameters + 3, which must not exceed
            ' MaxNumberOfColumns (20), so no fit may report more than 17 parameters. With
            ' MaxNumberOfParameters = 4 the bound is 7, and columns 0 to 7 are kept: rank, name,
            ' AIC, and param1 to param4 in columns 3 to 6, plus column 7.
            ReDim TableOfResultsTemp(rows, 2 + MaxNumberOfParameters + 1)

            ' n runs over the data rows only. With an empty list, rows is -1 and the loop body
            ' never runs.
            For n = 0 To rows
                ' Any fit writes at most up to column 2 + MaxNumberOfParameters, so the last
                ' copied column, MaxNumberOfParameters + 3, holds the missing value in every data
                ' row. With a widest fit of 2, columns 0 to 5 are copied, and column 5 is never
                ' filled by a fit.
                For i = 0 To 2 + MaxNumberOfParameters + 1
                    ' Row n of the copy is row n + 1 of the work table, which removes the header
                    ' row before sorting.
                    TableOfResultsTemp(n, i) = TableOfComputationResults(n + 1, i)
                Next i
                ' Column 0, where the rank goes after the sort, holds the sort key: the AIC, or 1E+300
                ' for a row without a finite one, raised by one part in 1E+12 per row so that no two
                ' keys tie, even at 6.8E+38.
                TableOfResultsTemp(n, 0) = If(IsNumeric(TableOfResultsTemp(n, 2)) AndAlso Math.Abs(TableOfResultsTemp(n, 2)) < 1.0E+300, TableOfResultsTemp(n, 2), 1.0E+300)
                ' For example, an AIC of 120 at n = 2 gives the key 120 + 120 × 1E-12 × 2 =
                ' 120.00000000024. A missing AIC at n = 3 gives 1E+300 + 3E+288. A negative AIC of
                ' -40 at n = 1 becomes -39.99999999996. Abs makes every offset upward. Row 0 gets
                ' no offset, and neither does a key of exactly 0.
                TableOfResultsTemp(n, 0) = TableOfResultsTemp(n, 0) + Math.Abs(TableOfResultsTemp(n, 0)) * 0.000000000001 * n
            Next n

            ' The rank written at the end is simply the sorted position, so the key column chosen
            ' by argument 1 decides what the ranks mean. Rows whose AIC was never computed (they
            ' show the missing value) sort last, in the order they were filled. The sorted result
            ' replaces the temporary table.
            TableOfResultsTemp = sMxOrderBy(TableOfResultsTemp, 1, True, sMissing)


            'Build a one-row array holding the column headers of the result table and bind it
            'on top of the sorted table, so that the headers are the first line drawn in Excel
            Dim TableWithHeaderColumnAndFirstRowOnly(0, 0 + 2 + MaxNumberOfParameters + 1) As Object
            ' The header row uses the same upper column bound as TableOfResultsTemp, so both
            ' arrays have equal width when the rows are bound.
            For i = 0 To (0 + 2 + MaxNumberOfParameters + 1)
                ' With MaxNumberOfParameters = 2, this copies "Rank AIC", "Name", "AIC", "param1",
                ' "param2" and "param3" into columns 0 to 5.
                TableWithHeaderColumnAndFirstRowOnly(0, i) = TableOfComputationResults(0, i)
            Next i
            ' After the bind, the header is row 0 and the sorted rows are 1 to rows + 1, which is
            ' the range the rank loop below relies on.
            TableOfResults = sMxBindRows(TableWithHeaderColumnAndFirstRowOnly, TableOfResultsTemp, sMissing)
            ' Writing n overwrites the sort key in column 0, so neither the keys nor their
            ' tie-break offsets ever reach Excel.
            For n = 1 To rows + 1
                ' The rank is the row's position after sorting, so the first sorted row gets 1.
                ' Ranks run up to rows + 1, so rows left without a name by duplicate or
                ' unrecognised entries are numbered too. Rows with equal AIC still get distinct,
                ' consecutive ranks.
                TableOfResults(n, 0) = n
            Next n

            ' The result is (rows + 2) rows by (MaxNumberOfParameters + 4) columns. With 5 names
            ' and a widest fit of 3 parameters, that is 6 rows by 7 columns.
            Return TableOfResults


        End Function


    End Class

End Class
