Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    ''' <summary>
    ''' WithEvents lets a Handles clause bind to this descriptor. Assigning a new instance moves
    ''' those handlers to it. Removing the keyword breaks any Handles clause that names the field.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_Fdenominator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Each RAND group here declares a UniformRandom parameter and has no x, probability or data
    ''' parameter, unlike the other groups of its family.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_FUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Function descriptors are named FunDesc_ plus the function name. Their parameter descriptors
    ''' are named PramDesc_ plus that function name and the parameter, so renaming a function means
    ''' renaming its whole group.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_F As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' A LOGLIK group declares data first and then the family's own parameters; for F these are the
    ''' numerator and denominator degrees of freedom.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Fdata As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Each field name is the group name joined to the parameter suffix with no separator, so
    ''' sLOGLIK_F plus numerator_degrees_of_freedom gives this name.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Fnumerator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The same denominator suffix is used by PramDesc_sRAND_Fdenominator_degrees_of_freedom above,
    ''' so a rename of this F parameter has to be made in both groups.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Fdenominator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Each FIT group here declares a single data parameter and none of the family's parameters,
    ''' unlike LOGLIK, which takes data together with them.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_F As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sFIT_Fdata As AddinExpress.MSO.ADXExcelParameterDescriptor


    '************************** Statistical and Probability Distributions **************************

    'Gamma Parameter
    Friend WithEvents FunDesc_sPDF_Gamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Every Gamma group (PDF, CDF, INV, RAND, LOGLIK) declares shape, scale and location. A rename
    ''' of one Gamma parameter has to be repeated in all five groups.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Gammax As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Every Gamma group declares shape, scale and location in that order. Any x, probability or
    ''' data parameter comes before them.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Gammashape As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sPDF_Gammascale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sPDF_Gammalocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_Gamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The Gamma CDF group uses the same four suffixes as the Gamma PDF group (x, shape, scale,
    ''' location), so the two groups change together.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Gammax As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_Gammashape As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_Gammascale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_Gammalocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sINV_Gamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The Gamma INV group takes probability where PDF and CDF take x. Its other three suffixes
    ''' match those groups.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Gammaprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_Gammashape As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_Gammascale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_Gammalocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sRAND_Gamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_Gammashape As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sRAND_Gammascale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sRAND_Gammalocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' In the Gamma RAND group UniformRandom is declared after location, whereas in the other
    ''' groups the point, probability or data parameter is declared before the Gamma parameters.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_GammaUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sLOGLIK_Gamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Gammadata As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Gammashape As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Gammascale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Gammalocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sFIT_Gamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The Gamma FIT group, like the F FIT group, declares only data.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Gammadata As AddinExpress.MSO.ADXExcelParameterDescriptor

    'Laplace
    Friend WithEvents FunDesc_sPDF_Laplace As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Every Laplace group declares location and scale, with no shape. Keep the five Laplace groups
    ''' matched when a parameter changes.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Laplacex As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Laplace declares location before scale, while Gamma declares shape, scale, then location. A
    ''' change copied between families has to follow each family's own order.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Laplacelocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sPDF_Laplacescale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_Laplace As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_Laplacex As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_Laplacelocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sCDF_Laplacescale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sINV_Laplace As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The Laplace INV group takes probability in place of x, with location and scale unchanged.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Laplaceprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_Laplacelocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sINV_Laplacescale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sRAND_Laplace As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sRAND_Laplacelocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sRAND_Laplacescale As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The Laplace RAND group likewise declares UniformRandom after its location and scale
    ''' parameters.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_LaplaceUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sLOGLIK_Laplace As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Laplacedata As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Laplacelocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sLOGLIK_Laplacescale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sFIT_Laplace As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The Laplace FIT group declares only data, matching the F and Gamma FIT groups.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Laplacedata As AddinExpress.MSO.ADXExcelParameterDescriptor

    'Logistic
    Friend WithEvents FunDesc_sPDF_Logistic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' The Logistic PDF group uses the same x, location and scale suffixes as the Laplace PDF
    ''' group, in the same order, so the two line up field for field.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Logisticx As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sPDF_Logisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sPDF_Logisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_Logistic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sCDF_Logisticx As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Logistic CDF fields carry the sCDF_Logistic prefix of their function descriptor. A rename of
    ''' location in the Logistic family has to be repeated in the PDF group above.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Logisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor

End Class
