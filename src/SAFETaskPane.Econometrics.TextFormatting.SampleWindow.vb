' Handles events of the add-in's task pane for its simulation and econometrics tabs. A
' double-click on a simulation chart zooms it and then titles the active form from the global
' source range. Every edit of the econometrics formula box re-colors its text by scanning words
' against two keyword lists. Back and forward buttons step through a formula history kept as one
' pipe-separated string. Three percentage boxes stay in step with a three-thumb track bar whose
' values are in tenths of a percent, and box-plot menu items set a global series selector and
' redraw the chart through the add-in module.
Option Explicit On

Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane


#Region "Events - Tab Simulations"
    ''' <summary>
    ''' Zooms the double-clicked chart first and only then renames the active form, so the title
    ''' goes to whichever form is active once the zoom call returns.
    ''' </summary>
    Private Sub ChartSimulations4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartSimulations4.DoubleClick

        Dim activeChart As System.Windows.Forms.DataVisualization.Charting.Chart = CType(sender, System.Windows.Forms.DataVisualization.Charting.Chart)


        ChartTaskPaneDoubleClickZoom(activeChart)

        Dim activeForm As System.Windows.Forms.Form = System.Windows.Forms.Form.ActiveForm

        ' In VB, comparing a String to Nothing with = also matches an empty string, so both an
        ' unset and an empty source get the default set here before the source is split.
        If GlobalSimTabPaneRangeSource = Nothing Then
            AddinModule.cSetSimTabPaneRangeSource(1, 1, 1)
        End If
        ' The source is stored as a relative address such as "B2", read as "B" and "2". Index 0
        ' holds the column letters and index 1 the row, which gives a title like "$B:$B".
        Dim cellsArray() As String = {GlobalSimTabPaneRangeSource.TrimEnd("0123456789".ToCharArray()), GlobalSimTabPaneRangeSource.TrimStart("ABCDEFGHIJKLMNOPQRSTUVWXYZ".ToCharArray())}
        Dim col_row As String
        Dim vName As String
        ' By column the title uses the letters, and by row it uses the number: with a source of
        ' "C7" in row mode the title ends "row: $7:$7".
        If GlobalSimTabPaneByCol = True Then
            vName = cellsArray(0)
            col_row = "column"
        Else
            vName = cellsArray(1)
            col_row = "row"
        End If

        activeForm.Text = "Simulations, 90 % interval and mean of series in " & col_row & ": $" & CStr(vName) & ":$" & CStr(vName)

    End Sub

#End Region

#Region "Events - Tab Econometrics"

