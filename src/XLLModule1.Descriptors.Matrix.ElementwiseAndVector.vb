Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "sMx"
    ''' <summary>
    ''' Each function descriptor is followed by the parameter descriptors that belong to it. Their
    ''' names are the function name plus the parameter name, so keep that pattern when adding a
    ''' function.
    ''' </summary>
    Friend WithEvents FunDesc_sMxElemPower As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This field, like every descriptor field here, holds Nothing until an instance is assigned.
    ''' Because it is declared WithEvents, each new assignment detaches any Handles-bound handlers
    ''' from the previous object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents PramDesc_sMxElemPowerMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxElemPowerPower As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' sMxElemExp, sMxElemLog and sMxElemLog10 each take a single input and own exactly one
    ''' parameter field, suffixed Matrix.
    ''' </summary>
    Friend WithEvents FunDesc_sMxElemExp As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElemExpMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxElemLog As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElemLogMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxElemLog10 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElemLog10Matrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The two-input functions in this region name their operands Matrix_A and Matrix_B. The
    ''' underscore is part of the suffix, so a new descriptor for such a function must copy it to
    ''' keep the naming pattern.
    ''' </summary>
    Friend WithEvents FunDesc_sMxElemMult As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElemMultMatrix_A As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxElemMultMatrix_B As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxElemDiv As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElemDivMatrix_A As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxElemDivMatrix_B As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxZeros As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The suffixes nrow and ncol are lowercase, unlike most suffixes here. Visual Basic
    ''' identifiers ignore case, so a new field that differs from these only in letter case would
    ''' clash with them.
    ''' </summary>
    Friend WithEvents PramDesc_sMxZerosnrow As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxZerosncol As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxOnes As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxOnesnrow As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxOnesncol As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxIdentity As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' sMxIdentity gets one parameter field, n, while sMxZeros and sMxOnes above each get a row
    ''' field and a column field.
    ''' </summary>
    Friend WithEvents PramDesc_sMxIdentityn As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxInv As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxInvMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxSolve As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxSolveMatrix_A As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The second operand here is suffixed Matrix_2, not Matrix_B. Code that pairs fields by the
    ''' _A/_B suffix used by sMxElemMult, sMxElemDiv and sMxIsEqual will not find this one.
    ''' </summary>
    Friend WithEvents PramDesc_sMxSolveMatrix_2 As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxJoinOuter As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxJoinOuterMatrix1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxJoinOuterMatrix2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Within the sMx region, sMxJoinOuter is the only function with three parameter fields. Its
    ''' third suffix, ValueForMissingValues, must be spelled in full when the field is referenced.
    ''' </summary>
    Friend WithEvents PramDesc_sMxJoinOuterValueForMissingValues As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxIsSymmetric As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxIsSymmetricMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxIsEqual As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxIsEqualMatrix_A As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxIsEqualMatrix_B As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "sVec"
    ''' <summary>
    ''' sVecSequence and sVecSeparate each own four parameter fields. Their suffixes mix styles,
    ''' such as from_number and AsCol, so each must be copied character for character.
    ''' </summary>
    Friend WithEvents FunDesc_sVecSequence As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sVecSequencefrom_number As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSequenceto_number As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSequencestep_number As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSequenceAsCol As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sVecSeparate As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sVecSeparateVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSeparateNumberOfPiles As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSeparateStartupPileNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSeparateColMajorOrder As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sVecOrder As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sVecOrderVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sVecOrder and sVecSort use the same two parameter suffixes, Vector and Ascending. Only the
    ''' function part of each field name keeps the two sets apart.
    ''' </summary>
    Friend WithEvents PramDesc_sVecOrderAscending As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sVecSort As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sVecSortVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecSortAscending As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Statistics"
    ''' <summary>
    ''' #Region blocks only fold code in the editor. Placing this sMx-prefixed descriptor under
    ''' Statistics has no effect on how it is built or exposed.
    ''' </summary>
    Friend WithEvents FunDesc_sMxPercentile As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These three fields follow the sMxPercentile prefix even though they sit under Statistics.
    ''' ByCol is the third parameter, making this the other three-parameter function outside sVec.
    ''' </summary>
    Friend WithEvents PramDesc_sMxPercentileMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxPercentilePercentile As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxPercentileByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Global Persistent Variables"
    ''' <summary>
    ''' The value descriptors for Dbl and String are declared as separate fields. Each needs its own
    ''' instance before any Handles clause on it can fire.
    ''' </summary>
    Friend WithEvents FunDesc_sSetGlobalPersistentVariable As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sSetGlobalPersistentVariableVariableName As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' A Handles clause that names this Dbl field reacts only to the object held in this field.
    ''' Events raised by the String field's object need their own Handles clause naming that field.
    ''' </summary>
    Friend WithEvents PramDesc_sSetGlobalPersistentVariableVariableValueDbl As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSetGlobalPersistentVariableVariableValueString As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Other"
    ''' <summary>
    ''' sMxCount is kept under Other, away from the sMx region, and has a single Matrix parameter
    ''' field.
    ''' </summary>
    Friend WithEvents FunDesc_sMxCount As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxCountMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' sGetStringBetweenCharacters has neither the sMx nor the sVec prefix, yet it still follows
    ''' the FunDesc_ and PramDesc_ plus function name scheme. Its only parameter field is suffixed
    ''' TargetString.
    ''' </summary>
    Friend WithEvents FunDesc_sGetStringBetweenCharacters As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGetStringBetweenCharactersTargetString As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
End Class
