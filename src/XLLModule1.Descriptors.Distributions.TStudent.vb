' Declares the descriptor objects through which the add-in module presents its Student's t
' worksheet functions and their arguments to Excel. Each function descriptor is followed by the
' parameter descriptors of that same function, and each parameter's name is the function's suffix
' with the argument name appended. There are three forms: a plain form that takes degrees of
' freedom, a generalized form that adds mean and standard deviation, and a standardized form. Only
' fields are declared here, and each is Friend WithEvents, so any Handles clause on a field
' attaches when a descriptor is assigned to it and detaches when the field is reassigned.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule


#Region "Heavy Tails"

    'Student's T Distribution

    '************************
    '* "Normal" Distribution
    '************************

#Region "Student's T-Distribution  Normal - Fit"
    ''' <summary>
    ''' This fit descriptor lives in the heavy-tails region under a Normal suffix, separate from
    ''' FunDesc_sFIT_TStudent, so each of the two needs its own assignment and its own parameter
    ''' descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Normal As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' This is the only argument of the Normal-suffixed fit: a data range, with no degrees of
    ''' freedom or other shape values.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Normaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#End Region


#Region "TStudent"

#Region "Student's T-Distribution  Normal - PDF"
    ''' <summary>
    ''' The plain-form density takes only x and degrees of freedom, with no location or scale
    ''' argument, which sets it apart from the generalized group below.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_TStudent As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sPDF_TStudentx As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents PramDesc_sPDF_TStudentdegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Normal - CDF"
    ''' <summary>
    ''' The plain-form cumulative function has the same two arguments as the density, x and degrees
    ''' of freedom.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_TStudent As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_TStudentx As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_TStudentdegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Normal - Inv"
    ''' <summary>
    ''' The inverse swaps x for a probability argument and keeps degrees of freedom.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_TStudent As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sINV_TStudentprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_TStudentdegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Normal -Random"
    ''' <summary>
    ''' The random-value function takes a uniform random value as an argument next to degrees of
    ''' freedom, so the draw comes from that supplied value.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_TStudent As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_TStudentdegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sRAND_TStudentUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Normal - LogLikelihood"
    ''' <summary>
    ''' The log-likelihood pairs a data range with degrees of freedom, so one degrees-of-freedom
    ''' value applies to the whole range.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_TStudent As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_TStudentdata As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_TStudentdegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Normal - Fit"
    ''' <summary>
    ''' The plain-form fit takes only a data range, with no degrees-of-freedom argument.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_TStudent As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sFIT_TStudentdata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

    '****************************
    '* "Generalized" Distribution
    '****************************

#Region "Student's T-Distribution  Generalized - PDF"
    ''' <summary>
    ''' Every generalized function except fit adds mean and standard_dev descriptors between its
    ''' first argument and degrees of freedom; the density, for example, has four: x, mean,
    ''' standard_dev, degrees_of_freedom.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_TStudentGeneralized As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sPDF_TStudentGeneralizedx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TStudentGeneralizedmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TStudentGeneralizedstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TStudentGeneralizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Generalized - CDF"
    Friend WithEvents FunDesc_sCDF_TStudentGeneralized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_TStudentGeneralizedx As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_TStudentGeneralizedmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TStudentGeneralizedstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TStudentGeneralizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Generalized - Inv"
    Friend WithEvents FunDesc_sINV_TStudentGeneralized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sINV_TStudentGeneralizedprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_TStudentGeneralizedmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TStudentGeneralizedstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TStudentGeneralizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Generalized -Random"
    ''' <summary>
    ''' The generalized random function has no x or probability argument, so its four descriptors
    ''' are mean, standard_dev, degrees of freedom and the uniform random value.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_TStudentGeneralized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_TStudentGeneralizedmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TStudentGeneralizedstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TStudentGeneralizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TStudentGeneralizedUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Generalized - LogLikelihood"
    ''' <summary>
    ''' The generalized log-likelihood has a data range followed by mean, standard_dev and degrees
    ''' of freedom, four descriptors in all.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_TStudentGeneralized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_TStudentGeneralizeddata As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_TStudentGeneralizedmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TStudentGeneralizedstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TStudentGeneralizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Generalized - Fit"
    ''' <summary>
    ''' Like the plain-form fit, the generalized fit takes a single data-range descriptor and no
    ''' location, scale or shape argument.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_TStudentGeneralized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sFIT_TStudentGeneralizeddata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

    '******************************
    '* "Standardized" Distribution
    '******************************

#Region "Student's T-Distribution  Standardized - PDF"
    ''' <summary>
    ''' The standardized density has the same argument set as the plain form, x and degrees of
    ''' freedom, with no mean or standard deviation.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_TStudentStandardized As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sPDF_TStudentStandardizedx As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sPDF_TStudentStandardizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Standardized - CDF"
    Friend WithEvents FunDesc_sCDF_TStudentStandardized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_TStudentStandardizedx As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_TStudentStandardizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Standardized - Inv"
    ''' <summary>
    ''' The standardized inverse takes a probability and degrees of freedom, matching the plain-form
    ''' inverse.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_TStudentStandardized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sINV_TStudentStandardizedprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_TStudentStandardizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Standardized -Random"
    ''' <summary>
    ''' The standardized random function takes degrees of freedom and a uniform random value, the
    ''' same pair as the plain form.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_TStudentStandardized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_TStudentStandardizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TStudentStandardizedUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#Region "Student's T-Distribution  Standardized - LogLikelihood"
    ''' <summary>
    ''' Unlike the plain and generalized log-likelihoods, the standardized one declares only a data
    ''' descriptor and no degrees of freedom, and this group has no fit descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_TStudentStandardized As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_TStudentStandardizeddata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

#End Region

End Class