#Region "Text Formating"
    ''' <summary>
    ''' Restyles the whole formula on every change. All text is reset to black regular, then the
    ''' text is scanned character by character and runs of IsLetter characters are collected into a
    ''' word. At each other character the finished word is compared, ignoring case, with the
    ''' function names (purple, smaller) and the variable names (bold), and a "+" or "=" is painted
    ''' blue and large. Drawing is locked meanwhile, and the caret is restored at the end.
    ''' </summary>
    Private Sub RichTextBoxEconometrics_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBoxEconometrics.TextChanged


        Dim voPanel As RichTextBox = CType(sender, RichTextBox)
        Dim vName As String
        Dim nLetras As Integer
        Dim Ch As String
        Dim voNome As String
        Dim nInicio As Integer
        Dim voContador As Integer
        ' vName is the text with two spaces appended, while the loop below visits only the first
        ' nLetras characters, the length of the original text.
        vName = voPanel.Text & " "
        nLetras = voPanel.TextLength
        vName = vName & " "

        ' The caret position is saved here because every Select call below moves it.
        voContador = voPanel.SelectionStart

        'Changing this text property and the commands that follow (Select(), SelectedColor and SelectedFont,
        'seems to take a long time in .net - something related to handles, but tests show that it something about the resources, is not working 
        'to much
        'This LockWindowUpdate avoids flicker. See http://support.microsoft.com/kb/814597
        NativeMethods.LockWindowUpdate(voPanel.Handle)

        ' Clearing all formatting first means a word that no longer matches a keyword after an
        ' edit loses its old color.
        voPanel.Select(0, nLetras)
        voPanel.SelectionColor = Color.Black

        voPanel.SelectionFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular)

        voPanel.Select(voContador, 0)

        Ch = ""
        voNome = ""
        nInicio = 0
        ' nInicio is the start index of the current word and nPalavra is one more than its length;
        ' both are reset at each non-word character.
        Dim nPalavra As Integer = 1

        Dim vo_reserved_words() As String = {"Exp", "Log", "Sqrt", "Normalization", "Abs", "Lag", "SeasonalDifference", "1st_Difference", "2nd_Difference", "Returns", "LogReturns", "Square", "Series-Mean_Squared", "Power", _
             "FITTED_AR", "FITTED_MA", "FITTED_ARIMA", "EWMA", "FITTED_Garch", "ERROR"}

        Dim vo_reserved_words_variables() As String = {"TIME", "C", "Y", "X1", "X2", "X3", "X4", "X5", "X6", "X7", _
         "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", "X16", "X17", _
          "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"}
        For It As Integer = 0 To nLetras - 1
            Ch = vName.Substring(It, 1)
            ' IsLetter also accepts digits, "_" and "-", so names such as "X12", "1st_Difference"
            ' and "Series-Mean_Squared" are collected as single words.
            If CBool(IsLetter(vName.Substring(It, 1))) Then
                voNome = voNome + Ch
                nPalavra = nPalavra + 1

            Else

                ' For example, in "Y = Log X1" the characters at indices 4 to 6 give voNome "Log"
                ' and nPalavra 4, so the space at index 7 selects (4, 3) and paints "Log" purple.
                ' An empty word matches nothing, since neither list holds an empty entry.
                For It_palavra As Integer = 0 To UBound(vo_reserved_words)
                    If UCase(voNome) = UCase(vo_reserved_words(It_palavra)) Then

                        voPanel.Select(nInicio, nPalavra - 1)

                        voPanel.SelectionColor = Color.Purple
                        voPanel.SelectionFont = New Font("Microsoft Sans Serif", 7.25, FontStyle.Regular)


                    End If
                Next

                ' Variable names only change the font to bold; their color stays as reset above.
                For It_palavra As Integer = 0 To UBound(vo_reserved_words_variables)
                    If UCase(voNome) = UCase(vo_reserved_words_variables(It_palavra)) Then

                        voPanel.Select(nInicio, nPalavra - 1)


                        voPanel.SelectionFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)


                    End If
                Next

                ' Operators are styled one character at a time at the current index, apart from
                ' the word that just ended.
                If Ch = "+" Or Ch = "=" Then
                    voPanel.Select(It, 1)

                    voPanel.SelectionColor = Color.Blue
                    voPanel.SelectionFont = New Font("Microsoft Sans Serif", 10.25, FontStyle.Bold)
                End If

                ' The next word starts after this separator.
                voNome = ""
                nInicio = It + 1
                nPalavra = 1

            End If
        Next

        ' Bolds the first character whenever it is a Y, also when it begins a longer word such as
        ' "Year".
        If UCase(vName.Substring(0, 1)) = "Y" Then

            voPanel.Select(0, 1)

            voPanel.SelectionFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)


        End If

        ' Sets the character at the saved caret position back to black regular before the caret is
        ' put back below with an empty selection.
        voPanel.Select(voContador, 1)
        voPanel.SelectionColor = Color.Black
        voPanel.SelectionFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular)

        ' Passing IntPtr.Zero releases the lock so the box redraws with all changes at once.
        NativeMethods.LockWindowUpdate(IntPtr.Zero)

        voPanel.Select(voContador, 0)

    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object and the caller wraps it in CBool.
    ''' Returns True for A to Z in either case, for the digits, "_" and "-", and False for anything
    ''' else, including spaces and operators.
    ''' </summary>
    Private Function IsLetter(ByVal caractere As String)

        Dim result As Boolean = False
        If UCase(caractere) = "A" Then Return True
        If UCase(caractere) = "B" Then Return True
        If UCase(caractere) = "C" Then Return True
        If UCase(caractere) = "D" Then Return True
        If UCase(caractere) = "E" Then Return True
        If UCase(caractere) = "F" Then Return True
        If UCase(caractere) = "G" Then Return True
        If UCase(caractere) = "H" Then Return True
        If UCase(caractere) = "I" Then Return True
        If UCase(caractere) = "J" Then Return True
        If UCase(caractere) = "K" Then Return True
        If UCase(caractere) = "L" Then Return True
        If UCase(caractere) = "M" Then Return True
        If UCase(caractere) = "N" Then Return True
        If UCase(caractere) = "O" Then Return True
        If UCase(caractere) = "P" Then Return True
        If UCase(caractere) = "Q" Then Return True
        If UCase(caractere) = "R" Then Return True
        If UCase(caractere) = "S" Then Return True
        If UCase(caractere) = "T" Then Return True
        If UCase(caractere) = "U" Then Return True
        If UCase(caractere) = "V" Then Return True
        If UCase(caractere) = "W" Then Return True
        If UCase(caractere) = "X" Then Return True
        If UCase(caractere) = "Y" Then Return True
        If UCase(caractere) = "Z" Then Return True
        If UCase(caractere) = "0" Then Return True
        If UCase(caractere) = "1" Then Return True
        If UCase(caractere) = "2" Then Return True
        If UCase(caractere) = "3" Then Return True
        If UCase(caractere) = "4" Then Return True
        If UCase(caractere) = "5" Then Return True
        If UCase(caractere) = "6" Then Return True
        If UCase(caractere) = "7" Then Return True
        If UCase(caractere) = "8" Then Return True
        If UCase(caractere) = "9" Then Return True
        If UCase(caractere) = "_" Then Return True
        If UCase(caractere) = "-" Then Return True


        Return result

    End Function

