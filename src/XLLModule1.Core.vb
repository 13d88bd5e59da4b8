' Exposes worksheet functions to Excel through an Add-in Express XLL module. The nested
' XLLContainer class holds the shared functions that Excel can call from cells. The database
' functions take the SQL Server connection string from application settings, fill a DataSet
' through SqlDataAdapter and copy its rows into a two-dimensional Object array, which Excel
' receives as an array result. Optional arguments default to the sMissing sentinel so that
' sIsMissing can tell an omitted argument from a supplied one. sIndirectFunctionCall has Excel run
' another function by name, and the golden-section optimizer builds its objective on it, so Excel
' evaluates the target function at every step.
Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express automatic code "

    'Required by Add-in Express - do not modify
    'the methods within this region

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The container is created on the first request and the same instance is returned afterwards,
    ''' so components added to it share one lifetime.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        GetContainer = components
    End Function

    ''' <summary>
    ''' Runs when the assembly is registered for COM and passes the type to the base class's
    ''' registration routine.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunction()> _
    Public Shared Sub RegisterXLL(ByVal t As Type)
        AddinExpress.MSO.ADXXLLModule.RegisterXLLInternal(t)
    End Sub

    ''' <summary>
    ''' The COM unregistration counterpart, which passes the type to the base class's unregistration
    ''' routine.
    ''' </summary>
    <System.Runtime.InteropServices.ComUnregisterFunction()> _
    Public Shared Sub UnregisterXLL(ByVal t As Type)
        AddinExpress.MSO.ADXXLLModule.UnregisterXLLInternal(t)
    End Sub

    Public Sub New()
        ' The base module is constructed before InitializeComponent sets up the designer-managed
        ' components.
        MyBase.New()

        'Required by Add-in Express - do not modify
        'the methods within this region
        InitializeComponent()

    End Sub

    'Required by Add-in Express - do not modify
    'the methods within this region
    Public Shared Shadows ReadOnly Property CurrentInstance() As XLLModule1
        Get
            ' Casts the base class's running instance to this type; the cast throws if the running
            ' module is not an XLLModule1.
            CurrentInstance = CType(AddinExpress.MSO.ADXXLLModule.CurrentInstance, XLLModule1)
        End Get
    End Property

#End Region

    Public Messages As New ArrayList
    ' These are the compilation preferences, these affect how invalid data is handled at compile time and run time.
    ' Explicit On		: All variables must be declared
    ' Infer Off         : All variable types must be explicitly declared, removing this causes performance overhead as Excel can't strongly type the Run time call.
    '                   : Option Infer does not exist in Visual Basic 2008.

    ' Only one XLLContainer class should exist as all code in it will be accessible as a worksheet function.
    ' This class should not contain any other code and should not be renamed.

#Region "XLL container class groups all accessible functions"

    Partial Friend Class XLLContainer
#Region "Private Module Commands"
        ''' <summary>
        ''' A sentinel default for optional worksheet arguments, so an omitted argument arrives as
        ''' this exact number and sIsMissing can detect it by equality.
        ''' </summary>
        Public Const sMissing As Long = 8348712389471288784
        Friend Shared ReadOnly Property _Module() As XLLModule1
            Get
                ' Gives the nested container the same typed access to the running module that
                ' CurrentInstance gives outside it.
                _Module = CType(AddinExpress.MSO.ADXXLLModule.CurrentInstance, XLLModule1)
            End Get
        End Property
        Private Shared sMissingValue As Object = System.Reflection.Missing.Value
        Private Shared majorVersion As Integer = 0

        ''' <summary>
        ''' Returns True for a System.Reflection.Missing object or for a value equal to sMissing.
        ''' Any other value returns False, including values that cannot be compared with a number.
        ''' </summary>
        Private Shared Function sIsMissing(ByVal parameter As Object) As Boolean
            If TypeOf parameter Is System.Reflection.Missing Then
                Return True
            End If

            ' sMissing represents the ISERROR(NA()) value, it is a more reliable test than ISMISSING as ISMISSING will return false if a cell reference is passed to a function that points to an empty cell.
            Try
                ' The comparison is late-bound, so a value that cannot be converted to a number,
                ' such as a non-numeric string, throws here; the catch swallows it and the
                ' function returns False.
                If parameter = sMissing Then
                    Return True
                End If
            Catch ex As Exception
                'empty catch required
            End Try
            Return False
        End Function

