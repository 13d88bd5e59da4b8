' Stand-in for the Extreme numerics library (Extreme.Statistics.Random: generators and quasi-random sequences).
Namespace Extreme.Statistics.Random
    Public Class MersenneTwister
        Inherits MathNet.Numerics.Random.MersenneTwister
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(seed As Integer)
            MyBase.New(seed)
        End Sub
    End Class

    ''' <summary>Block sizes 48, 223 and 389 (Lüscher luxury levels 1, 3 and 4).</summary>
    Public Enum RanLuxLuxuryLevel
        Fastest
        Balanced
        BestQuality
    End Enum

    ''' <summary>RANLUX: 24-bit subtract-with-borrow (lags 10, 24), keeping 24 of each block of p numbers.</summary>
    Public Class RanLux
        Inherits System.Random
        Private Const Two24 As Integer = 16777216
        Private ReadOnly U(23) As Integer, Skip As Integer
        Private I As Integer = 23, J As Integer = 9, Carry As Integer, N As Integer

        Public Sub New(seed As Integer, luxuryLevel As RanLuxLuxuryLevel)
            Skip = {48, 223, 389}(CInt(luxuryLevel)) - 24
            Dim s As Long = If(seed = 0, 314159265L, Math.Abs(CLng(seed)) Mod 2147483563L)
            For k = 0 To 23
                Dim q = s \ 53668
                s = 40014 * (s - q * 53668) - q * 12211
                If s < 0 Then s += 2147483563
                U(k) = CInt(s Mod Two24)
            Next
            Carry = If(U(23) = 0, 1, 0)
        End Sub
        Private Function NextInt24() As Integer
            If N = 24 Then
                For k = 1 To Skip : Step24() : Next
                N = 0
            End If
            N += 1
            Return Step24()
        End Function
        Private Function Step24() As Integer
            Dim d = U(J) - U(I) - Carry
            If d < 0 Then d += Two24 : Carry = 1 Else Carry = 0
            U(I) = d
            I = If(I = 0, 23, I - 1) : J = If(J = 0, 23, J - 1)
            Return d
        End Function
        Protected Overrides Function Sample() As Double
            Return (NextInt24() + NextInt24() / CDbl(Two24)) / Two24
        End Function
    End Class

    ''' <summary>Generalized feedback shift register R250: x(n) = x(n-250) xor x(n-103).</summary>
    Public Class GfsrGenerator
        Inherits System.Random
        Private ReadOnly B(249) As UInteger
        Private Idx As Integer

        Public Sub New(seed As Integer)
            Dim r As New System.Random(seed)
            For k = 0 To 249 : B(k) = (CUInt(r.Next(65536)) << 16) Or CUInt(r.Next(65536)) : Next
            Dim msb = &H80000000UI, mask = &HFFFFFFFFUI
            For k = 0 To 31
                B(7 * k + 3) = (B(7 * k + 3) And mask) Or msb
                mask >>= 1 : msb >>= 1
            Next
        End Sub
        Protected Overrides Function Sample() As Double
            Dim j = If(Idx >= 147, Idx - 147, Idx + 103)
            Dim v = B(Idx) Xor B(j)
            B(Idx) = v
            Idx = If(Idx = 249, 0, Idx + 1)
            Return v / 4294967296.0
        End Function
    End Class

    ''' <summary>Halton points: radical inverses of 1, 2, ... in the first d primes.</summary>
    Public Class HaltonSequence
        Private ReadOnly Primes As Integer(), Point As Double(), Length As Integer
        Private N As Integer

        Public Sub New(dimension As Integer, length As Integer)
            Primes = New Integer(dimension - 1) {} : Point = New Double(dimension - 1) {} : Me.Length = length
            Dim c = 0, p = 2
            Do While c < dimension
                If Enumerable.Range(2, Math.Max(0, CInt(Math.Sqrt(p)) - 1)).All(Function(f) p Mod f <> 0) Then Primes(c) = p : c += 1
                p += 1
            Loop
        End Sub
        Public Function MoveNext() As Boolean
            If N >= Length Then Return False
            N += 1
            For d = 0 To Primes.Length - 1
                Dim b = Primes(d), f = 1.0 / b, x = 0.0, k = N
                Do While k > 0 : x += (k Mod b) * f : k \= b : f /= b : Loop
                Point(d) = x
            Next
            Return True
        End Function
        Public ReadOnly Property Current As Double()
            Get
                Return Point
            End Get
        End Property
    End Class

    ''' <summary>Faure points in base b (least prime >= d): dimension i scrambles the digits of n by the (i)th power of Pascal's matrix mod b.
    ''' skipInitial starts at n = b^4 - 1.</summary>
    Public Class FaureSequence
        Private ReadOnly B As Integer, Point As Double(), Length As Integer, Start As Long
        Private N As Long

        Public Sub New(dimension As Integer, length As Integer, skipInitial As Boolean)
            Point = New Double(dimension - 1) {} : Me.Length = length
            B = Math.Max(2, dimension)
            Do Until Enumerable.Range(2, Math.Max(0, CInt(Math.Sqrt(B)) - 1)).All(Function(f) B Mod f <> 0) : B += 1 : Loop
            Start = If(skipInitial, CLng(B) ^ 4 - 2, 0) : N = Start
        End Sub
        Public Function MoveNext() As Boolean
            If N - Start >= Length Then Return False
            N += 1
            Dim a As New List(Of Integer), k = N
            Do While k > 0 : a.Add(CInt(k Mod B)) : k \= B : Loop
            Dim m = a.Count
            Dim c(m, m) As Integer
            For r = 0 To m
                c(r, 0) = 1
                For s = 1 To r : c(r, s) = (c(r - 1, s - 1) + If(s <= r - 1, c(r - 1, s), 0)) Mod B : Next
            Next
            For d = 0 To Point.Length - 1
                If d > 0 Then
                    Dim y(m - 1) As Integer
                    For jj = 0 To m - 1
                        Dim s = 0
                        For kk = jj To m - 1 : s = (s + c(kk, jj) * a(kk)) Mod B : Next
                        y(jj) = s
                    Next
                    a = y.ToList()
                End If
                Dim x = 0.0, f = 1.0 / B
                For jj = 0 To m - 1 : x += a(jj) * f : f /= B : Next
                Point(d) = x
            Next
            Return True
        End Function
        Public ReadOnly Property Current As Double()
            Get
                Return Point
            End Get
        End Property
    End Class
End Namespace
