' Stand-in for the Extreme numerics library (Extreme.Mathematics.Special, FunctionMath, ArrayMath), backed by MathNet.Numerics.
Imports MathNet.Numerics

Namespace Extreme.Mathematics
    ''' <summary>Special functions. A class (not a module) so that a class-level Imports works; no System.Math names.</summary>
    Public NotInheritable Class Special
        Private Sub New()
        End Sub
        Public Shared Function LogGamma(x As Double) As Double
            Return SpecialFunctions.GammaLn(x)
        End Function
        Public Shared Function Gamma(x As Double) As Double
            Return SpecialFunctions.Gamma(x)
        End Function
        Public Shared Function Beta(a As Double, b As Double) As Double
            Return SpecialFunctions.Beta(a, b)
        End Function
        Public Shared Function Factorial(n As Integer) As Double
            Return SpecialFunctions.Factorial(n)
        End Function
        Public Shared Function Erf(x As Double) As Double
            Return SpecialFunctions.Erf(x)
        End Function
        Public Shared Function Erfc(x As Double) As Double
            Return SpecialFunctions.Erfc(x)
        End Function
        Public Shared Function InverseErf(x As Double) As Double
            Return SpecialFunctions.ErfInv(x)
        End Function
        Public Shared Function InverseErfc(x As Double) As Double
            Return SpecialFunctions.ErfcInv(x)
        End Function
        ''' <summary>Incomplete beta function B(a,b,x) = ∫0..x t^(a-1)(1-t)^(b-1) dt (not regularized).</summary>
        Public Shared Function IncompleteBeta(a As Double, b As Double, x As Double) As Double
            Return SpecialFunctions.BetaIncomplete(a, b, x)
        End Function
        ''' <summary>Upper incomplete gamma function Γ(a,x) = ∫x..∞ t^(a-1) e^-t dt (not regularized).</summary>
        Public Shared Function IncompleteGamma(a As Double, x As Double) As Double
            Return SpecialFunctions.GammaUpperIncomplete(a, x)
        End Function
    End Class

    Public NotInheritable Class FunctionMath
        Private Sub New()
        End Sub
        ''' <summary>Numerical gradient of f; the result takes (x, result) and fills result when given (else a new vector).</summary>
        Public Shared Function GetNumericalGradient(f As Func(Of Vector, Double)) As Func(Of Vector, Vector, Vector)
            Dim jac As New Differentiation.NumericalJacobian()
            Return Function(x As Vector, result As Vector)
                       Dim g = jac.Evaluate(Function(p As Double()) f(Vector.Create(p)), x.ToArray())
                       If result Is Nothing Then Return Vector.Create(g)
                       For i = 0 To g.Length - 1 : result(i) = g(i) : Next
                       Return result
                   End Function
        End Function
    End Class

    Public NotInheritable Class ArrayMath
        Private Sub New()
        End Sub
        Public Shared Function Sum(values As IEnumerable(Of Double)) As Double
            Return values.Sum()
        End Function
        Public Shared Function Min(values As IEnumerable(Of Double)) As Double
            Return values.Min()
        End Function
        Public Shared Function Max(values As IEnumerable(Of Double)) As Double
            Return values.Max()
        End Function
    End Class
End Namespace