#End Region ' Functions containing Map groupings must be defined as Partial so that multiple functions in different modules can make up the total function list.
#Region "Generic Database Connection"
        '_____________________________________________________________________________________________________________________________________
        ' sGetDBConnectionString
        ' The DB connection string is now hard coded in this Module and is no longer retreived from the Database
        Public Shared Function sGetDBConnectionString() As Object
            ' Returns the setting unchanged, with an Object return type so the function can be
            ' called from a worksheet.
            Dim DBConnString As String = Nothing
            DBConnString = My.Settings.SAFEdbConnectionString
            Return DBConnString
        End Function

#End Region '_______________________________________________________________________________________________________________________________________
#Region "Generic Get and Set GlobalSAFEVariables (currently stored in the Globals Table of the database"
        ''' <summary>
        ''' Looks up one row by VariableName and returns either its second column as a Double or its
        ''' third column as a String. The choice depends on IsNumeric.
        ''' </summary>
        Public Shared Function sGetGlobalPersistentVariable(ByVal VariableName As String, ByVal IsNumeric As Boolean) As Object
            Dim varReturn As Object = Nothing
            Dim DBConnString As String = Nothing
            Dim variables(,) As Object = Nothing
            Dim da As SqlDataAdapter = Nothing
            Dim ds As DataSet = Nothing
            Dim dt As DataTable = Nothing
            Dim numRows As Integer = 0
            Dim MaxCol As Integer = 0
            Dim currentRow As DataRow = Nothing
            Dim currentCol As Integer
            Dim dbConn As SqlConnection = Nothing
            DBConnString = My.Settings.SAFEdbConnectionString
            ' The name goes into a parameter rather than into the SQL text, so quotes in a
            ' variable name cannot change the query.
            Dim sql As String = "Select * from GlobalPersistentVariablesTable WHERE VariableName = @VariableName"

            Try
                dbConn = New SqlConnection(DBConnString)
                ds = New DataSet
                da = New SqlDataAdapter(sql, DBConnString)
                ' A Nothing name is sent as an empty string, which matches only a row whose name
                ' is empty.
                da.SelectCommand.Parameters.AddWithValue("@VariableName", If(VariableName, String.Empty))
                da.Fill(ds, "GlobalPersistentVariablesTable")
                dt = ds.Tables("GlobalPersistentVariablesTable")

                ' This is the last row index, so no matching rows gives -1 and ReDim creates an
                ' array with zero rows.
                numRows = dt.Rows.Count - 1
                MaxCol = dt.Columns.Count - 1
                ReDim variables(numRows, MaxCol)
                Dim currentRow0 As Integer
                If dt.Rows.Count > 0 Then
                    For currentRow0 = 0 To numRows Step 1
                        For currentCol = 0 To MaxCol Step 1
                            ' The row is fetched again on every column, but it is the same row for
                            ' the whole inner loop.
                            currentRow = dt.Rows(currentRow0)
                            variables(currentRow0, currentCol) = currentRow(currentCol)
                        Next currentCol
                    Next currentRow0
                Else
                End If
                'Particular Items from the Global Persistent Variable Table
                If IsNumeric = True Then
                    ' Columns are read by position from SELECT *, so this depends on the value
                    ' columns staying second and third in the table. Only row 0 is used, even when
                    ' several rows share the name.
                    varReturn = CDbl(variables(0, 1))
                Else
                    varReturn = CStr(variables(0, 2))
                End If


            Catch ex As SqlException
                ' Database errors reach the caller. Any other exception is swallowed and Nothing
                ' is returned; this includes the out-of-range read of row 0 when no row matched.
                Throw
            Catch ex As Exception
            Finally
                ' Finally runs on every path, including the rethrow, before control leaves the
                ' function.
                dbConn.Close()
            End Try
            Return varReturn
        End Function

        ''' <summary>
        ''' Writes both value columns for the named row and reports success as True, or any failure
        ''' as False. It does not check whether a row was actually updated.
        ''' </summary>
        Public Shared Function sSetGlobalPersistentVariable(ByVal VariableName As String, ByVal VariableValueDbl As Object, ByVal VariableValueString As Object) As Object
            Dim varReturn As Object = Nothing
            Dim DBConnString As String = Nothing
            Dim variables(,) As Object = Nothing
            Dim da As SqlDataAdapter = Nothing
            Dim ds As DataSet = Nothing
            Dim dt As DataTable = Nothing
            Dim numRows As Integer = 0
            Dim MaxCol As Integer = 0
            Dim currentRow As DataRow = Nothing
            Dim dbConn As SqlConnection = Nothing
            DBConnString = My.Settings.SAFEdbConnectionString
            ' All three values are bound as parameters, so the UPDATE text never contains user
            ' data.
            Dim sql As String = "Update GlobalPersistentVariablesTable SET VariableValueDbl = @VariableValueDbl" & ", VariableValueString = @VariableValueString" & " WHERE VariableName = @VariableName"

            Try
                dbConn = New SqlConnection(DBConnString)
                ds = New DataSet
                da = New SqlDataAdapter(sql, DBConnString)
                ' Both values are converted to strings before binding, and Nothing becomes an
                ' empty string. The database must then convert the text to each column's type.
                da.SelectCommand.Parameters.AddWithValue("@VariableValueDbl", If(CStr(VariableValueDbl), String.Empty))
                da.SelectCommand.Parameters.AddWithValue("@VariableValueString", If(CStr(VariableValueString), String.Empty))
                da.SelectCommand.Parameters.AddWithValue("@VariableName", If(VariableName, String.Empty))
                ' Fill executes the adapter's SelectCommand, which here holds the UPDATE. That
                ' statement returns no result set, so dt normally ends up as Nothing.
                da.Fill(ds, "GlobalPersistentVariablesTable")
                dt = ds.Tables("GlobalPersistentVariablesTable")

            Catch ex As Exception
                ' Any exception, including a database error, becomes False. The Finally block
                ' still runs before the function returns.
                Return False
            Finally
                dbConn.Close()
            End Try
            ' True only means that no exception was raised, for example when the name matched no
            ' row.
            Return True
        End Function

