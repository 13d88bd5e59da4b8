' Stand-in for the Extreme numerics library (enumerations of Extreme.Mathematics.Optimization).
Namespace Extreme.Mathematics.Optimization
    Public Enum ExtremumType
        Minimum = 0
        Maximum = 1
    End Enum
    Public Enum QuasiNewtonMethod
        Bfgs = 0
    End Enum
    Public Enum IterativeAlgorithmStatus
        Converged = -1
    End Enum
    Public Enum OptimizationModelStatus
        Unknown = 0
        Infeasible = 1
        Unbounded = 2
        IterationLimitExceeded = 3
        Solved = 4
    End Enum
    Public Enum SolutionStatus
        Unknown = 0
        OptimalSolutionFound = 1
        Infeasible = 2
        IterationLimitExceeded = 4
    End Enum
    Public Enum ConstraintType
        LessThanOrEqual = 0
        GreaterThanOrEqual = 1
        Equal = 2
    End Enum
End Namespace