#End Region

    Private Sub ButtonEconometricsMultipleLinearRegression_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' The history is one string split on "|". Back moves to a higher index and Forward to a lower
    ''' one, so Forward stops at index 0. Back is disabled at the last index and Forward at 0. With
    ''' "a|b|c" at index 0, one Back shows "b" with both buttons enabled, and a second shows "c" and
    ''' disables Back.
    ''' </summary>
    Private Sub btnRichTextBoxEconometricsBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRichTextBoxEconometricsBack.Click

        Dim arr() As String = globalRichTextBoxEconometricsHistoricalText.Split(CChar("|"))
        Dim lastIndex As Integer = UBound(arr)

        globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = Math.Min(globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex + 1, lastIndex)
        ' Setting Text raises TextChanged, so the restored formula is highlighted again.
        RichTextBoxEconometrics.Text = arr(globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex)

        If globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = lastIndex Then
            btnRichTextBoxEconometricsBack.Enabled = False
        Else
            btnRichTextBoxEconometricsBack.Enabled = True
        End If
        If globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = 0 Then
            btnRichTextBoxEconometricsForward.Enabled = False
        Else
            btnRichTextBoxEconometricsForward.Enabled = True
        End If

        ' Moves focus to PictureBox4 after each step.
        PictureBox4.Select()

    End Sub

    ''' <summary>
    ''' Mirrors Back: the index goes down but never below 0, and the same rules set both buttons.
    ''' </summary>
    Private Sub btnRichTextBoxEconometricsForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRichTextBoxEconometricsForward.Click

        Dim arr() As String = globalRichTextBoxEconometricsHistoricalText.Split(CChar("|"))
        Dim lastIndex As Integer = UBound(arr)

        globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = Math.Max(globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex - 1, 0)
        RichTextBoxEconometrics.Text = arr(globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex)

        If globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = lastIndex Then
            btnRichTextBoxEconometricsBack.Enabled = False
        Else
            btnRichTextBoxEconometricsBack.Enabled = True
        End If
        If globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = 0 Then
            btnRichTextBoxEconometricsForward.Enabled = False
        Else
            btnRichTextBoxEconometricsForward.Enabled = True
        End If

        PictureBox4.Select()

    End Sub

#Region "Graph Percentuals"

    ''' <summary>
    ''' Track bar values are tenths of a percent, so the box's percent is multiplied by 10. Text
    ''' that doesn't parse leaves both the bar and the box unchanged. The middle thumb is kept
    ''' between the left thumb and 1000 (100 %), and a clamped value is written back to the box.
    ''' </summary>
    Private Sub TextBoxEconometricsInSampleMaxPercentual_LostFocus(sender As System.Object, e As System.EventArgs) Handles TextBoxEconometricsInSampleMaxPercentual.LostFocus
        With Me.TripleTrackBarEconometrics2
            Dim parsed As Double
            If Not Double.TryParse(TextBoxEconometricsInSampleMaxPercentual.Text, parsed) Then Exit Sub
            ' CInt rounds to a whole percent before scaling, so 12.6 becomes 130; VB rounds halves
            ' to even, so 12.5 becomes 120.
            Dim value As Integer = CInt(parsed) * 10
            If (value > 1000) Then
                .ValueMiddle = 1000
                Me.TextBoxEconometricsInSampleMaxPercentual.Text = 100
            ElseIf (value < .ValueLeft) Then
                .ValueMiddle = .ValueLeft
                Me.TextBoxEconometricsInSampleMaxPercentual.Text = CInt(.ValueLeft / 10)
            Else
                .ValueMiddle = value
            End If
        End With

    End Sub

    ''' <summary>
    ''' Keeps the left thumb between 0 and the middle thumb: typing 60 while the middle is at 500
    ''' sets the left to 500 and the box to 50.
    ''' </summary>
    Private Sub TextBoxEconometricsInSampleMinPercentual_LostFocus(sender As System.Object, e As System.EventArgs) Handles TextBoxEconometricsInSampleMinPercentual.LostFocus
        With Me.TripleTrackBarEconometrics2
            Dim parsed As Double
            If Not Double.TryParse(TextBoxEconometricsInSampleMinPercentual.Text, parsed) Then Exit Sub
            Dim value As Integer = CInt(parsed) * 10
            If (value >= .ValueMiddle) Then
                .ValueLeft = .ValueMiddle
                Me.TextBoxEconometricsInSampleMinPercentual.Text = CDbl(.ValueMiddle / 10)
            ElseIf (value < 0) Then
                .ValueLeft = 0
                Me.TextBoxEconometricsInSampleMinPercentual.Text = 0
            Else
                .ValueLeft = value
            End If
        End With

    End Sub

    ''' <summary>
    ''' The right thumb may go up to 1500 (150 %) and never below the middle thumb. Above 1500 it is
    ''' clamped and the "+" label is shown instead of rewriting the box. Clamping to the middle
    ''' writes the middle's percent back and hides the label.
    ''' </summary>
    Private Sub TextBoxEconometricsForecastPercentual_LostFocus(sender As System.Object, e As System.EventArgs) Handles TextBoxEconometricsInSampleForecastPercentual.LostFocus
        With Me.TripleTrackBarEconometrics2
            Dim parsed As Double
            If Not Double.TryParse(TextBoxEconometricsInSampleForecastPercentual.Text, parsed) Then Exit Sub
            Dim value As Integer = CInt(parsed) * 10
            If (value > 1500) Then
                .ValueRight = 1500
                Me.LabelTripleTaskBarPlus.Text = "+"
                Me.LabelTripleTaskBarPlus.Visible = True
            ElseIf (value < .ValueMiddle) Then
                .ValueRight = .ValueMiddle
                Me.TextBoxEconometricsInSampleForecastPercentual.Text = (.ValueMiddle / 10)
                Me.LabelTripleTaskBarPlus.Text = ""
                Me.LabelTripleTaskBarPlus.Visible = False
            Else
                .ValueRight = value
                Me.LabelTripleTaskBarPlus.Text = ""
            End If
        End With

    End Sub

    ''' <summary>
    ''' Enter moves focus to the track bar, so the box loses focus and its LostFocus handler applies
    ''' the typed value. The two handlers below do the same for the other boxes.
    ''' </summary>
    Private Sub TextBoxEconometricsInSampleMinPercentual_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBoxEconometricsInSampleMinPercentual.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.TripleTrackBarEconometrics2.Focus()
        End If
    End Sub

    Private Sub TextBoxEconometricsInSampleMaxPercentual_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBoxEconometricsInSampleMaxPercentual.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.TripleTrackBarEconometrics2.Focus()
        End If
    End Sub

    Private Sub TextBoxEconometricsInSampleForecastPercentual_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBoxEconometricsInSampleForecastPercentual.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            Me.TripleTrackBarEconometrics2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After a drag, the middle thumb is capped at 1000 and the left and middle values are shown as
    ''' percents, so 375 shows as 37.5.
    ''' </summary>
    Private Sub TripleTrackBarEconometrics2_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TripleTrackBarEconometrics2.MouseUp
        Dim trackBar As WindowsControlLibrary.TripleTrackBar = CType(sender, WindowsControlLibrary.TripleTrackBar)
        If (trackBar.ValueMiddle >= 1000) Then
            trackBar.ValueMiddle = 1000
        End If
        Me.TextBoxEconometricsInSampleMinPercentual.Text = CDbl(trackBar.ValueLeft / 10)
        Me.TextBoxEconometricsInSampleMaxPercentual.Text = CDbl(trackBar.ValueMiddle / 10)
        ' At 1500 the forecast box is left as it was and the "+" label keeps its state.
        If (trackBar.ValueRight < 1500) Then
            Me.TextBoxEconometricsInSampleForecastPercentual.Text = (trackBar.ValueRight / 10)
            Me.LabelTripleTaskBarPlus.Visible = False
        End If

    End Sub

#End Region


#End Region

#Region "Econometrics Tab Charts"
    ''' <summary>
    ''' The form is shown before its season boxes are filled from the stored globals, and the
    ''' box-plot chart is set as the active econometrics chart.
    ''' </summary>
    Private Sub ToolStripMenuItemEconometricsSeasonality_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEconometricsSeasonality.Click
        Dim BoxPlotChartForm As New FormEconometricsBoxPlot
        globalEconometricsActiveChart = ChartEconometricsBoxPlot

        BoxPlotChartForm.Show()

        BoxPlotChartForm.TextBoxEconometricsSeasonLenght.Text = globalEconometricsBoxPlotSeasonLenght
        BoxPlotChartForm.TextBoxEconometricsSeasonFirstValue.Text = globalEconometricsBoxPlotSeasonFirstValue
    End Sub
#Region "Box Plot context Menu Events"

    Private Sub ToolStripEconometricsBoxPlotyi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsBoxPlotyi.Click

        ' The six series items act as a single choice: the selector string is set and only the
        ' matching item is checked.
        globalEconometricsSeriesToPlot_BoxPlot = "yi"

        ToolStripEconometricsBoxPlotyi.Checked = True
        ToolStripEconometricsBoxPlotpi.Checked = False
        ToolStripEconometricsBoxPlotEi.Checked = False
        ToolStripEconometricsBoxPlotyo.Checked = False
        ToolStripEconometricsBoxPlotpo.Checked = False
        ToolStripEconometricsBoxPloteo.Checked = False

        Try
            ' The call is late-bound through Object and resolved at run time. Any error from the
            ' redraw is shown in a message, and the check mark changes even when the plot fails.
            Dim CurrentWorkBook As Object = AddinModule.CurrentInstance
            CurrentWorkBook.cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEconometricsBoxPlot)
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try


    End Sub

    Private Sub ToolStripEconometricsBoxPlotpi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsBoxPlotpi.Click
        ' The "pi" series is chosen only when the upper bound of the second dimension of the
        ' series values is above 0, that is when it has more than one entry. Otherwise the choice
        ' falls back to "yi" and nothing is redrawn.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_BoxPlot = "pi"
            ToolStripEconometricsBoxPlotyi.Checked = False
            ToolStripEconometricsBoxPlotpi.Checked = True
            ToolStripEconometricsBoxPlotEi.Checked = False
            ToolStripEconometricsBoxPlotyo.Checked = False
            ToolStripEconometricsBoxPlotpo.Checked = False
            ToolStripEconometricsBoxPloteo.Checked = False
            Try
                Dim CurrentWorkBook As Object = AddinModule.CurrentInstance
                CurrentWorkBook.cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEconometricsBoxPlot)
            Catch ex As Exception
                MessageBox.Show(ex.Message)

            End Try
        Else

            globalEconometricsSeriesToPlot_BoxPlot = "yi"
            ToolStripEconometricsBoxPlotyi.Checked = True
            ToolStripEconometricsBoxPlotpi.Checked = False
            ToolStripEconometricsBoxPlotEi.Checked = False
            ToolStripEconometricsBoxPlotyo.Checked = False
            ToolStripEconometricsBoxPlotpo.Checked = False
            ToolStripEconometricsBoxPloteo.Checked = False

        End If

    End Sub

#End Region
#End Region
End Class