#End Region '_______________________________________________________________________________________________________________________________________

#Region "Private Read Database Color Palettes"

        '_____________________________________________________________________________________________________________________________________

        Public Shared Function sGetColorPalettesNames(Optional ByVal SequenceOrQualitativeOrDivergent As Object = sMissing) As Object
            'This function responds to the addition to the standard worksheet functins such as SUM, LEFT, COUNTIF, etc
            'It returns an array of names of the Color Palettes stored in the database
            Dim variables(,) As Object = Nothing
            ' Returns every column of the palette-name rows as a two-dimensional array, optionally
            ' filtered by Type. When nothing matches, the array has zero rows.
            Dim da As SqlDataAdapter = Nothing
            Dim dt As DataTable = Nothing
            Dim dbConn As SqlConnection = Nothing
            Dim ds As DataSet = Nothing
            Dim numRows As Integer = 0
            Dim MaxCol As Integer = 0
            Dim currentRow As DataRow = Nothing
            Dim currentCol As Integer
            Dim DBConnString As String = Nothing
            DBConnString = My.Settings.SAFEdbConnectionString
            Dim sql As String = Nothing
            Dim typeFilter As String = Nothing
            'If user omits asking for Divergent, Sequence or Qualitative Pallettes the Function returns all type First the Sequence, then Qualitative finally Divergent
            If sIsMissing(SequenceOrQualitativeOrDivergent) Then
                ' With no filter every row is returned, in whatever order the database produces,
                ' because the query has no ORDER BY.
                sql = "SELECT * FROM PalettesNames"
            Else
                sql = "SELECT * FROM PalettesNames WHERE Type = @Type"
                ' A supplied argument is converted to a string, and Nothing becomes an empty
                ' string. A non-Nothing typeFilter is what later signals that @Type must be bound.
                typeFilter = If(CStr(SequenceOrQualitativeOrDivergent), String.Empty)
            End If
            Try
                dbConn = New SqlConnection(DBConnString)
                ds = New DataSet
                da = New SqlDataAdapter(sql, DBConnString)
                ' The parameter is added only for the filtered query, because the unfiltered SQL
                ' has no @Type placeholder.
                If typeFilter IsNot Nothing Then
                    da.SelectCommand.Parameters.AddWithValue("@Type", typeFilter)
                End If
                da.Fill(ds, "Palette")
                dt = ds.Tables("Palette")

                ' For example, 3 rows with 4 columns give numRows 2 and MaxCol 3, so the array is
                ' 3 by 4 and matches the table cell for cell.
                numRows = dt.Rows.Count - 1
                MaxCol = dt.Columns.Count - 1
                ReDim variables(numRows, MaxCol)
                Dim currentRow0 As Integer
                If dt.Rows.Count > 0 Then
                    For currentRow0 = 0 To numRows Step 1
                        For currentCol = 0 To MaxCol Step 1
                            currentRow = dt.Rows(currentRow0)
                            variables(currentRow0, currentCol) = currentRow(currentCol)
                        Next currentCol
                    Next currentRow0
                Else
                End If
            Catch ex As Exception
                ' Every exception, database or not, reaches the caller, unlike the other reading
                ' functions.
                Throw
            Finally
                dbConn.Close()
            End Try
            ' Excel spills this Object array across cells, with one palette per row.
            Return variables
        End Function
        '_____________________________________________________________________________________________________________________________________
        '

        Public Shared Function sGetColorPalette(ByVal SequenceOrQualitativeOrDivergent As String, ByVal PaletteName As String, ByVal NumberOfColors As String) As Object
            'This function responds to the addition to the standard worksheet functions such as SUM, LEFT, COUNTIF, etc
            'It returns an array of colors that the user can access to color cells in Excel
            '

            Dim NumberOfColorsValue As Integer
            ' NumberOfColors is a string, so this comparison converts it to a number. For example,
            ' "80" is capped to 50 and "7" passes through as 7.
            If NumberOfColors > 50 Then
                NumberOfColorsValue = 50
            Else
                ' CInt rounds a fractional count, for example "7.6" becomes 8. A non-numeric
                ' string throws here, before the Try, so the error reaches Excel.
                NumberOfColorsValue = CInt(NumberOfColors)
            End If
            Dim dt As DataTable = Nothing
            Dim da As SqlDataAdapter = Nothing
            Dim dbConn As SqlConnection = Nothing
            Dim ds As DataSet = Nothing
            Dim strConnection As String = Nothing
            Dim sql As String = Nothing
            Dim numCells As Integer = 0
            Dim maxCols As Integer = 0
            Dim variables(,) As Object = Nothing
            Dim currCol As Integer
            Dim currentRow As DataRow = Nothing

            strConnection = My.Settings.SAFEdbConnectionString
            ' The type word is compared in upper case, so "sequence" and "Sequence" both select
            ' the PalettesSequence table. If the word matches none of the three types, sql stays
            ' Nothing.
            If UCase(SequenceOrQualitativeOrDivergent) = "SEQUENCE" Then
                ' The count is an Integer built in code, so it is concatenated as a number. The
                ' palette name, which comes from the caller, is bound as a parameter.
                sql = "SELECT Red, Green, Blue FROM PalettesSequence WHERE (PaletteName = @PaletteName AND NumberOfColors = " & NumberOfColorsValue & ")"
            End If
            If UCase(SequenceOrQualitativeOrDivergent) = "QUALITATIVE" Then
                sql = "SELECT Red, Green, Blue FROM PalettesQualitative WHERE (PaletteName = @PaletteName AND NumberOfColors = " & NumberOfColorsValue & ")"
            End If
            If UCase(SequenceOrQualitativeOrDivergent) = "DIVERGENT" Then
                sql = "SELECT Red, Green, Blue FROM PalettesDivergent WHERE (PaletteName = @PaletteName AND NumberOfColors = " & NumberOfColorsValue & ")"
            End If

            Try
                dbConn = New SqlConnection(strConnection)
                ds = New DataSet
                da = New SqlDataAdapter(sql, strConnection)
                da.SelectCommand.Parameters.AddWithValue("@PaletteName", If(PaletteName, String.Empty))
                da.Fill(ds, "Palette")
                dt = ds.Tables("Palette")
                ' Each returned row is one color, so numCells is the last color index and maxCols
                ' is 2 for the three Red, Green and Blue columns.
                numCells = dt.Rows.Count - 1
                maxCols = dt.Columns.Count - 1
                ReDim variables(numCells, maxCols)
                Dim currCell As Integer
                If dt.Rows.Count > 0 Then
                    For currCell = 0 To numCells Step 1
                        For currCol = 0 To maxCols Step 1
                            currentRow = dt.Rows(currCell)
                            ' Each component is converted to Integer, giving rows such as 255,
                            ' 128, 0 that a worksheet can use directly.
                            variables(currCell, currCol) = CInt(currentRow(currCol))
                        Next currCol
                    Next currCell
                Else
                End If
            Catch ex As SqlException
                ' Database errors reach the caller. Other exceptions are swallowed, for example a
                ' Fill with no SQL text when the type word was not recognized, and the function
                ' returns Nothing.
                Throw
            Catch ex As Exception
            Finally
                dbConn.Close()
            End Try
            ' The result is Nothing after a swallowed error and a zero-row array when the palette
            ' or count matched no rows.
            Return variables
        End Function

