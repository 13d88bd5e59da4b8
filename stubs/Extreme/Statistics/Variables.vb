' Stand-in for the Extreme numerics library: NumericalVariable, its transforms, VariableCollection, MissingValueAction.
Imports MStat = MathNet.Numerics.Statistics.Statistics

Namespace Extreme.Statistics

    ''' <summary>What ProcessMissingValues does with missing (NaN) values; 5 = replace them by the given value.</summary>
    Public Enum MissingValueAction
        ListwiseDeletion = 1
        ReplaceWithValue = 5
    End Enum

    ''' <summary>A named series of doubles; NaN marks a missing value. The data are copied on construction.</summary>
    Public Class NumericalVariable
        Implements IEnumerable(Of Double)
        Private x As Double()
        Public Property Name As String

        Public Sub New(data As IEnumerable(Of Double))
            Me.New("", data)
        End Sub
        Public Sub New(name As String, data As IEnumerable(Of Double))
            Me.Name = name : x = data.ToArray()
        End Sub

        Default Public Property Item(i As Integer) As Double
            Get
                Return x(i)
            End Get
            Set(value As Double)
                x(i) = value
            End Set
        End Property
        Public ReadOnly Property Length As Integer
            Get
                Return x.Length
            End Get
        End Property
        Public Function ToArray() As Double()
            Return CType(x.Clone(), Double())
        End Function
        Private ReadOnly Property Valid As IEnumerable(Of Double)
            Get
                Return x.Where(Function(v) Not Double.IsNaN(v))
            End Get
        End Property
        Public ReadOnly Property Mean As Double
            Get
                Return MStat.Mean(Valid)
            End Get
        End Property
        Public ReadOnly Property StandardDeviation As Double
            Get
                Return MStat.StandardDeviation(Valid)
            End Get
        End Property
        Public ReadOnly Property Median As Double
            Get
                Return MStat.Median(Valid)
            End Get
        End Property
        Public ReadOnly Property Maximum As Double
            Get
                Return Valid.Max()
            End Get
        End Property
        Public ReadOnly Property Minimum As Double
            Get
                Return Valid.Min()
            End Get
        End Property
        ''' <summary>Percentile with pct from 0 to 100 (Excel PERCENTILE interpolation).</summary>
        Public Function GetPercentile(pct As Double) As Double
            Return Stats.Percentile(Valid, pct)
        End Function

        Public Sub ProcessMissingValues(action As MissingValueAction, Optional value As Double = Double.NaN)
            If action = MissingValueAction.ListwiseDeletion Then
                x = Valid.ToArray()
            ElseIf action = MissingValueAction.ReplaceWithValue Then
                For i = 0 To x.Length - 1
                    If Double.IsNaN(x(i)) Then x(i) = value
                Next
            End If
        End Sub

        ''' <summary>(x - mean) / standard deviation.</summary>
        Public Function Normalize() As NumericalVariable
            Dim m = Mean, s = StandardDeviation
            Return New NumericalVariable(Name, x.Select(Function(v) (v - m) / s))
        End Function

        Public ReadOnly Property Transforms As VariableTransforms
            Get
                Return New VariableTransforms(Me)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Double) Implements IEnumerable(Of Double).GetEnumerator
            Return CType(x, IEnumerable(Of Double)).GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return x.GetEnumerator()
        End Function
    End Class

    ''' <summary>Element-wise transforms of a variable, each giving a new variable.</summary>
    Public Class VariableTransforms
        Private ReadOnly v As NumericalVariable
        Friend Sub New(v As NumericalVariable)
            Me.v = v
        End Sub
        Private Function Map(f As Func(Of Double, Double)) As NumericalVariable
            Return New NumericalVariable(v.Name, v.Select(f))
        End Function
        Public Function Exp() As NumericalVariable
            Return Map(AddressOf Math.Exp)
        End Function
        Public Function Sqrt() As NumericalVariable
            Return Map(AddressOf Math.Sqrt)
        End Function
        Public Function Abs() As NumericalVariable
            Return Map(Function(a) Math.Abs(a))
        End Function
        ''' <summary>Value lag periods earlier; the first lag values are missing (NaN).</summary>
        Public Function GetLag(lag As Integer) As NumericalVariable
            Dim a = v.ToArray(), r(a.Length - 1) As Double
            For i = 0 To a.Length - 1
                r(i) = If(i - lag >= 0 AndAlso i - lag < a.Length, a(i - lag), Double.NaN)
            Next
            Return New NumericalVariable(v.Name, r)
        End Function
    End Class

    ''' <summary>Variables by position or by name.</summary>
    Public Class VariableCollection
        Inherits KeyedCollection(Of String, NumericalVariable)
        Protected Overrides Function GetKeyForItem(item As NumericalVariable) As String
            Return If(String.IsNullOrEmpty(item.Name), Nothing, item.Name)
        End Function
    End Class

End Namespace
