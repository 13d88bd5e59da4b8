' Helpers for Excel worksheet functions on an Add-in Express XLL module: text scanning and
' splitting, membership and type tests, scalar/matrix reshaping, lookups of registered function
' metadata, and inspection of the calling cell. Inspection runs as a chain: sGetCallerAddress
' turns Excel's CALLER reference into a sheet-qualified address, sGetCallerFormula reads that
' cell's formula through the COM application, sGetCallerParametersAddress cuts one argument's text
' out of it, and sGetFormula, sGetColor and sComputationalTime read the range that text names.
' Entries (0,0) and (0,1) of sMxSize are used here as the last row and column index, so loops run
' 0 To them inclusive. sGetStringBetweenCharacters reports failure as the string "Empty" instead
' of throwing.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Runtime.InteropServices


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        ''' <summary>
        ''' A single row with more than one column (size entries 0 and &gt;0) is transposed into a
        ''' column; a scalar first becomes 1x1, and a 1x1 or multi-row input comes back unchanged.
        ''' </summary>
        Public Shared Function sIfRowToCol(Matrix) ' This function returns a column vector if is an escalar or a row vector
            Matrix = sIfEscalarToMatrix(Matrix)
            Dim MatrixSize As Object = sMxSize(Matrix, sMissing)
            If MatrixSize(0, 0) = 0 And MatrixSize(0, 1) > 0 Then
                Return Transpose(Matrix)
            Else
                Return Matrix
            End If
        End Function

        ''' <summary>
        ''' Returns the text between occurrence NumOccur and NumOccur+1 of any delimiter, with
        ''' NumOccur defaulting to 1. Example: "=SUM(A1)" with "=" and "(" gives positions 1 and 5,
        ''' so Mid(s, 2, 5-1-1) is "SUM". An empty input, too few delimiters (an unset position
        ''' reads as 0 and gives a negative Mid length) or an out-of-range index all end as "Empty".
        ''' </summary>
        Public Shared Function sGetStringBetweenCharacters(TargetString As String, Characters As Object, NumOccur As Object, StartingFrom As Object) As Object ' Characters: character or string of characters that beginning and ending a substring of TargetString.  Characters may be a vector of strings of characters, in such a case must be a k x 1 column vector. sGetStringBetweenCharacters returns the substring of TargetString after the first appearence of any of the Characters.
            If sGetType(NumOccur) = "Missing" Then NumOccur = 1
            Dim Length As Integer = Len(TargetString)
            If Length = 0 Then Return "Empty"
            Dim StringNumOccur As Integer
            Dim vHoldPositions
            Dim nHoldPositions As Integer
            Try
                ' StartingFrom is 1-based and the tail runs to the end of the string; positions
                ' found below are relative to that tail.
                If sGetType(StartingFrom) <> "Missing" Then TargetString = Mid(TargetString, StartingFrom, Length - StartingFrom + 1)
                vHoldPositions = sGetCharactersPositions(TargetString, Characters)
                ' Row NumOccur-1 holds the opening delimiter and row NumOccur the closing one, so
                ' NumOccur=1 takes the first two matches.
                nHoldPositions = vHoldPositions(NumOccur - 1, 0)
                StringNumOccur = vHoldPositions(NumOccur, 0)
                Return Mid(TargetString, nHoldPositions + 1, StringNumOccur - nHoldPositions - 1)
            Catch
                Return "Empty"
            End Try
        End Function

        ''' <summary>
        ''' Each character equal to any entry in Caracters has its 1-based position written to the
        ''' next row of a Length x 1 result; rows after the last match stay Nothing. Only
        ''' single-character entries can match, because each test uses one character of the target,
        ''' and an entry listed twice records its position twice. An empty target returns 0 instead
        ''' of an array.
        ''' </summary>
        Public Shared Function sGetCharactersPositions(TargetString As String, Caracters As Object) As Object ' returns a matrix whose entries are the positions of the characters in TargetString.
            Dim carkPosition = Nothing
            Dim Length As Integer = Len(TargetString)
            If Length = 0 Then Return 0
            Dim Caracters_2
            Caracters_2 = AsArray(Caracters)
            ' Last row index of the delimiter list; 0 means a single value, which the inner loop
            ' compares as a whole.
            Dim Length2 As Integer = sMxSize(Caracters_2, sMissing)(0, 0)
            Dim Result
            Result = New Object(Length - 1, 0) {}
            Dim RowIndex_Result As Integer = 0
            For PositionOfTargetString As Integer = 0 To Length - 1
                ' The bound is inclusive, so every delimiter row is tried; in the single-value
                ' case the loop runs once.
                For PositionOfCharacter As Integer = 0 To Length2
                    If Length2 = 0 Then carkPosition = Caracters_2
                    If Length2 > 0 Then carkPosition = Caracters_2(PositionOfCharacter, 0)
                    If Mid(TargetString, PositionOfTargetString + 1, 1) = carkPosition Then
                        Result(RowIndex_Result, 0) = PositionOfTargetString + 1
                        RowIndex_Result = RowIndex_Result + 1

                    End If
                Next
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Matching compares ToString forms, so the number 1 and the text "1" count as equal. A
        ''' non-array value is matched directly; otherwise every cell is scanned and the first hit
        ''' returns True.
        ''' </summary>
        Public Shared Function sBelongsTo(element, TargetSet) As Boolean 'TargetSet can be a row or column vector, or a matrix
            TargetSet = AsArray(TargetSet)
            Dim NumberOfRows As Integer = sMxSize(TargetSet, sMissing)(0, 0)
            Dim NumberOfCols As Integer = sMxSize(TargetSet, sMissing)(0, 1)
            sBelongsTo = False
            ' The Object(,) test keeps a 1x1 array, which also reports size 0,0, out of this
            ' branch so its cell is scanned by the loops.
            If NumberOfRows = 0 And NumberOfCols = 0 And Not TypeOf TargetSet Is Object(,) Then
                If element.ToString = TargetSet.ToString Then
                    sBelongsTo = True
                    Return sBelongsTo
                Else
                    sBelongsTo = False
                    Return sBelongsTo
                End If
            End If
            For i As Integer = 0 To NumberOfRows
                For k As Integer = 0 To NumberOfCols
                    If TargetSet(i, k).ToString = element.ToString Then
                        sBelongsTo = True
                        Return sBelongsTo
                    End If
                Next
            Next
            Return sBelongsTo
        End Function

        ''' <summary>
        ''' Leading delimiters are stripped; each later delimiter starts a new slot and other
        ''' characters build up the current slot. Example: "a,,b," with "," writes "a" to slot 0,
        ''' leaves slot 1 Nothing, writes "b" to slot 2, and the trailing comma moves the counter to
        ''' 3, which the final ReDim trims back to bound 2. Only one-character delimiters can match,
        ''' and an empty string returns one Nothing slot.
        ''' </summary>
        Public Shared Function sStringSplit(StringToEval As String, ParamArray delimiters() As Object) As Object ' splits a string by the elements of delimiters vector, i.e. Dim a() As Object = sStringSplit("what do you think", {" "}), "what","do","you","think" are the elements of "a". Delimiters must be a column vector.
            Dim Length As Integer = StringToEval.Length - 1
            Dim LimitDelimiters As Integer = UBound(delimiters)
            ' Sized for one slot per character, the most possible, then shrunk at the end.
            Dim Result(Length) As String
            Dim Dlimitador As String = Nothing
            Dim NumCadena As Integer = 0
            Dim Cadena As String = ""
            ' Each pass removes one leading delimiter and jumps to label 15 to try again; a
            ' non-delimiter first character exits. Length tracks the shrinking last index.
            Do
                If StringToEval.Length = 0 Then Exit Do
                For i As Integer = 0 To LimitDelimiters
                    Dlimitador = delimiters(i)
                    If StringToEval.Substring(0, 1) = delimiters(i) Then
                        StringToEval = StringToEval.Substring(1)
                        Length = Length - 1
                        GoTo 15
                    End If
                Next
                Exit Do
15:
            Loop
            Dim TouchLimitadores As Boolean = False
            ' TouchLimitadores is reset per character, so after the loop it only tells whether the
            ' final character was a delimiter.
            For i As Integer = 0 To Length
                TouchLimitadores = False
                For j As Integer = 0 To LimitDelimiters
                    Dlimitador = delimiters(j)
                    If StringToEval.Substring(i, 1) = delimiters(j) Then
                        NumCadena = NumCadena + 1
                        Cadena = ""
                        TouchLimitadores = True

                    End If
                Next
                If Not TouchLimitadores Then
                    Cadena = Cadena & StringToEval.Substring(i, 1)
                    Result(NumCadena) = Cadena
                End If
            Next
            ' A trailing delimiter opened a slot that never got text, so the bound drops to
            ' NumCadena-1; with "a,," this leaves {"a", Nothing}.
            If TouchLimitadores Then
                ReDim Preserve Result(NumCadena - 1)
            Else : ReDim Preserve Result(NumCadena)

            End If

            Return Result
        End Function


        ''' <summary>
        ''' Maps an argument to a type name other helpers compare against, such as "Missing", which
        ''' sGetStringBetweenCharacters treats as an omitted argument. Tests run in order and the
        ''' first match wins; Nothing gives "Empty", and unlisted types such as Integer give
        ''' "UnknownType".
        ''' </summary>
        Public Shared Function sGetType(arg As Object) As String
            If TypeOf arg Is Double Then
                Return "Double"
            ElseIf TypeOf arg Is String Then
                Return "String"
            ElseIf TypeOf arg Is Boolean Then
                Return "Boolean"
            ElseIf TypeOf arg Is AddinExpress.MSO.ADXExcelError Then
                Return "ExcelError"
            ElseIf TypeOf arg Is Object(,) Then
                Return "Array"
            ElseIf TypeOf arg Is Reflection.Missing Then
                Return "Missing"
            ElseIf arg Is Nothing Then
                Return "Empty"
            ElseIf TypeOf arg Is AddinExpress.MSO.ADXExcelRef Then
                Return "Range"
            ElseIf TypeOf arg Is Int16 Then
                Return "Short"
            Else : Return "UnknownType"
            End If
        End Function


        ''' <summary>
        ''' Any Excel error value counts as missing; anything else must appear in the shared
        ''' globalExcelPossiblesMissingValues collection.
        ''' </summary>
        Public Shared Function sIsExcelDefaultMissingValue(value As Object) As Boolean
            Dim Result As Boolean = False
            Dim v = Nothing
            If TypeOf value Is ADXExcelError Then
                Return True
            Else
                If globalExcelPossiblesMissingValues.Contains(value) Then
                    Return True
                End If
                Return Result
            End If
        End Function

        ''' <summary>
        ''' Relies on late-bound multiplication by 1: values VB can coerce to a number, such as the
        ''' text "3" or a Boolean, pass, while text like "abc" throws and gives False. Excel error
        ''' values are rejected explicitly.
        ''' </summary>
        Public Shared Function sIsNumber(value As Object) As Boolean
            Dim Result As Boolean = True
            Dim v = Nothing
            Try
                v = value * 1
                If TypeOf value Is ADXExcelError Then Result = False

            Catch ex As Exception
                Result = False
            End Try
            Return Result
        End Function

        ''' <summary>
        ''' A 1x1 Object(,) reports the same size as a bare value, so the type test is what keeps it
        ''' from counting as a scalar.
        ''' </summary>
        Public Shared Function sIsEscalar(Matrix) As Boolean 'checks if arg can be set as an escalar
            Dim MatrixSize As Object = sMxSize(Matrix, sMissing)
            If MatrixSize(0, 0) = 0 And MatrixSize(0, 1) = 0 And Not TypeOf (Matrix) Is Object(,) Then Return True Else Return False
        End Function

        ''' <summary>
        ''' Lets callers index any argument as (row, col): a bare value is wrapped in a new 1x1
        ''' array, while an array is returned as the same object.
        ''' </summary>
        Public Shared Function sIfEscalarToMatrix(Matrix) As Object(,) ' if matrix is an escalar, it sets it as a 1x1 matrix, and returns it; else, returns the matrix.
            Dim Result(0, 0)
            If sIsEscalar(Matrix) Then
                Result(0, 0) = Matrix
                Return Result
            Else
                Return Matrix
            End If
        End Function

        ''' <summary>
        ''' Hands the text to Excel's EVALUATE through the module and returns whatever Excel
        ''' computes.
        ''' </summary>
        Public Shared Function sEvaluate(FormulaToEvaluate As String) As Object
            sEvaluate = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Evaluate, FormulaToEvaluate)
        End Function

        ''' <summary>
        ''' Scans the module's function descriptors with a case-insensitive name match; the loop
        ''' never stops early, so if two share a name the last one wins. Unknown names give "not
        ''' found".
        ''' </summary>
        Public Shared Function sGetFunctionDescription(fName As String) As Object
            Dim Description As String = "not found"
            For Each Component As Object In _Module.components.Components
                If TypeOf Component Is ADXExcelFunctionDescriptor Then
                    Dim Descriptor As ADXExcelFunctionDescriptor = CType(Component, ADXExcelFunctionDescriptor)
                    If Descriptor.FunctionName.ToLower = fName.ToLower Then Description = Descriptor.Description
                End If
            Next
            Return Description
        End Function

        ''' <summary>
        ''' Builds "name(p1,p2)" from the matching descriptor, using fName as typed rather than the
        ''' registered spelling. An unnamed parameter leaves an empty slot between commas, no
        ''' parameters give "name()", and an unknown name gives "name(not found)".
        ''' </summary>
        Public Shared Function sGetFunctionSyntax(fName As String) As Object
            Dim Syntax As String = "not found"
            For Each Component As Object In _Module.components.Components
                If TypeOf Component Is ADXExcelFunctionDescriptor Then
                    Dim Descriptor As ADXExcelFunctionDescriptor = CType(Component, ADXExcelFunctionDescriptor)
                    If Descriptor.FunctionName.ToLower = fName.ToLower Then
                        Syntax = ""
                        For Each Parameter As ADXExcelParameterDescriptor In Descriptor.ParameterDescriptors
                            Syntax += IIf(Parameter.ParameterName Is Nothing, "", Parameter.ParameterName) + ","
                        Next
                        ' Drops the comma appended after the last parameter.
                        If Syntax.Length > 0 Then Syntax = Syntax.Substring(0, Syntax.Length - 1)
                    End If
                End If
            Next
            Dim Result As String = fName & "(" & Syntax & ")"
            Return Result
        End Function

        ''' <summary>
        ''' Same scan as sGetFunctionSyntax, then split on commas; unnamed parameters become Nothing
        ''' slots or vanish at the start or end, and an unknown name gives one slot holding "not
        ''' found".
        ''' </summary>
        Public Shared Function sGetParameterNames(fName As String) As Object
            Dim ParameterNames As String = "not found"
            For Each Component As Object In _Module.components.Components
                If TypeOf Component Is ADXExcelFunctionDescriptor Then
                    Dim Descriptor As ADXExcelFunctionDescriptor = CType(Component, ADXExcelFunctionDescriptor)
                    If Descriptor.FunctionName.ToLower = fName.ToLower Then
                        ParameterNames = ""
                        For Each Parameter As ADXExcelParameterDescriptor In Descriptor.ParameterDescriptors
                            ParameterNames += IIf(Parameter.ParameterName Is Nothing, "", Parameter.ParameterName) + ","
                        Next
                        If ParameterNames.Length > 0 Then ParameterNames = ParameterNames.Substring(0, ParameterNames.Length - 1)
                    End If
                End If
            Next
            sGetParameterNames = sStringSplit(ParameterNames, New Object() {","})
        End Function

        ''' <summary>
        ''' A description containing a comma is split into several entries, so the result can be
        ''' longer than the parameter list.
        ''' </summary>
        Public Shared Function sGetParameterDescriptions(fName As String) As Object
            Dim ParameterDescriptions As String = "not found"
            For Each Component As Object In _Module.components.Components
                If TypeOf Component Is ADXExcelFunctionDescriptor Then
                    Dim Descriptor As ADXExcelFunctionDescriptor = CType(Component, ADXExcelFunctionDescriptor)
                    If Descriptor.FunctionName.ToLower = fName.ToLower Then
                        ParameterDescriptions = ""
                        For Each Parameter As ADXExcelParameterDescriptor In Descriptor.ParameterDescriptors
                            ParameterDescriptions += IIf(Parameter.Description Is Nothing, "", Parameter.Description) + ","
                        Next
                        If ParameterDescriptions.Length > 0 Then ParameterDescriptions = ParameterDescriptions.Substring(0, ParameterDescriptions.Length - 1)
                    End If
                End If
            Next
            sGetParameterDescriptions = sStringSplit(ParameterDescriptions, New Object() {","})
        End Function

        ''' <summary>
        ''' Returns the text between the first two "=" or "(" characters of the formula in the cell
        ''' named by the caller's first argument, e.g. "=SUM(A1)" gives "SUM".
        ''' </summary>
        Public Shared Function sGetFunctionName(TargetCell As Object) As String
            sGetFunctionName = sGetStringBetweenCharacters(sGetFormula(TargetCell), New Object(,) {{"="}, {"("}}, 1, 1)
        End Function

        ''' <summary>
        ''' TargetCell's value is not read: the address is the text of the calling formula's first
        ''' argument, e.g. "=sGetFunctionName(B2)" yields "B2". That argument must be a plain
        ''' reference, since "=F(G(A1))" cuts out "G".
        ''' </summary>
        Public Shared Function sGetFormula(TargetCell As Object) As Object
            Dim Formula As String
            Dim Address As Object = sGetCallerParametersAddress(1)
            Dim Addin As AddinModule = AddinModule.CurrentInstance
            Formula = Addin.ExcelApp.Range(Address).Formula
            Return Formula
        End Function

        ''' <summary>
        ''' Same first-argument lookup as sGetFormula, returning the range's Interior.Color
        ''' converted to text.
        ''' </summary>
        Public Shared Function sGetColor(TargetCell As Object) As Object
            Dim Color As String
            Dim Address As Object = sGetCallerParametersAddress(1)
            Dim Addin As AddinModule = AddinModule.CurrentInstance
            Color = Addin.ExcelApp.Range(Address).Interior.Color
            Return Color
        End Function

        ''' <summary>
        ''' ParameterNumber counts from 1, with "(", "," and ")" as boundaries: for "=F(A1,B2)" the
        ''' positions are 3, 6 and 9, so argument 2 is Mid(s, 7, 2) = "B2". Commas inside nested
        ''' calls also count as boundaries.
        ''' </summary>
        Public Shared Function sGetCallerParametersAddress(ParameterNumber As Object) As Object
            Dim Addin As AddinModule = AddinModule.CurrentInstance
            Dim CallerFormula As String = sGetCallerFormula()
            sGetCallerParametersAddress = sGetStringBetweenCharacters(CallerFormula, New Object(,) {{"("}, {","}, {")"}}, ParameterNumber, 1)
        End Function

        ''' <summary>
        ''' The reference's bounds are zero-based here, hence the +1. A caller at zero-based row 4,
        ''' column 27 gives "!AB5" in A1 style or "!R5C28" in R1C1 style after the sheet name; a
        ''' multi-cell caller appends ":" and its last cell.
        ''' </summary>
        Public Shared Function sGetCallerAddress(A1Style As Boolean) As String
            Dim SheetName As String
            Dim Caller As ADXExcelRef = TryCast(_Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Caller), ADXExcelRef)
            Dim Address As String
            Dim FirstColumn, LastColumn As Integer
            Dim IsSingleCell As Boolean
            Dim FirstRow, LastRow As Integer
            SheetName = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.SheetNm, Caller).ToString
            FirstRow = Caller.RowFirst + 1
            LastRow = Caller.RowLast + 1
            FirstColumn = Caller.ColumnFirst + 1
            LastColumn = Caller.ColumnLast + 1
            IsSingleCell = FirstRow = LastRow AndAlso FirstColumn = LastColumn
            Address = ""
            If A1Style Then
                Address = "!" & sGetExcelColumnName(FirstColumn) & FirstRow.ToString
                If Not IsSingleCell Then Address = Address & ":" & sGetExcelColumnName(LastColumn) & LastRow.ToString
            Else
                Address = "!R" & FirstRow.ToString & "C" & FirstColumn.ToString
                If Not IsSingleCell Then Address = Address & ":R" & LastRow.ToString & "C" & LastColumn.ToString
            End If
            ' A name with a space or other special character is quoted, as Excel writes it.
            If System.Text.RegularExpressions.Regex.IsMatch(SheetName, "[^A-Za-z0-9_.\[\]]") Then SheetName = "'" & SheetName.Replace("'", "''") & "'"
            ' Apostrophes inside a quoted name are doubled, so the result can be passed straight
            ' to Range().
            Return SheetName & Address
        End Function

        ''' <summary>
        ''' Bijective base 26: for 28, (28-1) Mod 26 = 1 gives "B" and (28-1)\26 = 1 leaves one step
        ''' giving "A", so "AB"; 26 gives "Z" in one step. Zero or negative input returns an empty
        ''' string.
        ''' </summary>
        Private Shared Function sGetExcelColumnName(columnNumber As Integer) As String
            Dim ColumnName As String
            Dim Dividend, Modulo As Integer
            Dim Letter As Char
            ' Excel's version is read once and kept in the shared majorVersion field, so later
            ' calls skip the COM lookup.
            If majorVersion = 0 Then majorVersion = sGetExcelMajorVersion()
            ' Before version 12 a sheet had 256 columns and up to 14 the checked limit is 16384;
            ' later versions are not range-checked.
            If majorVersion < 12 AndAlso columnNumber > 256 Then Throw New Exception("A call to sGetExcelColumnName() failed. Wrong column number.")
            If majorVersion <= 14 AndAlso columnNumber > 16384 Then Throw New Exception("A call to sGetExcelColumnName() failed. Wrong column number.")
            Dividend = columnNumber
            ColumnName = String.Empty
            Do While Dividend > 0
                Modulo = (Dividend - 1) Mod 26
                Letter = Convert.ToChar(65 + Modulo)
                ColumnName = Letter.ToString() & ColumnName
                Dividend = (Dividend - Modulo) \ 26
            Loop
            Return ColumnName
        End Function

        ''' <summary>
        ''' Takes the first two characters of Application.Version, e.g. "16.0" gives 16; "9." is
        ''' handled apart because its major part is one digit.
        ''' </summary>
        Private Shared Function sGetExcelMajorVersion() As Integer
            Dim Addin As AddinModule = AddinModule.CurrentInstance
            Dim Version As Integer
            Dim VersionText As String = Addin.ExcelApp.Version
            Version = 0
            If VersionText.StartsWith("9.") Then Version = 9 Else Version = Convert.ToInt32(VersionText.Substring(0, 2))
            Return Version
        End Function

        ''' <summary>
        ''' Reads the formula text of the calling cell by its A1 address, which
        ''' sGetCallerParametersAddress then parses.
        ''' </summary>
        Public Shared Function sGetCallerFormula() As Object
            Dim Formula As String
            Dim CallerAddress As String = sGetCallerAddress(True)
            Dim Addin As AddinModule = AddinModule.CurrentInstance
            Formula = Addin.ExcelApp.Range(CallerAddress).Formula
            Return Formula
        End Function

        ''' <summary>
        ''' Returns the native tick count as a Double so sComputationalTime can subtract two
        ''' readings.
        ''' </summary>
        Public Shared Function sTime() As Double
            Dim Ticks As Long = NativeMethods.GetTickCount()
            Return Ticks
        End Function

        ''' <summary>
        ''' The start reading comes before the formula lookup, so the result covers that lookup plus
        ''' n evaluations of the formula found in the cell named by the caller's first argument; n
        ''' of 0 or less times the lookup alone.
        ''' </summary>
        Public Shared Function sComputationalTime(TargetFormula As Object, n As Integer) As Double
            Dim EndTime As Double
            Dim Formula As Object
            Dim StartTime As Double = sTime()
            Formula = sGetFormula(TargetFormula)
            Dim Result As Object
            For i As Integer = 1 To n
                Result = sEvaluate(Formula)
            Next
            EndTime = sTime()
            sComputationalTime = EndTime - StartTime
        End Function
    End Class
End Class