#End Region '_______________________________________________________________________________________________________________________________________

#Region "Application Specific XLLs"


#Region "Execute indirection"

        ''' <summary>
        ''' Runs the function or macro named fxname through Excel's Application.Run, passing x
        ''' followed by up to twenty further arguments. Omitted arguments arrive at the target as
        ''' the sMissing number, so the target can test them with sIsMissing.
        ''' </summary>
        Public Shared Function sIndirectFunctionCall(ByVal fxname As String, _
                                                Optional ByVal x As Object = sMissing, _
                                                Optional ByVal arg1 As Object = sMissing, _
                                                Optional ByVal arg2 As Object = sMissing, _
                                                Optional ByVal arg3 As Object = sMissing, _
                                                Optional ByVal arg4 As Object = sMissing, _
                                                Optional ByVal arg5 As Object = sMissing, _
                                                Optional ByVal arg6 As Object = sMissing, _
                                                Optional ByVal arg7 As Object = sMissing, _
                                                Optional ByVal arg8 As Object = sMissing, _
                                                Optional ByVal arg9 As Object = sMissing, _
                                                Optional ByVal arg10 As Object = sMissing, _
                                                Optional ByVal arg11 As Object = sMissing, _
                                                Optional ByVal arg12 As Object = sMissing, _
                                                Optional ByVal arg13 As Object = sMissing, _
                                                Optional ByVal arg14 As Object = sMissing, _
                                                Optional ByVal arg15 As Object = sMissing, _
                                                Optional ByVal arg16 As Object = sMissing, _
                                                Optional ByVal arg17 As Object = sMissing, _
                                                Optional ByVal arg18 As Object = sMissing, _
                                                Optional ByVal arg19 As Object = sMissing, _
                                                Optional ByVal arg20 As Object = sMissing) As Object
            ' Excel is reached through the COM add-in module's running instance, not this XLL
            ' module, so that add-in must be loaded.
            Dim app As AddinModule = AddinModule.CurrentInstance
            ' All 21 argument slots are always passed, and Run returns whatever value the named
            ' function returns.
            Return app.ExcelApp.Run(fxname, x, arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10, arg11, arg12, arg13, arg14, arg15, arg16, arg17, arg18, arg19, arg20)
        End Function

#End Region '_______________________________________________________________________________________________________________________________________


#Region "Numerical Integration"
        ''' <summary>
        ''' Finds the point where the named worksheet function reaches its minimum or maximum. The
        ''' golden-section optimizer varies the first argument and holds arg1 to arg20 fixed.
        ''' </summary>
        Public Shared Function sOptimizationUnivariate_GoldenSection(ByVal fxname As String, _
                                                Optional ByVal Minimum As Object = sMissing, _
                                                Optional ByVal lowerBound As Object = sMissing, _
                                                Optional ByVal upperBound As Object = sMissing, _
                                                Optional ByVal arg1 As Object = sMissing, _
                                                Optional ByVal arg2 As Object = sMissing, _
                                                Optional ByVal arg3 As Object = sMissing, _
                                                Optional ByVal arg4 As Object = sMissing, _
                                                Optional ByVal arg5 As Object = sMissing, _
                                                Optional ByVal arg6 As Object = sMissing, _
                                                Optional ByVal arg7 As Object = sMissing, _
                                                Optional ByVal arg8 As Object = sMissing, _
                                                Optional ByVal arg9 As Object = sMissing, _
                                                Optional ByVal arg10 As Object = sMissing, _
                                                Optional ByVal arg11 As Object = sMissing, _
                                                Optional ByVal arg12 As Object = sMissing, _
                                                Optional ByVal arg13 As Object = sMissing, _
                                                Optional ByVal arg14 As Object = sMissing, _
                                                Optional ByVal arg15 As Object = sMissing, _
                                                Optional ByVal arg16 As Object = sMissing, _
                                                Optional ByVal arg17 As Object = sMissing, _
                                                Optional ByVal arg18 As Object = sMissing, _
                                                Optional ByVal arg19 As Object = sMissing, _
                                                Optional ByVal arg20 As Object = sMissing) As Object
            Dim Minimand As Double
            Dim optimizer As New Extreme.Mathematics.Optimization.GoldenSectionOptimizer
            ' Each evaluation calls back into Excel through sIndirectFunctionCall with the trial
            ' value u as x. The target must return something convertible to Double, or the
            ' conversion throws during the search.
            optimizer.ObjectiveFunction = Function(u As Double) CDbl(sIndirectFunctionCall(fxname, u, arg1, arg2, arg3, arg4, arg5, arg6, arg7, arg8, arg9, arg10, arg11, arg12, arg13, arg14, arg15, arg16, arg17, arg18, arg19, arg20))
            Dim IteratorOptimizer As Object
            ' The bracket search is started from the bounds only when both are given. With only
            ' one bound, the optimizer runs with its own starting bracket.
            If sIsMissing(lowerBound) = False And sIsMissing(upperBound) = False Then
                optimizer.FindBracket(CDbl(lowerBound), CDbl(upperBound))
            End If
            ' An omitted Minimum is treated as True, so the default is minimization.
            If sIsMissing(Minimum) Then
                Minimum = True
            End If
            ' The late-bound comparison treats any value equal to True as a minimum request. For
            ' example, FALSE or 0 selects maximization.
            If Minimum = True Then
                optimizer.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Minimum
                Minimand = optimizer.FindExtremum()
            Else
                optimizer.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum
                Minimand = optimizer.FindExtremum()
            End If
            IteratorOptimizer = optimizer.Status
            ' Returns the value FindExtremum produced for the chosen extremum type.
            Return Minimand
        End Function

#End Region '_______________________________________________________________________________________________________________________________________
#End Region '_______________________________________________________________________________________________________________________________________

    End Class
#End Region '_______________________________________________________________________________________________________________________________________
End Class
