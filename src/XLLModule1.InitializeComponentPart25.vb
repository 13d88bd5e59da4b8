Imports AddinExpress.MSO
Imports Excel = Microsoft.Office.Interop.Excel
Imports SAFE.Math.GenericDistributionLibraries.Vectorial

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Private Sub InitializeComponentPart25()

        '
        'PramDesc_sCDF_Fdenominator_degrees_of_freedom
        '
        Me.PramDesc_sCDF_Fdenominator_degrees_of_freedom.ParameterName = "denominator_degrees_of_freedom"
        '
        'PramDesc_sINV_Fprobability
        '
        Me.PramDesc_sINV_Fprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Fnumerator_degrees_of_freedom
        '
        Me.PramDesc_sINV_Fnumerator_degrees_of_freedom.ParameterName = "numerator_degrees_of_freedom"
        '
        'PramDesc_sINV_Fdenominator_degrees_of_freedom
        '
        Me.PramDesc_sINV_Fdenominator_degrees_of_freedom.ParameterName = "denominator_degrees_of_freedom"
        '
        'PramDesc_sRAND_Fnumerator_degrees_of_freedom
        '
        Me.PramDesc_sRAND_Fnumerator_degrees_of_freedom.ParameterName = "numerator_degrees_of_freedom"
        '
        'PramDesc_sRAND_Fdenominator_degrees_of_freedom
        '
        Me.PramDesc_sRAND_Fdenominator_degrees_of_freedom.ParameterName = "denominator_degrees_of_freedom"
        '
        'PramDesc_sRAND_FUniformRandom
        '
        Me.PramDesc_sRAND_FUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Fdata
        '
        Me.PramDesc_sLOGLIK_Fdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Fnumerator_degrees_of_freedom
        '
        Me.PramDesc_sLOGLIK_Fnumerator_degrees_of_freedom.ParameterName = "numerator_degrees_of_freedom"
        '
        'PramDesc_sLOGLIK_Fdenominator_degrees_of_freedom
        '
        Me.PramDesc_sLOGLIK_Fdenominator_degrees_of_freedom.ParameterName = "denominator_degrees_of_freedom"
        '
        'PramDesc_sFIT_Fdata
        '
        Me.PramDesc_sFIT_Fdata.ParameterName = "data"
        '
        'PramDesc_sPDF_Gammax
        '
        Me.PramDesc_sPDF_Gammax.ParameterName = "x"
        '
        'PramDesc_sPDF_Gammashape
        '
        Me.PramDesc_sPDF_Gammashape.ParameterName = "shape"
        '
        'PramDesc_sPDF_Gammascale
        '
        Me.PramDesc_sPDF_Gammascale.ParameterName = "scale"
        '
        'PramDesc_sPDF_Gammalocation
        '
        Me.PramDesc_sPDF_Gammalocation.ParameterName = "location"
        '
        'PramDesc_sCDF_Gammax
        '
        Me.PramDesc_sCDF_Gammax.ParameterName = "x"
        '
        'PramDesc_sCDF_Gammashape
        '
        Me.PramDesc_sCDF_Gammashape.ParameterName = "shape"
        '
        'PramDesc_sCDF_Gammascale
        '
        Me.PramDesc_sCDF_Gammascale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Gammalocation
        '
        Me.PramDesc_sCDF_Gammalocation.ParameterName = "location"
        '
        'PramDesc_sINV_Gammaprobability
        '
        Me.PramDesc_sINV_Gammaprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Gammashape
        '
        Me.PramDesc_sINV_Gammashape.ParameterName = "shape"
        '
        'PramDesc_sINV_Gammascale
        '
        Me.PramDesc_sINV_Gammascale.ParameterName = "scale"
        '
        'PramDesc_sINV_Gammalocation
        '
        Me.PramDesc_sINV_Gammalocation.ParameterName = "location"
        '
        'PramDesc_sRAND_Gammashape
        '
        Me.PramDesc_sRAND_Gammashape.ParameterName = "shape"
        '
        'PramDesc_sRAND_Gammascale
        '
        Me.PramDesc_sRAND_Gammascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Gammalocation
        '
        Me.PramDesc_sRAND_Gammalocation.ParameterName = "location"
        '
        'PramDesc_sRAND_GammaUniformRandom
        '
        Me.PramDesc_sRAND_GammaUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Gammadata
        '
        Me.PramDesc_sLOGLIK_Gammadata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Gammashape
        '
        Me.PramDesc_sLOGLIK_Gammashape.ParameterName = "shape"
        '
        'PramDesc_sLOGLIK_Gammascale
        '
        Me.PramDesc_sLOGLIK_Gammascale.ParameterName = "scale"
        '
        'PramDesc_sLOGLIK_Gammalocation
        '
        Me.PramDesc_sLOGLIK_Gammalocation.ParameterName = "location"
        '
        'PramDesc_sFIT_Gammadata
        '
        Me.PramDesc_sFIT_Gammadata.ParameterName = "data"
        '
        'PramDesc_sPDF_Laplacex
        '
        Me.PramDesc_sPDF_Laplacex.ParameterName = "x"
        '
        'PramDesc_sPDF_Laplacelocation
        '
        Me.PramDesc_sPDF_Laplacelocation.ParameterName = "location"
        '
        'PramDesc_sPDF_Laplacescale
        '
        Me.PramDesc_sPDF_Laplacescale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Laplacex
        '
        Me.PramDesc_sCDF_Laplacex.ParameterName = "x"
        '
        'PramDesc_sCDF_Laplacelocation
        '
        Me.PramDesc_sCDF_Laplacelocation.ParameterName = "location"
        '
        'PramDesc_sCDF_Laplacescale
        '
        Me.PramDesc_sCDF_Laplacescale.ParameterName = "scale"
        '
        'PramDesc_sINV_Laplaceprobability
        '
        Me.PramDesc_sINV_Laplaceprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Laplacelocation
        '
        Me.PramDesc_sINV_Laplacelocation.ParameterName = "location"
        '
        'PramDesc_sINV_Laplacescale
        '
        Me.PramDesc_sINV_Laplacescale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Laplacelocation
        '
        Me.PramDesc_sRAND_Laplacelocation.ParameterName = "location"
        '
        'PramDesc_sRAND_Laplacescale
        '
        Me.PramDesc_sRAND_Laplacescale.ParameterName = "scale"
        '
        'PramDesc_sRAND_LaplaceUniformRandom
        '
        Me.PramDesc_sRAND_LaplaceUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Laplacedata
        '
        Me.PramDesc_sLOGLIK_Laplacedata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Laplacelocation
        '
        Me.PramDesc_sLOGLIK_Laplacelocation.ParameterName = "location"
        '
        'PramDesc_sLOGLIK_Laplacescale
        '
        Me.PramDesc_sLOGLIK_Laplacescale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Laplacedata
        '
        Me.PramDesc_sFIT_Laplacedata.ParameterName = "data"
        '
        'PramDesc_sPDF_Logisticx
        '
        Me.PramDesc_sPDF_Logisticx.ParameterName = "x"
        '
        'PramDesc_sPDF_Logisticlocation
        '
        Me.PramDesc_sPDF_Logisticlocation.ParameterName = "location"
        '
        'PramDesc_sPDF_Logisticscale
        '
        Me.PramDesc_sPDF_Logisticscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Logisticx
        '
        Me.PramDesc_sCDF_Logisticx.ParameterName = "x"
        '
        'PramDesc_sCDF_Logisticlocation
        '
        Me.PramDesc_sCDF_Logisticlocation.ParameterName = "location"
        '
        'PramDesc_sCDF_Logisticscale
        '
        Me.PramDesc_sCDF_Logisticscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Logisticprobability
        '
        Me.PramDesc_sINV_Logisticprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Logisticlocation
        '
        Me.PramDesc_sINV_Logisticlocation.ParameterName = "location"
        '
        'PramDesc_sINV_Logisticscale
        '
        Me.PramDesc_sINV_Logisticscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Logisticlocation
        '
        Me.PramDesc_sRAND_Logisticlocation.ParameterName = "location"
        '
        'PramDesc_sRAND_Logisticscale
        '
        Me.PramDesc_sRAND_Logisticscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_LogisticUniformRandom
        '
        Me.PramDesc_sRAND_LogisticUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Logisticdata
        '
        Me.PramDesc_sLOGLIK_Logisticdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Logisticlocation
        '
        Me.PramDesc_sLOGLIK_Logisticlocation.ParameterName = "location"
        '
        'PramDesc_sLOGLIK_Logisticscale
        '
        Me.PramDesc_sLOGLIK_Logisticscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Logisticdata
        '
        Me.PramDesc_sFIT_Logisticdata.ParameterName = "data"
        '
        'PramDesc_sPDF_Rayleighx
        '
        Me.PramDesc_sPDF_Rayleighx.ParameterName = "x"
        '
        'PramDesc_sPDF_Rayleighscale
        '
        Me.PramDesc_sPDF_Rayleighscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Rayleighx
        '
        Me.PramDesc_sCDF_Rayleighx.ParameterName = "x"
        '
        'PramDesc_sCDF_Rayleighscale
        '
        Me.PramDesc_sCDF_Rayleighscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Rayleighprobability
        '
        Me.PramDesc_sINV_Rayleighprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Rayleighscale
        '
        Me.PramDesc_sINV_Rayleighscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Rayleighscale
        '
        Me.PramDesc_sRAND_Rayleighscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_RayleighUniformRandom
        '
        Me.PramDesc_sRAND_RayleighUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Rayleighdata
        '
        Me.PramDesc_sLOGLIK_Rayleighdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Rayleighscale
        '
        Me.PramDesc_sLOGLIK_Rayleighscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Rayleighdata
        '
        Me.PramDesc_sFIT_Rayleighdata.ParameterName = "data"
        '
        'PramDesc_sPDF_TransformedBetax
        '
        Me.PramDesc_sPDF_TransformedBetax.ParameterName = "x"
        '
        'PramDesc_sPDF_TransformedBetashape_a
        '
        Me.PramDesc_sPDF_TransformedBetashape_a.ParameterName = "shape_a"
        '
        'PramDesc_sPDF_TransformedBetashape_b
        '
        Me.PramDesc_sPDF_TransformedBetashape_b.ParameterName = "shape_b"
        '
        'PramDesc_sPDF_TransformedBetashape_c
        '
        Me.PramDesc_sPDF_TransformedBetashape_c.ParameterName = "shape_c"
        '
        'PramDesc_sPDF_TransformedBetascale
        '
        Me.PramDesc_sPDF_TransformedBetascale.ParameterName = "scale"
        '
        'PramDesc_sCDF_TransformedBetax
        '
        Me.PramDesc_sCDF_TransformedBetax.ParameterName = "x"
        '
        'PramDesc_sCDF_TransformedBetashape_a
        '
        Me.PramDesc_sCDF_TransformedBetashape_a.ParameterName = "shape_a"
        '
        'PramDesc_sCDF_TransformedBetashape_b
        '
        Me.PramDesc_sCDF_TransformedBetashape_b.ParameterName = "shape_b"
        '
        'PramDesc_sCDF_TransformedBetashape_c
        '
        Me.PramDesc_sCDF_TransformedBetashape_c.ParameterName = "shape_c"
        '
        'PramDesc_sCDF_TransformedBetascale
        '
        Me.PramDesc_sCDF_TransformedBetascale.ParameterName = "scale"
        '
        'PramDesc_sINV_TransformedBetaprobability
        '
        Me.PramDesc_sINV_TransformedBetaprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_TransformedBetashape_a
        '
        Me.PramDesc_sINV_TransformedBetashape_a.ParameterName = "shape_a"
        '
        'PramDesc_sINV_TransformedBetashape_b
        '
        Me.PramDesc_sINV_TransformedBetashape_b.ParameterName = "shape_b"
        '
        'PramDesc_sINV_TransformedBetashape_c
        '
        Me.PramDesc_sINV_TransformedBetashape_c.ParameterName = "shape_c"
        '
        'PramDesc_sINV_TransformedBetascale
        '
        Me.PramDesc_sINV_TransformedBetascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_TransformedBetashape_a
        '
        Me.PramDesc_sRAND_TransformedBetashape_a.ParameterName = "shape_a"
        '
        'PramDesc_sRAND_TransformedBetashape_b
        '
        Me.PramDesc_sRAND_TransformedBetashape_b.ParameterName = "shape_b"
        '
        'PramDesc_sRAND_TransformedBetashape_c
        '
        Me.PramDesc_sRAND_TransformedBetashape_c.ParameterName = "shape_c"
        '
        'PramDesc_sRAND_TransformedBetascale
        '
        Me.PramDesc_sRAND_TransformedBetascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_TransformedBetaUniformRandom
        '
        Me.PramDesc_sRAND_TransformedBetaUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_TransformedBetadata
        '
        Me.PramDesc_sLOGLIK_TransformedBetadata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_TransformedBetashape_a
        '
        Me.PramDesc_sLOGLIK_TransformedBetashape_a.ParameterName = "shape_a"
        '
        'PramDesc_sLOGLIK_TransformedBetashape_b
        '
        Me.PramDesc_sLOGLIK_TransformedBetashape_b.ParameterName = "shape_b"
        '
        'PramDesc_sLOGLIK_TransformedBetashape_c
        '
        Me.PramDesc_sLOGLIK_TransformedBetashape_c.ParameterName = "shape_c"
        '
        'PramDesc_sLOGLIK_TransformedBetascale
        '
        Me.PramDesc_sLOGLIK_TransformedBetascale.ParameterName = "scale"
        '
        'PramDesc_sFIT_TransformedBetadata
        '
        Me.PramDesc_sFIT_TransformedBetadata.ParameterName = "data"
        '
        'PramDesc_sPDF_Burrx
        '
        Me.PramDesc_sPDF_Burrx.ParameterName = "x"
        '
        'PramDesc_sPDF_Burrshape_a
        '
        Me.PramDesc_sPDF_Burrshape_a.ParameterName = "shape_a"
        '
        'PramDesc_sPDF_Burrshape_b
        '
        Me.PramDesc_sPDF_Burrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sPDF_Burrscale
        '
        Me.PramDesc_sPDF_Burrscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Burrx
        '
        Me.PramDesc_sCDF_Burrx.ParameterName = "x"
        '
        'PramDesc_sCDF_Burrshape_a
        '
        Me.PramDesc_sCDF_Burrshape_a.ParameterName = "shape_a"
        '
        'PramDesc_sCDF_Burrshape_b
        '
        Me.PramDesc_sCDF_Burrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sCDF_Burrscale
        '
        Me.PramDesc_sCDF_Burrscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Burrprobability
        '
        Me.PramDesc_sINV_Burrprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Burrshape_a
        '
        Me.PramDesc_sINV_Burrshape_a.ParameterName = "shape_a"
        '
        'PramDesc_sINV_Burrshape_b
        '
        Me.PramDesc_sINV_Burrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sINV_Burrscale
        '
        Me.PramDesc_sINV_Burrscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Burrshape_a
        '
        Me.PramDesc_sRAND_Burrshape_a.ParameterName = "shape_a"
        '
        'PramDesc_sRAND_Burrshape_b
        '
        Me.PramDesc_sRAND_Burrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sRAND_Burrscale
        '
        Me.PramDesc_sRAND_Burrscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_BurrUniformRandom
        '
        Me.PramDesc_sRAND_BurrUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Burrdata
        '
        Me.PramDesc_sLOGLIK_Burrdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Burrshape_a
        '
        Me.PramDesc_sLOGLIK_Burrshape_a.ParameterName = "shape_a"
        '
        'PramDesc_sLOGLIK_Burrshape_b
        '
        Me.PramDesc_sLOGLIK_Burrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sLOGLIK_Burrscale
        '
        Me.PramDesc_sLOGLIK_Burrscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Burrdata
        '
        Me.PramDesc_sFIT_Burrdata.ParameterName = "data"
        '
        'PramDesc_sPDF_InverseBurrx
        '
        Me.PramDesc_sPDF_InverseBurrx.ParameterName = "x"
        '
        'PramDesc_sPDF_InverseBurrshape_b
        '
        Me.PramDesc_sPDF_InverseBurrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sPDF_InverseBurrshape_c
        '
        Me.PramDesc_sPDF_InverseBurrshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sPDF_InverseBurrscale
        '
        Me.PramDesc_sPDF_InverseBurrscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_InverseBurrx
        '
        Me.PramDesc_sCDF_InverseBurrx.ParameterName = "x"
        '
        'PramDesc_sCDF_InverseBurrshape_b
        '
        Me.PramDesc_sCDF_InverseBurrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sCDF_InverseBurrshape_c
        '
        Me.PramDesc_sCDF_InverseBurrshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sCDF_InverseBurrscale
        '
        Me.PramDesc_sCDF_InverseBurrscale.ParameterName = "scale"
        '
        'PramDesc_sINV_InverseBurrprobability
        '
        Me.PramDesc_sINV_InverseBurrprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_InverseBurrshape_b
        '
        Me.PramDesc_sINV_InverseBurrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sINV_InverseBurrshape_c
        '
        Me.PramDesc_sINV_InverseBurrshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sINV_InverseBurrscale
        '
        Me.PramDesc_sINV_InverseBurrscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseBurrshape_b
        '
        Me.PramDesc_sRAND_InverseBurrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sRAND_InverseBurrshape_c
        '
        Me.PramDesc_sRAND_InverseBurrshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sRAND_InverseBurrscale
        '
        Me.PramDesc_sRAND_InverseBurrscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseBurrUniformRandom
        '
        Me.PramDesc_sRAND_InverseBurrUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_InverseBurrdata
        '
        Me.PramDesc_sLOGLIK_InverseBurrdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_InverseBurrshape_b
        '
        Me.PramDesc_sLOGLIK_InverseBurrshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sLOGLIK_InverseBurrshape_c
        '
        Me.PramDesc_sLOGLIK_InverseBurrshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sLOGLIK_InverseBurrscale
        '
        Me.PramDesc_sLOGLIK_InverseBurrscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_InverseBurrdata
        '
        Me.PramDesc_sFIT_InverseBurrdata.ParameterName = "data"
        '
        'PramDesc_sPDF_InverseParetox
        '
        Me.PramDesc_sPDF_InverseParetox.ParameterName = "x"
        '
        'PramDesc_sPDF_InverseParetoshape_c
        '
        Me.PramDesc_sPDF_InverseParetoshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sPDF_InverseParetoscale
        '
        Me.PramDesc_sPDF_InverseParetoscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_InverseParetox
        '
        Me.PramDesc_sCDF_InverseParetox.ParameterName = "x"
        '
        'PramDesc_sCDF_InverseParetoshape_c
        '
        Me.PramDesc_sCDF_InverseParetoshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sCDF_InverseParetoscale
        '
        Me.PramDesc_sCDF_InverseParetoscale.ParameterName = "scale"
        '
        'PramDesc_sINV_InverseParetoprobability
        '
        Me.PramDesc_sINV_InverseParetoprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_InverseParetoshape_c
        '
        Me.PramDesc_sINV_InverseParetoshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sINV_InverseParetoscale
        '
        Me.PramDesc_sINV_InverseParetoscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseParetoshape_c
        '
        Me.PramDesc_sRAND_InverseParetoshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sRAND_InverseParetoscale
        '
        Me.PramDesc_sRAND_InverseParetoscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseParetoUniformRandom
        '
        Me.PramDesc_sRAND_InverseParetoUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_InverseParetodata
        '
        Me.PramDesc_sLOGLIK_InverseParetodata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_InverseParetoshape_c
        '
        Me.PramDesc_sLOGLIK_InverseParetoshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sLOGLIK_InverseParetoscale
        '
        Me.PramDesc_sLOGLIK_InverseParetoscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_InverseParetodata
        '
        Me.PramDesc_sFIT_InverseParetodata.ParameterName = "data"
        '
        'PramDesc_sPDF_LogLogisticx
        '
        Me.PramDesc_sPDF_LogLogisticx.ParameterName = "x"
        '
        'PramDesc_sPDF_LogLogisticshape
        '
        Me.PramDesc_sPDF_LogLogisticshape.ParameterName = "shape"
        '
        'PramDesc_sPDF_LogLogisticscale
        '
        Me.PramDesc_sPDF_LogLogisticscale.ParameterName = "scale"
        '
        'PramDesc_sPDF_LogLogisticlocation
        '
        Me.PramDesc_sPDF_LogLogisticlocation.ParameterName = "location"
        '
        'PramDesc_sCDF_LogLogisticx
        '
        Me.PramDesc_sCDF_LogLogisticx.ParameterName = "x"
        '
        'PramDesc_sCDF_LogLogisticshape
        '
        Me.PramDesc_sCDF_LogLogisticshape.ParameterName = "shape"
        '
        'PramDesc_sCDF_LogLogisticscale
        '
        Me.PramDesc_sCDF_LogLogisticscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_LogLogisticlocation
        '
        Me.PramDesc_sCDF_LogLogisticlocation.ParameterName = "location"
        '
        'PramDesc_sINV_LogLogisticprobability
        '
        Me.PramDesc_sINV_LogLogisticprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_LogLogisticshape
        '
        Me.PramDesc_sINV_LogLogisticshape.ParameterName = "shape"
        '
        'PramDesc_sINV_LogLogisticscale
        '
        Me.PramDesc_sINV_LogLogisticscale.ParameterName = "scale"
        '
        'PramDesc_sINV_LogLogisticlocation
        '
        Me.PramDesc_sINV_LogLogisticlocation.ParameterName = "location"
        '
        'PramDesc_sRAND_LogLogisticshape
        '
        Me.PramDesc_sRAND_LogLogisticshape.ParameterName = "shape"
        '
        'PramDesc_sRAND_LogLogisticscale
        '
        Me.PramDesc_sRAND_LogLogisticscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_LogLogisticlocation
        '
        Me.PramDesc_sRAND_LogLogisticlocation.ParameterName = "location"
        '
        'PramDesc_sRAND_LogLogisticUniformRandom
        '
        Me.PramDesc_sRAND_LogLogisticUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_LogLogisticdata
        '
        Me.PramDesc_sLOGLIK_LogLogisticdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_LogLogisticshape
        '
        Me.PramDesc_sLOGLIK_LogLogisticshape.ParameterName = "shape"
        '
        'PramDesc_sLOGLIK_LogLogisticscale
        '
        Me.PramDesc_sLOGLIK_LogLogisticscale.ParameterName = "scale"
        '
        'PramDesc_sLOGLIK_LogLogisticlocation
        '
        Me.PramDesc_sLOGLIK_LogLogisticlocation.ParameterName = "location"
        '
        'PramDesc_sFIT_LogLogisticdata
        '
        Me.PramDesc_sFIT_LogLogisticdata.ParameterName = "data"
        '
        'PramDesc_sPDF_Paralogisticx
        '
        Me.PramDesc_sPDF_Paralogisticx.ParameterName = "x"
        '
        'PramDesc_sPDF_Paralogisticshape_b
        '
        Me.PramDesc_sPDF_Paralogisticshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sPDF_Paralogisticshape_c
        '
        Me.PramDesc_sPDF_Paralogisticshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sPDF_Paralogisticscale
        '
        Me.PramDesc_sPDF_Paralogisticscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Paralogisticx
        '
        Me.PramDesc_sCDF_Paralogisticx.ParameterName = "x"
        '
        'PramDesc_sCDF_Paralogisticshape_b
        '
        Me.PramDesc_sCDF_Paralogisticshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sCDF_Paralogisticshape_c
        '
        Me.PramDesc_sCDF_Paralogisticshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sCDF_Paralogisticscale
        '
        Me.PramDesc_sCDF_Paralogisticscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Paralogisticprobability
        '
        Me.PramDesc_sINV_Paralogisticprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Paralogisticshape_b
        '
        Me.PramDesc_sINV_Paralogisticshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sINV_Paralogisticshape_c
        '
        Me.PramDesc_sINV_Paralogisticshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sINV_Paralogisticscale
        '
        Me.PramDesc_sINV_Paralogisticscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Paralogisticshape_b
        '
        Me.PramDesc_sRAND_Paralogisticshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sRAND_Paralogisticshape_c
        '
        Me.PramDesc_sRAND_Paralogisticshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sRAND_Paralogisticscale
        '
        Me.PramDesc_sRAND_Paralogisticscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_ParalogisticUniformRandom
        '
        Me.PramDesc_sRAND_ParalogisticUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Paralogisticdata
        '
        Me.PramDesc_sLOGLIK_Paralogisticdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Paralogisticshape_b
        '
        Me.PramDesc_sLOGLIK_Paralogisticshape_b.ParameterName = "shape_b"
        '
        'PramDesc_sLOGLIK_Paralogisticshape_c
        '
        Me.PramDesc_sLOGLIK_Paralogisticshape_c.ParameterName = "shape_c"
        '
        'PramDesc_sLOGLIK_Paralogisticscale
        '
        Me.PramDesc_sLOGLIK_Paralogisticscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Paralogisticdata
        '
        Me.PramDesc_sFIT_Paralogisticdata.ParameterName = "data"
        '
        'PramDesc_sPDF_Weibullx
        '
        Me.PramDesc_sPDF_Weibullx.ParameterName = "x"
        '
        'PramDesc_sPDF_Weibullshape
        '
        Me.PramDesc_sPDF_Weibullshape.ParameterName = "shape"
        '
        'PramDesc_sPDF_Weibullscale
        '
        Me.PramDesc_sPDF_Weibullscale.ParameterName = "scale"
        '
        'PramDesc_sPDF_Weibulllocation
        '
        Me.PramDesc_sPDF_Weibulllocation.ParameterName = "location"
        '
        'PramDesc_sCDF_Weibullx
        '
        Me.PramDesc_sCDF_Weibullx.ParameterName = "x"
        '
        'PramDesc_sCDF_Weibullshape
        '
        Me.PramDesc_sCDF_Weibullshape.ParameterName = "shape"
        '
        'PramDesc_sCDF_Weibullscale
        '
        Me.PramDesc_sCDF_Weibullscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Weibulllocation
        '
        Me.PramDesc_sCDF_Weibulllocation.ParameterName = "location"
        '
        'PramDesc_sINV_Weibullprobability
        '
        Me.PramDesc_sINV_Weibullprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Weibullshape
        '
        Me.PramDesc_sINV_Weibullshape.ParameterName = "shape"
        '
        'PramDesc_sINV_Weibullscale
        '
        Me.PramDesc_sINV_Weibullscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Weibulllocation
        '
        Me.PramDesc_sINV_Weibulllocation.ParameterName = "location"
        '
        'PramDesc_sRAND_Weibullshape
        '
        Me.PramDesc_sRAND_Weibullshape.ParameterName = "shape"
        '
        'PramDesc_sRAND_Weibullscale
        '
        Me.PramDesc_sRAND_Weibullscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Weibulllocation
        '
        Me.PramDesc_sRAND_Weibulllocation.ParameterName = "location"
        '
        'PramDesc_sRAND_WeibullUniformRandom
        '
        Me.PramDesc_sRAND_WeibullUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Weibulldata
        '
        Me.PramDesc_sLOGLIK_Weibulldata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Weibullshape
        '
        Me.PramDesc_sLOGLIK_Weibullshape.ParameterName = "shape"
        '
        'PramDesc_sLOGLIK_Weibullscale
        '
        Me.PramDesc_sLOGLIK_Weibullscale.ParameterName = "scale"
        '
        'PramDesc_sLOGLIK_Weibulllocation
        '
        Me.PramDesc_sLOGLIK_Weibulllocation.ParameterName = "location"
        '
        'PramDesc_sFIT_Weibulldata
        '
        Me.PramDesc_sFIT_Weibulldata.ParameterName = "data"
        '
        'PramDesc_sPDF_Hyperbolicx
        '
        Me.PramDesc_sPDF_Hyperbolicx.ParameterName = "x"
        '
        'PramDesc_sPDF_Hyperboliclocation
        '
        Me.PramDesc_sPDF_Hyperboliclocation.ParameterName = "location"
        '
        'PramDesc_sPDF_HyperbolictailHeaviness
        '
        Me.PramDesc_sPDF_HyperbolictailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sPDF_Hyperbolicasymmetry
        '
        Me.PramDesc_sPDF_Hyperbolicasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sPDF_Hyperbolicscale
        '
        Me.PramDesc_sPDF_Hyperbolicscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Hyperbolicx
        '
        Me.PramDesc_sCDF_Hyperbolicx.ParameterName = "x"
        '
        'PramDesc_sCDF_Hyperboliclocation
        '
        Me.PramDesc_sCDF_Hyperboliclocation.ParameterName = "location"
        '
        'PramDesc_sCDF_HyperbolictailHeaviness
        '
        Me.PramDesc_sCDF_HyperbolictailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sCDF_Hyperbolicasymmetry
        '
        Me.PramDesc_sCDF_Hyperbolicasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sCDF_Hyperbolicscale
        '
        Me.PramDesc_sCDF_Hyperbolicscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Hyperbolicprobability
        '
        Me.PramDesc_sINV_Hyperbolicprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Hyperboliclocation
        '
        Me.PramDesc_sINV_Hyperboliclocation.ParameterName = "location"
        '
        'PramDesc_sINV_HyperbolictailHeaviness
        '
        Me.PramDesc_sINV_HyperbolictailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sINV_Hyperbolicasymmetry
        '
        Me.PramDesc_sINV_Hyperbolicasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sINV_Hyperbolicscale
        '
        Me.PramDesc_sINV_Hyperbolicscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Hyperboliclocation
        '
        Me.PramDesc_sRAND_Hyperboliclocation.ParameterName = "location"
        '
        'PramDesc_sRAND_HyperbolictailHeaviness
        '
        Me.PramDesc_sRAND_HyperbolictailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sRAND_Hyperbolicasymmetry
        '
        Me.PramDesc_sRAND_Hyperbolicasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sRAND_Hyperbolicscale
        '
        Me.PramDesc_sRAND_Hyperbolicscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_HyperbolicUniformRandom
        '
        Me.PramDesc_sRAND_HyperbolicUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Hyperbolicdata
        '
        Me.PramDesc_sLOGLIK_Hyperbolicdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Hyperboliclocation
        '
        Me.PramDesc_sLOGLIK_Hyperboliclocation.ParameterName = "location"
        '
        'PramDesc_sLOGLIK_HyperbolictailHeaviness
        '
        Me.PramDesc_sLOGLIK_HyperbolictailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sLOGLIK_Hyperbolicasymmetry
        '
        Me.PramDesc_sLOGLIK_Hyperbolicasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sLOGLIK_Hyperbolicscale
        '
        Me.PramDesc_sLOGLIK_Hyperbolicscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Hyperbolicdata
        '
        Me.PramDesc_sFIT_Hyperbolicdata.ParameterName = "data"
        '
        'PramDesc_sPDF_InverseGammax
        '
        Me.PramDesc_sPDF_InverseGammax.ParameterName = "x"
        '
        'PramDesc_sPDF_InverseGammashape
        '
        Me.PramDesc_sPDF_InverseGammashape.ParameterName = "shape"
        '
        'PramDesc_sPDF_InverseGammascale
        '
        Me.PramDesc_sPDF_InverseGammascale.ParameterName = "scale"
        '
        'PramDesc_sCDF_InverseGammax
        '
        Me.PramDesc_sCDF_InverseGammax.ParameterName = "x"
        '
        'PramDesc_sCDF_InverseGammashape
        '
        Me.PramDesc_sCDF_InverseGammashape.ParameterName = "shape"
        '
        'PramDesc_sCDF_InverseGammascale
        '
        Me.PramDesc_sCDF_InverseGammascale.ParameterName = "scale"
        '
        'PramDesc_sINV_InverseGammaprobability
        '
        Me.PramDesc_sINV_InverseGammaprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_InverseGammashape
        '
        Me.PramDesc_sINV_InverseGammashape.ParameterName = "shape"
        '
        'PramDesc_sINV_InverseGammascale
        '
        Me.PramDesc_sINV_InverseGammascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseGammashape
        '
        Me.PramDesc_sRAND_InverseGammashape.ParameterName = "shape"
        '
        'PramDesc_sRAND_InverseGammascale
        '
        Me.PramDesc_sRAND_InverseGammascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseGammaUniformRandom
        '
        Me.PramDesc_sRAND_InverseGammaUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_InverseGammadata
        '
        Me.PramDesc_sLOGLIK_InverseGammadata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_InverseGammashape
        '
        Me.PramDesc_sLOGLIK_InverseGammashape.ParameterName = "shape"
        '
        'PramDesc_sLOGLIK_InverseGammascale
        '
        Me.PramDesc_sLOGLIK_InverseGammascale.ParameterName = "scale"
        '
        'PramDesc_sFIT_InverseGammadata
        '
        Me.PramDesc_sFIT_InverseGammadata.ParameterName = "data"
        '
        'PramDesc_sPDF_InverseGaussianx
        '
        Me.PramDesc_sPDF_InverseGaussianx.ParameterName = "x"
        '
        'PramDesc_sPDF_InverseGaussianlocation
        '
        Me.PramDesc_sPDF_InverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sPDF_InverseGaussianscale
        '
        Me.PramDesc_sPDF_InverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_InverseGaussianx
        '
        Me.PramDesc_sCDF_InverseGaussianx.ParameterName = "x"
        '
        'PramDesc_sCDF_InverseGaussianlocation
        '
        Me.PramDesc_sCDF_InverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sCDF_InverseGaussianscale
        '
        Me.PramDesc_sCDF_InverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sINV_InverseGaussianprobability
        '
        Me.PramDesc_sINV_InverseGaussianprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_InverseGaussianlocation
        '
        Me.PramDesc_sINV_InverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sINV_InverseGaussianscale
        '
        Me.PramDesc_sINV_InverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseGaussianlocation
        '
        Me.PramDesc_sRAND_InverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sRAND_InverseGaussianscale
        '
        Me.PramDesc_sRAND_InverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_InverseGaussianUniformRandom
        '
        Me.PramDesc_sRAND_InverseGaussianUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_InverseGaussiandata
        '
        Me.PramDesc_sLOGLIK_InverseGaussiandata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_InverseGaussianlocation
        '
        Me.PramDesc_sLOGLIK_InverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sLOGLIK_InverseGaussianscale
        '
        Me.PramDesc_sLOGLIK_InverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_InverseGaussiandata
        '
        Me.PramDesc_sFIT_InverseGaussiandata.ParameterName = "data"
        '
        'PramDesc_sPDF_Waldx
        '
        Me.PramDesc_sPDF_Waldx.ParameterName = "x"
        '
        'PramDesc_sPDF_Waldscale
        '
        Me.PramDesc_sPDF_Waldscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_Waldx
        '
        Me.PramDesc_sCDF_Waldx.ParameterName = "x"
        '
        'PramDesc_sCDF_Waldscale
        '
        Me.PramDesc_sCDF_Waldscale.ParameterName = "scale"
        '
        'PramDesc_sINV_Waldprobability
        '
        Me.PramDesc_sINV_Waldprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Waldscale
        '
        Me.PramDesc_sINV_Waldscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_Waldscale
        '
        Me.PramDesc_sRAND_Waldscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_WaldUniformRandom
        '
        Me.PramDesc_sRAND_WaldUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Walddata
        '
        Me.PramDesc_sLOGLIK_Walddata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Waldscale
        '
        Me.PramDesc_sLOGLIK_Waldscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_Walddata
        '
        Me.PramDesc_sFIT_Walddata.ParameterName = "data"
        '
        'PramDesc_sPDF_Maxwellx
        '
        Me.PramDesc_sPDF_Maxwellx.ParameterName = "x"
        '
        'PramDesc_sPDF_Maxwellalpha
        '
        Me.PramDesc_sPDF_Maxwellalpha.ParameterName = "alpha"
        '
        'PramDesc_sCDF_Maxwellx
        '
        Me.PramDesc_sCDF_Maxwellx.ParameterName = "x"
        '
        'PramDesc_sCDF_Maxwellalpha
        '
        Me.PramDesc_sCDF_Maxwellalpha.ParameterName = "alpha"
        '
        'PramDesc_sINV_Maxwellprobability
        '
        Me.PramDesc_sINV_Maxwellprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Maxwellalpha
        '
        Me.PramDesc_sINV_Maxwellalpha.ParameterName = "alpha"
        '
        'PramDesc_sRAND_Maxwellalpha
        '
        Me.PramDesc_sRAND_Maxwellalpha.ParameterName = "alpha"
        '
        'PramDesc_sRAND_MaxwellUniformRandom
        '
        Me.PramDesc_sRAND_MaxwellUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Maxwelldata
        '
        Me.PramDesc_sLOGLIK_Maxwelldata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Maxwellalpha
        '
        Me.PramDesc_sLOGLIK_Maxwellalpha.ParameterName = "alpha"
        '
        'PramDesc_sFIT_Maxwelldata
        '
        Me.PramDesc_sFIT_Maxwelldata.ParameterName = "data"
        '
        'PramDesc_sPDF_NormalInverseGaussianx
        '
        Me.PramDesc_sPDF_NormalInverseGaussianx.ParameterName = "x"
        '
        'PramDesc_sPDF_NormalInverseGaussianlocation
        '
        Me.PramDesc_sPDF_NormalInverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sPDF_NormalInverseGaussiantailHeaviness
        '
        Me.PramDesc_sPDF_NormalInverseGaussiantailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sPDF_NormalInverseGaussianasymmetry
        '
        Me.PramDesc_sPDF_NormalInverseGaussianasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sPDF_NormalInverseGaussianscale
        '
        Me.PramDesc_sPDF_NormalInverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sCDF_NormalInverseGaussianx
        '
        Me.PramDesc_sCDF_NormalInverseGaussianx.ParameterName = "x"
        '
        'PramDesc_sCDF_NormalInverseGaussianlocation
        '
        Me.PramDesc_sCDF_NormalInverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sCDF_NormalInverseGaussiantailHeaviness
        '
        Me.PramDesc_sCDF_NormalInverseGaussiantailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sCDF_NormalInverseGaussianasymmetry
        '
        Me.PramDesc_sCDF_NormalInverseGaussianasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sCDF_NormalInverseGaussianscale
        '
        Me.PramDesc_sCDF_NormalInverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sINV_NormalInverseGaussianprobability
        '
        Me.PramDesc_sINV_NormalInverseGaussianprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_NormalInverseGaussianlocation
        '
        Me.PramDesc_sINV_NormalInverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sINV_NormalInverseGaussiantailHeaviness
        '
        Me.PramDesc_sINV_NormalInverseGaussiantailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sINV_NormalInverseGaussianasymmetry
        '
        Me.PramDesc_sINV_NormalInverseGaussianasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sINV_NormalInverseGaussianscale
        '
        Me.PramDesc_sINV_NormalInverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_NormalInverseGaussianlocation
        '
        Me.PramDesc_sRAND_NormalInverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sRAND_NormalInverseGaussiantailHeaviness
        '
        Me.PramDesc_sRAND_NormalInverseGaussiantailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sRAND_NormalInverseGaussianasymmetry
        '
        Me.PramDesc_sRAND_NormalInverseGaussianasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sRAND_NormalInverseGaussianscale
        '
        Me.PramDesc_sRAND_NormalInverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sRAND_NormalInverseGaussianUniformRandom
        '
        Me.PramDesc_sRAND_NormalInverseGaussianUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_NormalInverseGaussiandata
        '
        Me.PramDesc_sLOGLIK_NormalInverseGaussiandata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_NormalInverseGaussianlocation
        '
        Me.PramDesc_sLOGLIK_NormalInverseGaussianlocation.ParameterName = "location"
        '
        'PramDesc_sLOGLIK_NormalInverseGaussiantailHeaviness
        '
        Me.PramDesc_sLOGLIK_NormalInverseGaussiantailHeaviness.ParameterName = "tailHeaviness"
        '
        'PramDesc_sLOGLIK_NormalInverseGaussianasymmetry
        '
        Me.PramDesc_sLOGLIK_NormalInverseGaussianasymmetry.ParameterName = "asymmetry"
        '
        'PramDesc_sLOGLIK_NormalInverseGaussianscale
        '
        Me.PramDesc_sLOGLIK_NormalInverseGaussianscale.ParameterName = "scale"
        '
        'PramDesc_sFIT_NormalInverseGaussiandata
        '
        Me.PramDesc_sFIT_NormalInverseGaussiandata.ParameterName = "data"
        '
        'PramDesc_sPDF_TransformedGammax
        '
        Me.PramDesc_sPDF_TransformedGammax.ParameterName = "x"
        '
        'PramDesc_sPDF_TransformedGammashape1
        '
        Me.PramDesc_sPDF_TransformedGammashape1.ParameterName = "shape1"
        '
        'PramDesc_sPDF_TransformedGammashape2
        '
        Me.PramDesc_sPDF_TransformedGammashape2.ParameterName = "shape2"
        '
        'PramDesc_sPDF_TransformedGammascale
        '
        Me.PramDesc_sPDF_TransformedGammascale.ParameterName = "scale"
        '
        'PramDesc_sCDF_TransformedGammax
        '
        Me.PramDesc_sCDF_TransformedGammax.ParameterName = "x"
        '
        'PramDesc_sCDF_TransformedGammashape1
        '
        Me.PramDesc_sCDF_TransformedGammashape1.ParameterName = "shape1"
        '
        'PramDesc_sCDF_TransformedGammashape2
        '
        Me.PramDesc_sCDF_TransformedGammashape2.ParameterName = "shape2"
        '
        'PramDesc_sCDF_TransformedGammascale
        '
        Me.PramDesc_sCDF_TransformedGammascale.ParameterName = "scale"
        '
        'PramDesc_sINV_TransformedGammaprobability
        '
        Me.PramDesc_sINV_TransformedGammaprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_TransformedGammashape1
        '
        Me.PramDesc_sINV_TransformedGammashape1.ParameterName = "shape1"
        '
        'PramDesc_sINV_TransformedGammashape2
        '
        Me.PramDesc_sINV_TransformedGammashape2.ParameterName = "shape2"
        '
        'PramDesc_sINV_TransformedGammascale
        '
        Me.PramDesc_sINV_TransformedGammascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_TransformedGammashape1
        '
        Me.PramDesc_sRAND_TransformedGammashape1.ParameterName = "shape1"
        '
        'PramDesc_sRAND_TransformedGammashape2
        '
        Me.PramDesc_sRAND_TransformedGammashape2.ParameterName = "shape2"
        '
        'PramDesc_sRAND_TransformedGammascale
        '
        Me.PramDesc_sRAND_TransformedGammascale.ParameterName = "scale"
        '
        'PramDesc_sRAND_TransformedGammaUniformRandom
        '
        Me.PramDesc_sRAND_TransformedGammaUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_TransformedGammadata
        '
        Me.PramDesc_sLOGLIK_TransformedGammadata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_TransformedGammashape1
        '
        Me.PramDesc_sLOGLIK_TransformedGammashape1.ParameterName = "shape1"
        '
        'PramDesc_sLOGLIK_TransformedGammashape2
        '
        Me.PramDesc_sLOGLIK_TransformedGammashape2.ParameterName = "shape2"
        '
        'PramDesc_sLOGLIK_TransformedGammascale
        '
        Me.PramDesc_sLOGLIK_TransformedGammascale.ParameterName = "scale"
        '
        'PramDesc_sFIT_TransformedGammadata
        '
        Me.PramDesc_sFIT_TransformedGammadata.ParameterName = "data"
        '
        'PramDesc_sPDF_DiscreteUniformx
        '
        Me.PramDesc_sPDF_DiscreteUniformx.ParameterName = "x"
        '
        'PramDesc_sPDF_DiscreteUniformmin
        '
        Me.PramDesc_sPDF_DiscreteUniformmin.ParameterName = "min"
        '
        'PramDesc_sPDF_DiscreteUniformmax
        '
        Me.PramDesc_sPDF_DiscreteUniformmax.ParameterName = "max"
        '
        'PramDesc_sCDF_DiscreteUniformx
        '
        Me.PramDesc_sCDF_DiscreteUniformx.ParameterName = "x"
        '
        'PramDesc_sCDF_DiscreteUniformmin
        '
        Me.PramDesc_sCDF_DiscreteUniformmin.ParameterName = "min"
        '
        'PramDesc_sCDF_DiscreteUniformmax
        '
        Me.PramDesc_sCDF_DiscreteUniformmax.ParameterName = "max"
        '
        'PramDesc_sINV_DiscreteUniformprobability
        '
        Me.PramDesc_sINV_DiscreteUniformprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_DiscreteUniformmin
        '
        Me.PramDesc_sINV_DiscreteUniformmin.ParameterName = "min"
        '
        'PramDesc_sINV_DiscreteUniformmax
        '
        Me.PramDesc_sINV_DiscreteUniformmax.ParameterName = "max"
        '
        'PramDesc_sRAND_DiscreteUniformmin
        '
        Me.PramDesc_sRAND_DiscreteUniformmin.ParameterName = "min"
        '
        'PramDesc_sRAND_DiscreteUniformmax
        '
        Me.PramDesc_sRAND_DiscreteUniformmax.ParameterName = "max"
        '
        'PramDesc_sRAND_DiscreteUniformUniformRandom
        '
        Me.PramDesc_sRAND_DiscreteUniformUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sPDF_DiscreteWeightedx
        '
        Me.PramDesc_sPDF_DiscreteWeightedx.ParameterName = "x"
        '
        'PramDesc_sPDF_DiscreteWeightedoutcomes
        '
        Me.PramDesc_sPDF_DiscreteWeightedoutcomes.ParameterName = "outcomes"
        '
        'PramDesc_sPDF_DiscreteWeightedweights
        '
        Me.PramDesc_sPDF_DiscreteWeightedweights.ParameterName = "weights"
        '
        'PramDesc_sCDF_DiscreteWeightedx
        '
        Me.PramDesc_sCDF_DiscreteWeightedx.ParameterName = "x"
        '
        'PramDesc_sCDF_DiscreteWeightedoutcomes
        '
        Me.PramDesc_sCDF_DiscreteWeightedoutcomes.ParameterName = "outcomes"
        '
        'PramDesc_sCDF_DiscreteWeightedweights
        '
        Me.PramDesc_sCDF_DiscreteWeightedweights.ParameterName = "weights"
        '
        'PramDesc_sINV_DiscreteWeightedprobability
        '
        Me.PramDesc_sINV_DiscreteWeightedprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_DiscreteWeightedoutcomes
        '
        Me.PramDesc_sINV_DiscreteWeightedoutcomes.ParameterName = "outcomes"
        '
        'PramDesc_sINV_DiscreteWeightedweights
        '
        Me.PramDesc_sINV_DiscreteWeightedweights.ParameterName = "weights"
        '
        'PramDesc_sRAND_DiscreteWeightedoutcomes
        '
        Me.PramDesc_sRAND_DiscreteWeightedoutcomes.ParameterName = "outcomes"
        '
        'PramDesc_sRAND_DiscreteWeightedweights
        '
        Me.PramDesc_sRAND_DiscreteWeightedweights.ParameterName = "weights"
        '
        'PramDesc_sRAND_DiscreteWeightedUniformRandom
        '
        Me.PramDesc_sRAND_DiscreteWeightedUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sPDF_Poissonx
        '
        Me.PramDesc_sPDF_Poissonx.ParameterName = "x"
        '
        'PramDesc_sPDF_Poissonlambda
        '
        Me.PramDesc_sPDF_Poissonlambda.ParameterName = "lambda"
        '
        'PramDesc_sCDF_Poissonx
        '
        Me.PramDesc_sCDF_Poissonx.ParameterName = "x"
        '
        'PramDesc_sCDF_Poissonlambda
        '
        Me.PramDesc_sCDF_Poissonlambda.ParameterName = "lambda"
        '
        'PramDesc_sINV_Poissonprobability
        '
        Me.PramDesc_sINV_Poissonprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Poissonlambda
        '
        Me.PramDesc_sINV_Poissonlambda.ParameterName = "lambda"
        '
        'PramDesc_sRAND_Poissonlambda
        '
        Me.PramDesc_sRAND_Poissonlambda.ParameterName = "lambda"
        '
        'PramDesc_sRAND_PoissonUniformRandom
        '
        Me.PramDesc_sRAND_PoissonUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Poissondata
        '
        Me.PramDesc_sLOGLIK_Poissondata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Poissonlambda
        '
        Me.PramDesc_sLOGLIK_Poissonlambda.ParameterName = "lambda"
        '
        'PramDesc_sFIT_Poissondata
        '
        Me.PramDesc_sFIT_Poissondata.ParameterName = "data"
        '
        'PramDesc_sPDF_Binomialx
        '
        Me.PramDesc_sPDF_Binomialx.ParameterName = "x"
        '
        'PramDesc_sPDF_Binomialnumber_of_trials
        '
        Me.PramDesc_sPDF_Binomialnumber_of_trials.ParameterName = "number_of_trials"
        '
        'PramDesc_sPDF_Binomialprobability_of_success
        '
        Me.PramDesc_sPDF_Binomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sCDF_Binomialx
        '
        Me.PramDesc_sCDF_Binomialx.ParameterName = "x"
        '
        'PramDesc_sCDF_Binomialnumber_of_trials
        '
        Me.PramDesc_sCDF_Binomialnumber_of_trials.ParameterName = "number_of_trials"
        '
        'PramDesc_sCDF_Binomialprobability_of_success
        '
        Me.PramDesc_sCDF_Binomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sINV_Binomialprobability
        '
        Me.PramDesc_sINV_Binomialprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Binomialnumber_of_trials
        '
        Me.PramDesc_sINV_Binomialnumber_of_trials.ParameterName = "number_of_trials"
        '
        'PramDesc_sINV_Binomialprobability_of_success
        '
        Me.PramDesc_sINV_Binomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sRAND_Binomialnumber_of_trials
        '
        Me.PramDesc_sRAND_Binomialnumber_of_trials.ParameterName = "number_of_trials"
        '
        'PramDesc_sRAND_Binomialprobability_of_success
        '
        Me.PramDesc_sRAND_Binomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sRAND_BinomialUniformRandom
        '
        Me.PramDesc_sRAND_BinomialUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Binomialdata
        '
        Me.PramDesc_sLOGLIK_Binomialdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Binomialnumber_of_trials
        '
        Me.PramDesc_sLOGLIK_Binomialnumber_of_trials.ParameterName = "number_of_trials"
        '
        'PramDesc_sLOGLIK_Binomialprobability_of_success
        '
        Me.PramDesc_sLOGLIK_Binomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sFIT_Binomialdata
        '
        Me.PramDesc_sFIT_Binomialdata.ParameterName = "data"
        '
        'PramDesc_sPDF_NegativeBinomialx
        '
        Me.PramDesc_sPDF_NegativeBinomialx.ParameterName = "x"
        '
        'PramDesc_sPDF_NegativeBinomialnumber_of_successful_trials
        '
        Me.PramDesc_sPDF_NegativeBinomialnumber_of_successful_trials.ParameterName = "number_of_successful_trials"
        '
        'PramDesc_sPDF_NegativeBinomialprobability_of_success
        '
        Me.PramDesc_sPDF_NegativeBinomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sCDF_NegativeBinomialx
        '
        Me.PramDesc_sCDF_NegativeBinomialx.ParameterName = "x"
        '
        'PramDesc_sCDF_NegativeBinomialnumber_of_successful_trials
        '
        Me.PramDesc_sCDF_NegativeBinomialnumber_of_successful_trials.ParameterName = "number_of_successful_trials"
        '
        'PramDesc_sCDF_NegativeBinomialprobability_of_success
        '
        Me.PramDesc_sCDF_NegativeBinomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sINV_NegativeBinomialprobability
        '
        Me.PramDesc_sINV_NegativeBinomialprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_NegativeBinomialnumber_of_successful_trials
        '
        Me.PramDesc_sINV_NegativeBinomialnumber_of_successful_trials.ParameterName = "number_of_successful_trials"
        '
        'PramDesc_sINV_NegativeBinomialprobability_of_success
        '
        Me.PramDesc_sINV_NegativeBinomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sRAND_NegativeBinomialnumber_of_successful_trials
        '
        Me.PramDesc_sRAND_NegativeBinomialnumber_of_successful_trials.ParameterName = "number_of_successful_trials"
        '
        'PramDesc_sRAND_NegativeBinomialprobability_of_success
        '
        Me.PramDesc_sRAND_NegativeBinomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sRAND_NegativeBinomialUniformRandom
        '
        Me.PramDesc_sRAND_NegativeBinomialUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_NegativeBinomialdata
        '
        Me.PramDesc_sLOGLIK_NegativeBinomialdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_NegativeBinomialnumber_of_successful_trials
        '
        Me.PramDesc_sLOGLIK_NegativeBinomialnumber_of_successful_trials.ParameterName = "number_of_successful_trials"
        '
        'PramDesc_sLOGLIK_NegativeBinomialprobability_of_success
        '
        Me.PramDesc_sLOGLIK_NegativeBinomialprobability_of_success.ParameterName = "probability_of_success"
        '
        'PramDesc_sFIT_NegativeBinomialdata
        '
        Me.PramDesc_sFIT_NegativeBinomialdata.ParameterName = "data"
        '
        'PramDesc_sPDF_Hypergeometricx
        '
        Me.PramDesc_sPDF_Hypergeometricx.ParameterName = "x"
        '
        'PramDesc_sPDF_Hypergeometricnumber_of_target_itens
        '
        Me.PramDesc_sPDF_Hypergeometricnumber_of_target_itens.ParameterName = "number_of_target_itens"
        '
        'PramDesc_sPDF_Hypergeometricnumber_of_samples_drawn
        '
        Me.PramDesc_sPDF_Hypergeometricnumber_of_samples_drawn.ParameterName = "number_of_samples_drawn"
        '
        'PramDesc_sPDF_Hypergeometricsize_of_population
        '
        Me.PramDesc_sPDF_Hypergeometricsize_of_population.ParameterName = "size_of_population"
        '
        'PramDesc_sCDF_Hypergeometricx
        '
        Me.PramDesc_sCDF_Hypergeometricx.ParameterName = "x"
        '
        'PramDesc_sCDF_Hypergeometricnumber_of_target_itens
        '
        Me.PramDesc_sCDF_Hypergeometricnumber_of_target_itens.ParameterName = "number_of_target_itens"
        '
        'PramDesc_sCDF_Hypergeometricnumber_of_samples_drawn
        '
        Me.PramDesc_sCDF_Hypergeometricnumber_of_samples_drawn.ParameterName = "number_of_samples_drawn"
        '
        'PramDesc_sCDF_Hypergeometricsize_of_population
        '
        Me.PramDesc_sCDF_Hypergeometricsize_of_population.ParameterName = "size_of_population"
        '
        'PramDesc_sINV_Hypergeometricprobability
        '
        Me.PramDesc_sINV_Hypergeometricprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_Hypergeometricnumber_of_target_itens
        '
        Me.PramDesc_sINV_Hypergeometricnumber_of_target_itens.ParameterName = "number_of_target_itens"
        '
        'PramDesc_sINV_Hypergeometricnumber_of_samples_drawn
        '
        Me.PramDesc_sINV_Hypergeometricnumber_of_samples_drawn.ParameterName = "number_of_samples_drawn"
        '
        'PramDesc_sINV_Hypergeometricsize_of_population
        '
        Me.PramDesc_sINV_Hypergeometricsize_of_population.ParameterName = "size_of_population"
        '
        'PramDesc_sRAND_Hypergeometricnumber_of_target_itens
        '
        Me.PramDesc_sRAND_Hypergeometricnumber_of_target_itens.ParameterName = "number_of_target_itens"
        '
        'PramDesc_sRAND_Hypergeometricnumber_of_samples_drawn
        '
        Me.PramDesc_sRAND_Hypergeometricnumber_of_samples_drawn.ParameterName = "number_of_samples_drawn"
        '
        'PramDesc_sRAND_Hypergeometricsize_of_population
        '
        Me.PramDesc_sRAND_Hypergeometricsize_of_population.ParameterName = "size_of_population"
        '
        'PramDesc_sRAND_HypergeometricUniformRandom
        '
        Me.PramDesc_sRAND_HypergeometricUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Hypergeometricdata
        '
        Me.PramDesc_sLOGLIK_Hypergeometricdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_Hypergeometricnumber_of_target_itens
        '
        Me.PramDesc_sLOGLIK_Hypergeometricnumber_of_target_itens.ParameterName = "number_of_target_itens"
        '
        'PramDesc_sLOGLIK_Hypergeometricnumber_of_samples_drawn
        '
        Me.PramDesc_sLOGLIK_Hypergeometricnumber_of_samples_drawn.ParameterName = "number_of_samples_drawn"
        '
        'PramDesc_sLOGLIK_Hypergeometricsize_of_population
        '
        Me.PramDesc_sLOGLIK_Hypergeometricsize_of_population.ParameterName = "size_of_population"
        '
        'PramDesc_sPDF_Geometricx
        '
        Me.PramDesc_sPDF_Geometricx.ParameterName = "x"
        '
        'PramDesc_sPDF_GeometricprobabilityOfSuccess
        '
        Me.PramDesc_sPDF_GeometricprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sCDF_Geometricx
        '
        Me.PramDesc_sCDF_Geometricx.ParameterName = "x"
        '
        'PramDesc_sCDF_GeometricprobabilityOfSuccess
        '
        Me.PramDesc_sCDF_GeometricprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sINV_Geometricprobability
        '
        Me.PramDesc_sINV_Geometricprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_GeometricprobabilityOfSuccess
        '
        Me.PramDesc_sINV_GeometricprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sRAND_GeometricprobabilityOfSuccess
        '
        Me.PramDesc_sRAND_GeometricprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sRAND_GeometricUniformRandom
        '
        Me.PramDesc_sRAND_GeometricUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Geometricdata
        '
        Me.PramDesc_sLOGLIK_Geometricdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_GeometricprobabilityOfSuccess
        '
        Me.PramDesc_sLOGLIK_GeometricprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sFIT_Geometricdata
        '
        Me.PramDesc_sFIT_Geometricdata.ParameterName = "data"
        '
        'PramDesc_sPDF_Logarithmicx
        '
        Me.PramDesc_sPDF_Logarithmicx.ParameterName = "x"
        '
        'PramDesc_sPDF_LogarithmicprobabilityOfSuccess
        '
        Me.PramDesc_sPDF_LogarithmicprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sCDF_Logarithmicx
        '
        Me.PramDesc_sCDF_Logarithmicx.ParameterName = "x"
        '
        'PramDesc_sCDF_LogarithmicprobabilityOfSuccess
        '
        Me.PramDesc_sCDF_LogarithmicprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sINV_Logarithmicprobability
        '
        Me.PramDesc_sINV_Logarithmicprobability.ParameterName = "probability"
        '
        'PramDesc_sINV_LogarithmicprobabilityOfSuccess
        '
        Me.PramDesc_sINV_LogarithmicprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sRAND_LogarithmicprobabilityOfSuccess
        '
        Me.PramDesc_sRAND_LogarithmicprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sRAND_LogarithmicUniformRandom
        '
        Me.PramDesc_sRAND_LogarithmicUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sLOGLIK_Logarithmicdata
        '
        Me.PramDesc_sLOGLIK_Logarithmicdata.ParameterName = "data"
        '
        'PramDesc_sLOGLIK_LogarithmicprobabilityOfSuccess
        '
        Me.PramDesc_sLOGLIK_LogarithmicprobabilityOfSuccess.ParameterName = "probabilityOfSuccess"
        '
        'PramDesc_sFIT_Logarithmicdata
        '
        Me.PramDesc_sFIT_Logarithmicdata.ParameterName = "data"
        '
        'PramDesc_sRAND_MultivariateNormalMeanVector
        '
        Me.PramDesc_sRAND_MultivariateNormalMeanVector.ParameterName = "MeanVector"
        '
        'PramDesc_sRAND_MultivariateNormalCovarianceMatrix
        '
        Me.PramDesc_sRAND_MultivariateNormalCovarianceMatrix.ParameterName = "CovarianceMatrix"
        '
        'PramDesc_sRAND_MultivariateNormalSampleSize
        '
        Me.PramDesc_sRAND_MultivariateNormalSampleSize.ParameterName = "SampleSize"
        '
        'PramDesc_sRankDistributionsdata
        '
        Me.PramDesc_sRankDistributionsdata.ParameterName = "data"
        '
        'PramDesc_sRankDistributionsListOfDistributionsToTest
        '
        Me.PramDesc_sRankDistributionsListOfDistributionsToTest.ParameterName = "ListOfDistributionsToTest"
        '
        'PramDesc_sCounterCounterNumber
        '
        Me.PramDesc_sCounterCounterNumber.ParameterName = "CounterNumber"
        '
        'PramDesc_sCounterCounterInicialValue
        '
        Me.PramDesc_sCounterCounterInicialValue.ParameterName = "CounterInicialValue"
        '
        'PramDesc_sCounterLoopCounterAfterNumber
        '
        Me.PramDesc_sCounterLoopCounterAfterNumber.ParameterName = "LoopCounterAfterNumber"
        '
        'PramDesc_sCounterIncrement
        '
        Me.PramDesc_sCounterIncrement.ParameterName = "Increment"
        '
        'PramDesc_sLagTarget
        '
        Me.PramDesc_sLagTarget.ParameterName = "Target"
        '
        'PramDesc_sLagLagNumber
        '
        Me.PramDesc_sLagLagNumber.ParameterName = "LagNumber"
        '
        'PramDesc_sActuarialTableValuesTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialTableValuesTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialTableNamen
        '
        Me.PramDesc_sActuarialTableNamen.ParameterName = "n"
        '
        'PramDesc_sActuarialqxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialqxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialqxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialqxValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialqxValuex
        '
        Me.PramDesc_sActuarialqxValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialpxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialpxValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialpxValuex
        '
        Me.PramDesc_sActuarialpxValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialpxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialpxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialnpxValuen
        '
        Me.PramDesc_sActuarialnpxValuen.ParameterName = "n"
        '
        'PramDesc_sActuarialnpxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialnpxValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialnpxValuex
        '
        Me.PramDesc_sActuarialnpxValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialnpxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialnpxVectorx
        '
        Me.PramDesc_sActuarialnpxVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialqxnpxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialqxnpxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialqxnpxVectorx
        '
        Me.PramDesc_sActuarialqxnpxVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialexValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialexValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialexValuex
        '
        Me.PramDesc_sActuarialexValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialOmegaValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialOmegaValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuariallxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuariallxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuariallxVectorInitialPopulation
        '
        Me.PramDesc_sActuariallxVectorInitialPopulation.ParameterName = "InitialPopulation"
        '
        'PramDesc_sActuariallxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuariallxValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuariallxValuex
        '
        Me.PramDesc_sActuariallxValuex.ParameterName = "x"
        '
        'PramDesc_sActuariallxValueInitialPopulation
        '
        Me.PramDesc_sActuariallxValueInitialPopulation.ParameterName = "InitialPopulation"
        '
        'PramDesc_sActuarialdxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialdxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialdxVectorInitialPopulation
        '
        Me.PramDesc_sActuarialdxVectorInitialPopulation.ParameterName = "InitialPopulation"
        '
        'PramDesc_sActuarialdxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialdxValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialdxValuex
        '
        Me.PramDesc_sActuarialdxValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialdxValueInitialPopulation
        '
        Me.PramDesc_sActuarialdxValueInitialPopulation.ParameterName = "InitialPopulation"
        '
        'PramDesc_sActuarialTableTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialTableTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialTableInitialPopulation
        '
        Me.PramDesc_sActuarialTableInitialPopulation.ParameterName = "InitialPopulation"
        '
        'PramDesc_sActuarialRANDqxVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialRANDqxVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialRANDqxVectorx
        '
        Me.PramDesc_sActuarialRANDqxVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialRANDqxValuex
        '
        Me.PramDesc_sActuarialRANDqxValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialRANDqxVectorPopulationPopulation
        '
        Me.PramDesc_sActuarialRANDqxVectorPopulationPopulation.ParameterName = "Population"
        '
        'PramDesc_sActuarialRANDqxVectorPopulationx
        '
        Me.PramDesc_sActuarialRANDqxVectorPopulationx.ParameterName = "x"
        '
        'PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialRAND3qxVectorTableNormalLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialRAND3qxVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialRAND3qxVectorx
        '
        Me.PramDesc_sActuarialRAND3qxVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialRAND3qxVectorisval
        '
        Me.PramDesc_sActuarialRAND3qxVectorisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialRAND3qxValueTableNormalLife
        '
        Me.PramDesc_sActuarialRAND3qxValueTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialRAND3qxValueTableDisabledLife
        '
        Me.PramDesc_sActuarialRAND3qxValueTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialRAND3qxValuex
        '
        Me.PramDesc_sActuarialRAND3qxValuex.ParameterName = "x"
        '
        'PramDesc_sActuarialRAND3qxValueisval
        '
        Me.PramDesc_sActuarialRAND3qxValueisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationPopulation
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationPopulation.ParameterName = "Population"
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationx
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationx.ParameterName = "x"
        '
        'PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange.ParameterName = "LifeTableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange.ParameterName = "ScaleTableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable
        '
        Me.PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable.ParameterName = "NumberOfYearsPassedLifeTable"
        '
        'PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange.ParameterName = "LifeTableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber.ParameterName = "FromScaleTableNumber"
        '
        'PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber.ParameterName = "ToScaleTableNumber"
        '
        'PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange.ParameterName = "LifeTableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange.ParameterName = "ScaleTableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable.ParameterName = "NumberOfYearsPassedLifeTable"
        '
        'PramDesc_sActuarialGenerationalTableqxVectorx
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange.ParameterName = "LifeTableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber.ParameterName = "FromScaleTableNumber"
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber.ParameterName = "ToScaleTableNumber"
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable.ParameterName = "NumberOfYearsPassedLifeTable"
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorx
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialnpxnpixVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialnpxnpixVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialnpxnpixVectorx
        '
        Me.PramDesc_sActuarialnpxnpixVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxnpixVectorisval
        '
        Me.PramDesc_sActuarialnpxnpixVectorisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialTableMultipleDecrementTableNormalLife
        '
        Me.PramDesc_sActuarialTableMultipleDecrementTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialTableMultipleDecrementTableDisabledLife
        '
        Me.PramDesc_sActuarialTableMultipleDecrementTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialTableMultipleDecrementx
        '
        Me.PramDesc_sActuarialTableMultipleDecrementx.ParameterName = "x"
        '
        'PramDesc_sActuarialTableMultipleDecrementInitialPopulation
        '
        Me.PramDesc_sActuarialTableMultipleDecrementInitialPopulation.ParameterName = "InitialPopulation"
        '
        'PramDesc_sActuarialFlatRateVectorrate
        '
        Me.PramDesc_sActuarialFlatRateVectorrate.ParameterName = "rate"
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementx
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementx.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialnqxnqixVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnqxnqixVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialnqxnqixVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnqxnqixVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialnqxnqixVectorx
        '
        Me.PramDesc_sActuarialnqxnqixVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialnqxnqixVectorisval
        '
        Me.PramDesc_sActuarialnqxnqixVectorisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialnpxForecastVectorx
        '
        Me.PramDesc_sActuarialnpxForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange.ParameterName = "TableNumberOrNameOrRange"
        '
        'PramDesc_sActuarialqxnpxForecastVectorx
        '
        Me.PramDesc_sActuarialqxnpxForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialnpxnpixForecastVectorx
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxnpixForecastVectorisval
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialdummyForecastVectorxnow
        '
        Me.PramDesc_sActuarialdummyForecastVectorxnow.ParameterName = "xnow"
        '
        'PramDesc_sActuarialdummyForecastVectorxevent
        '
        Me.PramDesc_sActuarialdummyForecastVectorxevent.ParameterName = "xevent"
        '
        'PramDesc_sActuarialdummyForecastVectorbegin
        '
        Me.PramDesc_sActuarialdummyForecastVectorbegin.ParameterName = "begin"
        '
        'PramDesc_sActuarialdummyVectorxevent
        '
        Me.PramDesc_sActuarialdummyVectorxevent.ParameterName = "xevent"
        '
        'PramDesc_sActuarialdummyVectorbegin
        '
        Me.PramDesc_sActuarialdummyVectorbegin.ParameterName = "begin"
        '
        'PramDesc_sActuarialxForecastVectorx
        '
        Me.PramDesc_sActuarialxForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialvalueForecastVectorxnow
        '
        Me.PramDesc_sActuarialvalueForecastVectorxnow.ParameterName = "xnow"
        '
        'PramDesc_sActuarialvalueForecastVectorxevent
        '
        Me.PramDesc_sActuarialvalueForecastVectorxevent.ParameterName = "xevent"
        '
        'PramDesc_sActuarialvalueForecastVectorvalue
        '
        Me.PramDesc_sActuarialvalueForecastVectorvalue.ParameterName = "value"
        '
        'PramDesc_sActuarialAccruedinterestForecastVectoryieldVector
        '
        Me.PramDesc_sActuarialAccruedinterestForecastVectoryieldVector.ParameterName = "yieldVector"
        '
        'PramDesc_sActuarialAnnuityCertainPresentValueForwardVector
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValueForwardVector.ParameterName = "ForwardVector"
        '
        'PramDesc_sActuarialAnnuityCertainPresentValuen
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValuen.ParameterName = "n"
        '
        'PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear.ParameterName = "PaymentEndOfYear"
        '
        'PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate.ParameterName = "AnnuityGrowthRate"
        '
        'PramDesc_sActuarialAnnuityCertainFutureValueForwardVector
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValueForwardVector.ParameterName = "ForwardVector"
        '
        'PramDesc_sActuarialAnnuityCertainFutureValuen
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValuen.ParameterName = "n"
        '
        'PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear.ParameterName = "PaymentEndOfYear"
        '
        'PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate.ParameterName = "AnnuityGrowthRate"
        '
        'PramDesc_sActuarialAnnuityLiabilityForwardVector
        '
        Me.PramDesc_sActuarialAnnuityLiabilityForwardVector.ParameterName = "ForwardVector"
        '
        'PramDesc_sActuarialAnnuityLiabilityTableNormalLife
        '
        Me.PramDesc_sActuarialAnnuityLiabilityTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialAnnuityLiabilityAge
        '
        Me.PramDesc_sActuarialAnnuityLiabilityAge.ParameterName = "Age"
        '
        'PramDesc_sActuarialAnnuityLiabilityn
        '
        Me.PramDesc_sActuarialAnnuityLiabilityn.ParameterName = "n"
        '
        'PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear.ParameterName = "PaymentEndOfYear"
        '
        'PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate.ParameterName = "AnnuityGrowthRate"
        '
        'PramDesc_sActuarialAnnuityCashFlowsForwardVector
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsForwardVector.ParameterName = "ForwardVector"
        '
        'PramDesc_sActuarialAnnuityCashFlowsTableNormalLife
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialAnnuityCashFlowsAge
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsAge.ParameterName = "Age"
        '
        'PramDesc_sActuarialAnnuityCashFlowsn
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsn.ParameterName = "n"
        '
        'PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear.ParameterName = "PaymentEndOfYear"
        '
        'PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate.ParameterName = "AnnuityGrowthRate"
        '
        'PramDesc_sActuarialAssuranceLiabilityForwardVector
        '
        Me.PramDesc_sActuarialAssuranceLiabilityForwardVector.ParameterName = "ForwardVector"
        '
        'PramDesc_sActuarialAssuranceLiabilityTableNormalLife
        '
        Me.PramDesc_sActuarialAssuranceLiabilityTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialAssuranceLiabilityAge
        '
        Me.PramDesc_sActuarialAssuranceLiabilityAge.ParameterName = "Age"
        '
        'PramDesc_sActuarialAssuranceLiabilityn
        '
        Me.PramDesc_sActuarialAssuranceLiabilityn.ParameterName = "n"
        '
        'PramDesc_sActuarialAssuranceCashFlowsForwardVector
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsForwardVector.ParameterName = "ForwardVector"
        '
        'PramDesc_sActuarialAssuranceCashFlowsTableNormalLife
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialAssuranceCashFlowsAge
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsAge.ParameterName = "Age"
        '
        'PramDesc_sActuarialAssuranceCashFlowsn
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsn.ParameterName = "n"
        '
        'PramDesc_sActuarialSalaryPurchasingPowerFactorInflation
        '
        Me.PramDesc_sActuarialSalaryPurchasingPowerFactorInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity
        '
        Me.PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity.ParameterName = "CurrentValueSocialSecurity"
        '
        'PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant
        '
        Me.PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant.ParameterName = "SocialSecurityExpectedRealGrowthConstant"
        '
        'PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation
        '
        Me.PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity
        '
        Me.PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity.ParameterName = "CurrentValueSocialSecurity"
        '
        'PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector
        '
        Me.PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector.ParameterName = "SocialSecurityExpectedRealGrowthVector"
        '
        'PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation
        '
        Me.PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorSalary
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorx
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorxRetirement
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorxRetirement.ParameterName = "xRetirement"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement.ParameterName = "SalaryGrowthUntilRetirement"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement.ParameterName = "SalaryGrowthAfterRetirement"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorInflation
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialSalaryGrossForecastVectornpxd
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectornpxd.ParameterName = "npxd"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSalary
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorx
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorxRetirement
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorxRetirement.ParameterName = "xRetirement"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement.ParameterName = "SalaryGrowthUntilRetirement"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement.ParameterName = "SalaryGrowthAfterRetirement"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity.ParameterName = "CurrentValueSocialSecurity"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector.ParameterName = "SocialSecurityExpectedRealGrowthVector"
        '
        'PramDesc_sActuarialSalaryNetForecastVectorInflation
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialSalaryNetForecastVectornpxd
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectornpxd.ParameterName = "npxd"
        '
        'PramDesc_sActuarialContributionsForecastVectorcR
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcR.ParameterName = "cR"
        '
        'PramDesc_sActuarialContributionsForecastVectorc
        '
        Me.PramDesc_sActuarialContributionsForecastVectorc.ParameterName = "c"
        '
        'PramDesc_sActuarialContributionsForecastVectorcSS
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialContributionsForecastVectorcExpen
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialContributionsForecastVectorSalary
        '
        Me.PramDesc_sActuarialContributionsForecastVectorSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialContributionsForecastVectorx
        '
        Me.PramDesc_sActuarialContributionsForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialContributionsForecastVectorxR
        '
        Me.PramDesc_sActuarialContributionsForecastVectorxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialContributionsForecastVectorg
        '
        Me.PramDesc_sActuarialContributionsForecastVectorg.ParameterName = "g"
        '
        'PramDesc_sActuarialContributionsForecastVectorgR
        '
        Me.PramDesc_sActuarialContributionsForecastVectorgR.ParameterName = "gR"
        '
        'PramDesc_sActuarialContributionsForecastVectorTableBecomDisab
        '
        Me.PramDesc_sActuarialContributionsForecastVectorTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialContributionsForecastVectorTableNL
        '
        Me.PramDesc_sActuarialContributionsForecastVectorTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialContributionsForecastVectorTableDisab
        '
        Me.PramDesc_sActuarialContributionsForecastVectorTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialContributionsForecastVectorvalueSS
        '
        Me.PramDesc_sActuarialContributionsForecastVectorvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialContributionsForecastVectorgSS
        '
        Me.PramDesc_sActuarialContributionsForecastVectorgSS.ParameterName = "gSS"
        '
        'PramDesc_sActuarialContributionsForecastVectorInflation
        '
        Me.PramDesc_sActuarialContributionsForecastVectorInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialContributionsForecastVectorcExtra
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcExtra.ParameterName = "cExtra"
        '
        'PramDesc_sActuarialContributionsForecastVectornpxd
        '
        Me.PramDesc_sActuarialContributionsForecastVectornpxd.ParameterName = "npxd"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxwedding
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchildlimit
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxpartner
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild1
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild2
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild3
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild4
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild4.ParameterName = "xchild4"
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild5
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild5.ParameterName = "xchild5"
        '
        'PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates
        '
        Me.PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates.ParameterName = "SpotInterestRates"
        '
        'PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates
        '
        Me.PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates.ParameterName = "ForwardInterestRates"
        '
        'PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates
        '
        Me.PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates.ParameterName = "SpotInterestRates"
        '
        'PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates
        '
        Me.PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates.ParameterName = "ForwardInterestRates"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsx
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsx.ParameterName = "x"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement.ParameterName = "xRetirement"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement.ParameterName = "SalaryGrowthUntilRetirement"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement.ParameterName = "SalaryGrowthAfterRetirement"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates.ParameterName = "ForwardInterestRates"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg.ParameterName = "PercentageOfSalaryNestEgg"
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd.ParameterName = "npxd"
        '
        'PramDesc_sActuarialCashFlowscR
        '
        Me.PramDesc_sActuarialCashFlowscR.ParameterName = "cR"
        '
        'PramDesc_sActuarialCashFlowsc
        '
        Me.PramDesc_sActuarialCashFlowsc.ParameterName = "c"
        '
        'PramDesc_sActuarialCashFlowscSS
        '
        Me.PramDesc_sActuarialCashFlowscSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialCashFlowscExpen
        '
        Me.PramDesc_sActuarialCashFlowscExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialCashFlowsSalary
        '
        Me.PramDesc_sActuarialCashFlowsSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialCashFlowsx
        '
        Me.PramDesc_sActuarialCashFlowsx.ParameterName = "x"
        '
        'PramDesc_sActuarialCashFlowsxR
        '
        Me.PramDesc_sActuarialCashFlowsxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialCashFlowsg
        '
        Me.PramDesc_sActuarialCashFlowsg.ParameterName = "g"
        '
        'PramDesc_sActuarialCashFlowsgR
        '
        Me.PramDesc_sActuarialCashFlowsgR.ParameterName = "gR"
        '
        'PramDesc_sActuarialCashFlowsTableBecomDisab
        '
        Me.PramDesc_sActuarialCashFlowsTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialCashFlowsTableNL
        '
        Me.PramDesc_sActuarialCashFlowsTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialCashFlowsTableDisab
        '
        Me.PramDesc_sActuarialCashFlowsTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialCashFlowsvalueSS
        '
        Me.PramDesc_sActuarialCashFlowsvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialCashFlowsgSS
        '
        Me.PramDesc_sActuarialCashFlowsgSS.ParameterName = "gSS"
        '
        'PramDesc_sActuarialCashFlowsisval
        '
        Me.PramDesc_sActuarialCashFlowsisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialCashFlowsForward
        '
        Me.PramDesc_sActuarialCashFlowsForward.ParameterName = "Forward"
        '
        'PramDesc_sActuarialCashFlowsTableDep
        '
        Me.PramDesc_sActuarialCashFlowsTableDep.ParameterName = "TableDep"
        '
        'PramDesc_sActuarialCashFlowsInflation
        '
        Me.PramDesc_sActuarialCashFlowsInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialCashFlowsPercSalNestEgg
        '
        Me.PramDesc_sActuarialCashFlowsPercSalNestEgg.ParameterName = "PercSalNestEgg"
        '
        'PramDesc_sActuarialCashFlowsxwedding
        '
        Me.PramDesc_sActuarialCashFlowsxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialCashFlowsxchildlimit
        '
        Me.PramDesc_sActuarialCashFlowsxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialCashFlowsxpartner
        '
        Me.PramDesc_sActuarialCashFlowsxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialCashFlowsxchild1
        '
        Me.PramDesc_sActuarialCashFlowsxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialCashFlowsxchild2
        '
        Me.PramDesc_sActuarialCashFlowsxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialCashFlowsxchild3
        '
        Me.PramDesc_sActuarialCashFlowsxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementcR
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementcR.ParameterName = "cR"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementc
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementc.ParameterName = "c"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementcSS
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementcSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementcExpen
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementcExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementSalary
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementx
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementx.ParameterName = "x"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxR
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementg
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementg.ParameterName = "g"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementgR
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementgR.ParameterName = "gR"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableNL
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementgSS
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementgSS.ParameterName = "gSS"

    End Sub
End Class
