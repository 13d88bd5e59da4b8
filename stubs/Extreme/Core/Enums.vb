' Stand-in for the Extreme numerics library (enumerations of Extreme.Mathematics and Extreme.Mathematics.Algorithms).
Namespace Extreme.Mathematics
    Public Enum ConvergenceCriterion
        WithinRelativeTolerance
    End Enum
End Namespace

Namespace Extreme.Mathematics.Algorithms
    Public Enum AlgorithmStatus
        Busy = 0
        Converged = -1
        ConvergedToSolution = -1
        Success = -1
        IterationLimitExceeded = 1
        EvaluationLimitExceeded = 2
        RoundOffError = 3
        Divergent = 4
        NoConvergence = 5
        Failed = 6
    End Enum
End Namespace
