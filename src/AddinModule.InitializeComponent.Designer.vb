Partial Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Component Designer generated code "

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.SAFE = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroup1 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonMultipleValuesFormula = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxRibbonGallery3 = New AddinExpress.MSO.ADXRibbonGallery(Me.components)
        Me.AdxRibbonButton1 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxRibbonButton2 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton4 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton3 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxRibbonButtonComputationalTime = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButtonSafeFunctions = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroup3 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButton5 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton16 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton6 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton10 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator6 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton15 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator2 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton12 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton13 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGallery1 = New AddinExpress.MSO.ADXRibbonGallery(Me.components)
        Me.AdxRibbonButton17 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton18 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGallery2 = New AddinExpress.MSO.ADXRibbonGallery(Me.components)
        Me.AdxRibbonButton11 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton19 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton20 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator1 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton7 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonSeparator5 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.AdxRibbonButton8 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton9 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonButton14 = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroupLearningCenter = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonQuickIntro = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroupAbout = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.AdxRibbonButtonAbout = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TaskPanesManager = New AddinExpress.XL.ADXExcelTaskPanesManager(Me.components)
        Me.SAFETaskPane = New AddinExpress.XL.ADXExcelTaskPanesCollectionItem(Me.components)
        Me.AdxTaskPane1 = New AddinExpress.MSO.ADXTaskPane(Me.components)
        Me.ExcelCommandBarContextMenu = New AddinExpress.MSO.ADXContextMenu(Me.components)
        Me.AdxCommandBarPopup1 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.AdxCommandBarButton1 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarButton2 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarButton3 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarButton5 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarButton4 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        '
        'SAFE
        '
        Me.SAFE.Caption = "SAFE"
        Me.SAFE.Controls.Add(Me.AdxRibbonGroup1)
        Me.SAFE.Controls.Add(Me.AdxRibbonGroup3)
        Me.SAFE.Controls.Add(Me.AdxRibbonGroupLearningCenter)
        Me.SAFE.Controls.Add(Me.AdxRibbonGroupAbout)
        Me.SAFE.Id = "adxRibbonTab_aba4652a98de4a6d878ec87659e150e2"
        Me.SAFE.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonGroup1
        '
        Me.AdxRibbonGroup1.Caption = "Formulas"
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButtonMultipleValuesFormula)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonGallery3)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButtonComputationalTime)
        Me.AdxRibbonGroup1.Controls.Add(Me.AdxRibbonButtonSafeFunctions)
        Me.AdxRibbonGroup1.Id = "adxRibbonGroup_9be9b979378b4fb7a089b144216cab68"
        Me.AdxRibbonGroup1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup1.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonMultipleValuesFormula
        '
        Me.AdxRibbonButtonMultipleValuesFormula.Caption = "Multiple values formula"
        Me.AdxRibbonButtonMultipleValuesFormula.Id = "adxRibbonButton_a5566442b931448d90114ebe7390f077"
        Me.AdxRibbonButtonMultipleValuesFormula.Image = 3
        Me.AdxRibbonButtonMultipleValuesFormula.ImageList = Me.ImageList1
        Me.AdxRibbonButtonMultipleValuesFormula.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonMultipleValuesFormula.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonMultipleValuesFormula.ScreenTip = "Multiple values formula"
        Me.AdxRibbonButtonMultipleValuesFormula.ShowCaption = False
        Me.AdxRibbonButtonMultipleValuesFormula.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButtonMultipleValuesFormula.SuperTip = "Expand current cell formula to show all values returned by the function."
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "college1edited32.png")
        Me.ImageList1.Images.SetKeyName(1, "newspaper11edited32.png")
        Me.ImageList1.Images.SetKeyName(2, "newspaper11edited48.png")
        Me.ImageList1.Images.SetKeyName(3, "mvf.png")
        Me.ImageList1.Images.SetKeyName(4, "dice18editedrun.png")
        Me.ImageList1.Images.SetKeyName(5, "runeconometrics.png")
        Me.ImageList1.Images.SetKeyName(6, "database38editedYellow.png")
        Me.ImageList1.Images.SetKeyName(7, "Portfolio.png")
        Me.ImageList1.Images.SetKeyName(8, "speech-bubble65editedMenu.png")
        Me.ImageList1.Images.SetKeyName(9, "screen54.png")
        Me.ImageList1.Images.SetKeyName(10, "database38editedYellow2.png")
        '
        'AdxRibbonGallery3
        '
        Me.AdxRibbonGallery3.Caption = "Formulas in comments"
        Me.AdxRibbonGallery3.Controls.Add(Me.AdxRibbonButton1)
        Me.AdxRibbonGallery3.Controls.Add(Me.AdxRibbonButton2)
        Me.AdxRibbonGallery3.Controls.Add(Me.AdxRibbonButton4)
        Me.AdxRibbonGallery3.Controls.Add(Me.AdxRibbonButton3)
        Me.AdxRibbonGallery3.Id = "adxRibbonGallery_607233ec4792470592edf8c0c25076ba"
        Me.AdxRibbonGallery3.Image = 4
        Me.AdxRibbonGallery3.ImageList = Me.ImageList3
        Me.AdxRibbonGallery3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGallery3.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonGallery3.ScreenTip = "Formula in comments"
        Me.AdxRibbonGallery3.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonGallery3.SuperTip = "Operations using cell formulas and comments."
        '
        'AdxRibbonButton1
        '
        Me.AdxRibbonButton1.Caption = "Show formula"
        Me.AdxRibbonButton1.Id = "adxRibbonButton_5f08bc33f24742508a65fa5067c04e31"
        Me.AdxRibbonButton1.Image = 22
        Me.AdxRibbonButton1.ImageList = Me.ImageList2
        Me.AdxRibbonButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton1.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton1.ScreenTip = "Show formula"
        Me.AdxRibbonButton1.SuperTip = "Add selected cells formulas to comments. "
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "speech-bubble65editedDelete.png")
        Me.ImageList2.Images.SetKeyName(1, "speech-bubble65editedInsert.png")
        Me.ImageList2.Images.SetKeyName(2, "speech-bubble65editedShow.png")
        Me.ImageList2.Images.SetKeyName(3, "speech-bubble65editedValues.png")
        Me.ImageList2.Images.SetKeyName(4, "function.png")
        Me.ImageList2.Images.SetKeyName(5, "functiondf.png")
        Me.ImageList2.Images.SetKeyName(6, "integral.png")
        Me.ImageList2.Images.SetKeyName(7, "markowitz1.png")
        Me.ImageList2.Images.SetKeyName(8, "markowitz2.png")
        Me.ImageList2.Images.SetKeyName(9, "markowitz3.png")
        Me.ImageList2.Images.SetKeyName(10, "business155edited.png")
        Me.ImageList2.Images.SetKeyName(11, "arrow491edited.png")
        Me.ImageList2.Images.SetKeyName(12, "taurus1.png")
        Me.ImageList2.Images.SetKeyName(13, "triangular43edited.png")
        Me.ImageList2.Images.SetKeyName(14, "InsertRand.png")
        Me.ImageList2.Images.SetKeyName(15, "plus24edited.png")
        Me.ImageList2.Images.SetKeyName(16, "calendar146.png")
        Me.ImageList2.Images.SetKeyName(17, "time36.png")
        Me.ImageList2.Images.SetKeyName(18, "PasteContinueList.png")
        Me.ImageList2.Images.SetKeyName(19, "PasteFormulas.png")
        Me.ImageList2.Images.SetKeyName(20, "GroupDataType.png")
        Me.ImageList2.Images.SetKeyName(21, "RemoveFromCalendar.png")
        Me.ImageList2.Images.SetKeyName(22, "ShapeRoundedRectangularCallout.png")
        Me.ImageList2.Images.SetKeyName(23, "EquationIntegralGallery.png")
        Me.ImageList2.Images.SetKeyName(24, "sensitivity.png")
        Me.ImageList2.Images.SetKeyName(25, "FunctionInsertVisio16.png")
        '
        'AdxRibbonButton2
        '
        Me.AdxRibbonButton2.Caption = "Show formula, paste values"
        Me.AdxRibbonButton2.Id = "adxRibbonButton_739568f367d044bda10ff17d993185c1"
        Me.AdxRibbonButton2.Image = 18
        Me.AdxRibbonButton2.ImageList = Me.ImageList2
        Me.AdxRibbonButton2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton2.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton2.ScreenTip = "Show formulas and paste values"
        Me.AdxRibbonButton2.SuperTip = "Add cells formulas to comments and paste values."
        '
        'AdxRibbonButton4
        '
        Me.AdxRibbonButton4.Caption = "Paste formula"
        Me.AdxRibbonButton4.Id = "adxRibbonButton_920606fccde74371962c887313b3d9ce"
        Me.AdxRibbonButton4.Image = 19
        Me.AdxRibbonButton4.ImageList = Me.ImageList2
        Me.AdxRibbonButton4.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton4.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton4.ScreenTip = "Paste formula"
        Me.AdxRibbonButton4.SuperTip = "Insert formula in comment in selected cells."
        '
        'AdxRibbonButton3
        '
        Me.AdxRibbonButton3.Caption = "Delete"
        Me.AdxRibbonButton3.Id = "adxRibbonButton_af54cd6cd69a4376b6774c7c65102f87"
        Me.AdxRibbonButton3.Image = 21
        Me.AdxRibbonButton3.ImageList = Me.ImageList2
        Me.AdxRibbonButton3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton3.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton3.ScreenTip = "Delete comments"
        Me.AdxRibbonButton3.SuperTip = "Delete selected cells comments."
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "FunctionWizard.png")
        Me.ImageList3.Images.SetKeyName(1, "GroupListWorkflowsNew.png")
        Me.ImageList3.Images.SetKeyName(2, "ShowFormulas.ico")
        Me.ImageList3.Images.SetKeyName(3, "ShapeRoundedRectangularCallout.ico")
        Me.ImageList3.Images.SetKeyName(4, "speech-bubble65editedMenu2.png")
        '
        'AdxRibbonButtonComputationalTime
        '
        Me.AdxRibbonButtonComputationalTime.Caption = "Evaluation time"
        Me.AdxRibbonButtonComputationalTime.Id = "adxRibbonButton_e0adbea7c4394a71b793bd3980e6611a"
        Me.AdxRibbonButtonComputationalTime.Image = 1
        Me.AdxRibbonButtonComputationalTime.ImageList = Me.ImageList3
        Me.AdxRibbonButtonComputationalTime.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonComputationalTime.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonComputationalTime.ScreenTip = "Formula evaluation time"
        Me.AdxRibbonButtonComputationalTime.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButtonComputationalTime.SuperTip = "Returns the average evaluation time of the selected cell formula."
        '
        'AdxRibbonButtonSafeFunctions
        '
        Me.AdxRibbonButtonSafeFunctions.Caption = "Insert function"
        Me.AdxRibbonButtonSafeFunctions.Id = "adxRibbonButton_87ca3a5aa9584d79ad21a1c8bfda2e29"
        Me.AdxRibbonButtonSafeFunctions.Image = 0
        Me.AdxRibbonButtonSafeFunctions.ImageList = Me.ImageList3
        Me.AdxRibbonButtonSafeFunctions.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonSafeFunctions.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonSafeFunctions.ScreenTip = "Insert functions"
        Me.AdxRibbonButtonSafeFunctions.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButtonSafeFunctions.SuperTip = "Insert a Safe Toolboxes function."
        '
        'AdxRibbonGroup3
        '
        Me.AdxRibbonGroup3.Caption = "Quick"
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton5)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton16)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton6)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton10)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonSeparator6)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton15)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonSeparator2)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton12)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton13)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonGallery1)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonGallery2)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonSeparator1)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton7)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonSeparator5)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton8)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton9)
        Me.AdxRibbonGroup3.Controls.Add(Me.AdxRibbonButton14)
        Me.AdxRibbonGroup3.Id = "adxRibbonGroup_6e2d9ea44a50498ab8150d97be825324"
        Me.AdxRibbonGroup3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup3.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton5
        '
        Me.AdxRibbonButton5.Caption = "Simulate"
        Me.AdxRibbonButton5.Id = "adxRibbonButton_61b97ec3ac994f9292d1ec712214ca4e"
        Me.AdxRibbonButton5.Image = 4
        Me.AdxRibbonButton5.ImageList = Me.ImageList1
        Me.AdxRibbonButton5.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton5.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton5.ScreenTip = "Start simulation"
        Me.AdxRibbonButton5.ShowCaption = False
        Me.AdxRibbonButton5.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButton5.SuperTip = "Run a new Monte Carlo simulation."
        '
        'AdxRibbonButton16
        '
        Me.AdxRibbonButton16.Caption = "Add cells"
        Me.AdxRibbonButton16.Id = "adxRibbonButton_9946fb2ddaf24e8eb5a00ea2fc084882"
        Me.AdxRibbonButton16.Image = 15
        Me.AdxRibbonButton16.ImageList = Me.ImageList2
        Me.AdxRibbonButton16.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton16.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton16.ScreenTip = "Add cells to simulations set"
        Me.AdxRibbonButton16.SuperTip = "Make selected cells trackable by simulations."
        '
        'AdxRibbonButton6
        '
        Me.AdxRibbonButton6.Caption = "Insert"
        Me.AdxRibbonButton6.Id = "adxRibbonButton_07ba38e85a23407fb6120f4147ea237b"
        Me.AdxRibbonButton6.Image = 14
        Me.AdxRibbonButton6.ImageList = Me.ImageList2
        Me.AdxRibbonButton6.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton6.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton6.ScreenTip = "Insert random variable"
        Me.AdxRibbonButton6.SuperTip = "Insert a new random variable"
        '
        'AdxRibbonButton10
        '
        Me.AdxRibbonButton10.Caption = "Fit"
        Me.AdxRibbonButton10.Id = "adxRibbonButton_57fb7e55cd3a4febb7c1fa0a8591f9ea"
        Me.AdxRibbonButton10.Image = 20
        Me.AdxRibbonButton10.ImageList = Me.ImageList2
        Me.AdxRibbonButton10.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton10.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton10.ScreenTip = "Distribution fit"
        Me.AdxRibbonButton10.SuperTip = "Fit a distribution to selected cells data"
        '
        'AdxRibbonSeparator6
        '
        Me.AdxRibbonSeparator6.Id = "adxRibbonSeparator_50a452ecfa5a489f99f63a402d29a463"
        Me.AdxRibbonSeparator6.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton15
        '
        Me.AdxRibbonButton15.Caption = "Actuarial table"
        Me.AdxRibbonButton15.Id = "adxRibbonButton_afd82e6dedcc482cb3af680a83a226cf"
        Me.AdxRibbonButton15.Image = 10
        Me.AdxRibbonButton15.ImageList = Me.ImageList1
        Me.AdxRibbonButton15.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton15.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton15.ScreenTip = "Actuarial table"
        Me.AdxRibbonButton15.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButton15.SuperTip = "View actuarial table selected in the Actuarial Task Pane."
        '
        'AdxRibbonSeparator2
        '
        Me.AdxRibbonSeparator2.Id = "adxRibbonSeparator_5d11820ca43044d2aba78898c67b1bf3"
        Me.AdxRibbonSeparator2.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton12
        '
        Me.AdxRibbonButton12.Caption = "Financial schedule"
        Me.AdxRibbonButton12.Id = "adxRibbonButton_764334c68abe4e2a84c9fed597ccaf0c"
        Me.AdxRibbonButton12.Image = 10
        Me.AdxRibbonButton12.ImageList = Me.ImageList2
        Me.AdxRibbonButton12.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton12.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton12.ScreenTip = "Financial schedule"
        Me.AdxRibbonButton12.SuperTip = "Insert a new amortization or accumulation balance sheet. "
        '
        'AdxRibbonButton13
        '
        Me.AdxRibbonButton13.Caption = "Conversion tool"
        Me.AdxRibbonButton13.Id = "adxRibbonButton_ecc35572cca7490ba8307795bac3f0ff"
        Me.AdxRibbonButton13.Image = 11
        Me.AdxRibbonButton13.ImageList = Me.ImageList2
        Me.AdxRibbonButton13.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton13.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton13.ScreenTip = "Conversion tool"
        Me.AdxRibbonButton13.SuperTip = "Interest rates conversion facilities."
        '
        'AdxRibbonGallery1
        '
        Me.AdxRibbonGallery1.Caption = "Stock quotes"
        Me.AdxRibbonGallery1.Controls.Add(Me.AdxRibbonButton17)
        Me.AdxRibbonGallery1.Controls.Add(Me.AdxRibbonButton18)
        Me.AdxRibbonGallery1.Id = "adxRibbonGallery_1a13eb0ef4c94707b7c21120095205c7"
        Me.AdxRibbonGallery1.Image = 12
        Me.AdxRibbonGallery1.ImageList = Me.ImageList2
        Me.AdxRibbonGallery1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGallery1.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonGallery1.ScreenTip = "Stock quotes"
        Me.AdxRibbonGallery1.SuperTip = "Get historical or real time stock quotes from provider."
        '
        'AdxRibbonButton17
        '
        Me.AdxRibbonButton17.Caption = "Historical"
        Me.AdxRibbonButton17.Id = "adxRibbonButton_e012347e14584fa1966199309b8217c3"
        Me.AdxRibbonButton17.Image = 16
        Me.AdxRibbonButton17.ImageList = Me.ImageList2
        Me.AdxRibbonButton17.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton17.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton17.ScreenTip = "Historical quotes"
        Me.AdxRibbonButton17.SuperTip = "Get historical stock quotes from provider."
        '
        'AdxRibbonButton18
        '
        Me.AdxRibbonButton18.Caption = "Real time"
        Me.AdxRibbonButton18.Id = "adxRibbonButton_553ea6a5245c4a67bc9e0df32a1046da"
        Me.AdxRibbonButton18.Image = 17
        Me.AdxRibbonButton18.ImageList = Me.ImageList2
        Me.AdxRibbonButton18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton18.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton18.ScreenTip = "Real time quotes"
        Me.AdxRibbonButton18.SuperTip = "Get real time stock quotes from provider."
        '
        'AdxRibbonGallery2
        '
        Me.AdxRibbonGallery2.Caption = "Portfolio selection"
        Me.AdxRibbonGallery2.Controls.Add(Me.AdxRibbonButton11)
        Me.AdxRibbonGallery2.Controls.Add(Me.AdxRibbonButton19)
        Me.AdxRibbonGallery2.Controls.Add(Me.AdxRibbonButton20)
        Me.AdxRibbonGallery2.Id = "adxRibbonGallery_76ce22717113480e9b6d33a40b0fb129"
        Me.AdxRibbonGallery2.Image = 7
        Me.AdxRibbonGallery2.ImageList = Me.ImageList1
        Me.AdxRibbonGallery2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGallery2.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonGallery2.ScreenTip = "Portfolio selection"
        Me.AdxRibbonGallery2.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonGallery2.SuperTip = "Fit an efficient frontier to data under various frameworks."
        '
        'AdxRibbonButton11
        '
        Me.AdxRibbonButton11.Caption = "Markowitz"
        Me.AdxRibbonButton11.Id = "adxRibbonButton_d10005da6487482c90c38d337777f5ce"
        Me.AdxRibbonButton11.Image = 7
        Me.AdxRibbonButton11.ImageList = Me.ImageList2
        Me.AdxRibbonButton11.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton11.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton11.ScreenTip = "Markowitz portfolio selection"
        Me.AdxRibbonButton11.SuperTip = "Fit an efficient frontier to data under Markowitz Mean-Variance framework."
        '
        'AdxRibbonButton19
        '
        Me.AdxRibbonButton19.Caption = "Mean-CVaR"
        Me.AdxRibbonButton19.Id = "adxRibbonButton_07d8d5950fde49cb91c032ad8416c624"
        Me.AdxRibbonButton19.Image = 9
        Me.AdxRibbonButton19.ImageList = Me.ImageList2
        Me.AdxRibbonButton19.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton19.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton19.ScreenTip = "Mean-CVaR portfolio selection"
        Me.AdxRibbonButton19.SuperTip = "Fit an efficient frontier to data under Mean-CVaR framework."
        '
        'AdxRibbonButton20
        '
        Me.AdxRibbonButton20.Caption = "Black-Litterman"
        Me.AdxRibbonButton20.Id = "adxRibbonButton_190c7b868c3c49399b2c6cfad0d58b12"
        Me.AdxRibbonButton20.Image = 8
        Me.AdxRibbonButton20.ImageList = Me.ImageList2
        Me.AdxRibbonButton20.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton20.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton20.ScreenTip = "Black-Litterman portfolio selection"
        Me.AdxRibbonButton20.SuperTip = "Fit an efficient frontier to data under Black-Litterman framework."
        '
        'AdxRibbonSeparator1
        '
        Me.AdxRibbonSeparator1.Id = "adxRibbonSeparator_70b62e42d5984c29885a6cca29038840"
        Me.AdxRibbonSeparator1.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton7
        '
        Me.AdxRibbonButton7.Caption = "Econometric model"
        Me.AdxRibbonButton7.Id = "adxRibbonButton_774ac4aa855c43fcab8f0c41a178428c"
        Me.AdxRibbonButton7.Image = 5
        Me.AdxRibbonButton7.ImageList = Me.ImageList1
        Me.AdxRibbonButton7.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton7.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton7.ScreenTip = "Econometric model"
        Me.AdxRibbonButton7.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButton7.SuperTip = "Run the model in the econometrics command window."
        '
        'AdxRibbonSeparator5
        '
        Me.AdxRibbonSeparator5.Id = "adxRibbonSeparator_b4f5559aec214443bd1bf1108f8f7359"
        Me.AdxRibbonSeparator5.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButton8
        '
        Me.AdxRibbonButton8.Caption = "Level curve"
        Me.AdxRibbonButton8.Id = "adxRibbonButton_d6b603dbe8964a759dfee334fe32b1d9"
        Me.AdxRibbonButton8.Image = 25
        Me.AdxRibbonButton8.ImageList = Me.ImageList2
        Me.AdxRibbonButton8.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton8.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton8.ScreenTip = "Plot level curve"
        Me.AdxRibbonButton8.SuperTip = "Plot the selected cell formula over a defined interval."
        '
        'AdxRibbonButton9
        '
        Me.AdxRibbonButton9.Caption = "Sensitivity"
        Me.AdxRibbonButton9.Id = "adxRibbonButton_58fe21af38154dca9968724b9f3595fa"
        Me.AdxRibbonButton9.Image = 24
        Me.AdxRibbonButton9.ImageList = Me.ImageList2
        Me.AdxRibbonButton9.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton9.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton9.ScreenTip = "Sensitivity tool"
        Me.AdxRibbonButton9.SuperTip = "Get the target cell sensitivity to changes in their dependents."
        '
        'AdxRibbonButton14
        '
        Me.AdxRibbonButton14.Caption = "Integrate"
        Me.AdxRibbonButton14.Id = "adxRibbonButton_7c17c7e75d5f442eb1bb3df9c69aa52a"
        Me.AdxRibbonButton14.Image = 23
        Me.AdxRibbonButton14.ImageList = Me.ImageList2
        Me.AdxRibbonButton14.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButton14.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButton14.ScreenTip = "Integral calculation"
        Me.AdxRibbonButton14.SuperTip = "Integrate target formula in cell over a defined interval."
        '
        'AdxRibbonGroupLearningCenter
        '
        Me.AdxRibbonGroupLearningCenter.Caption = "Learning Center"
        Me.AdxRibbonGroupLearningCenter.Controls.Add(Me.AdxRibbonButtonQuickIntro)
        Me.AdxRibbonGroupLearningCenter.Id = "adxRibbonGroup_7a6e7b6902f04c65a95a86469300ad72"
        Me.AdxRibbonGroupLearningCenter.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupLearningCenter.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonQuickIntro
        '
        Me.AdxRibbonButtonQuickIntro.Caption = "HELP"
        Me.AdxRibbonButtonQuickIntro.Id = "adxRibbonButton_34c64ed435c04303b5434341e45ebcad"
        Me.AdxRibbonButtonQuickIntro.Image = 0
        Me.AdxRibbonButtonQuickIntro.ImageList = Me.ImageList1
        Me.AdxRibbonButtonQuickIntro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonQuickIntro.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonQuickIntro.ScreenTip = "Online help"
        Me.AdxRibbonButtonQuickIntro.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButtonQuickIntro.SuperTip = "Navigate to SAFE TOOLBOXES help pages."
        '
        'AdxRibbonGroupAbout
        '
        Me.AdxRibbonGroupAbout.Caption = "About"
        Me.AdxRibbonGroupAbout.Controls.Add(Me.AdxRibbonButtonAbout)
        Me.AdxRibbonGroupAbout.Id = "adxRibbonGroup_2eb0503b787b4a50acfa5f709ef34a81"
        Me.AdxRibbonGroupAbout.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroupAbout.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonButtonAbout
        '
        Me.AdxRibbonButtonAbout.Caption = "SAFE TOOLBOXES"
        Me.AdxRibbonButtonAbout.Id = "adxRibbonButton_883b43603b1b46e0baf0891757fe895e"
        Me.AdxRibbonButtonAbout.Image = 2
        Me.AdxRibbonButtonAbout.ImageList = Me.ImageList1
        Me.AdxRibbonButtonAbout.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonButtonAbout.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonButtonAbout.ScreenTip = "About"
        Me.AdxRibbonButtonAbout.ShowCaption = False
        Me.AdxRibbonButtonAbout.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.AdxRibbonButtonAbout.SuperTip = "About SAFE TOOLBOXES"
        '
        'TaskPanesManager
        '
        Me.TaskPanesManager.Items.Add(Me.SAFETaskPane)
        Me.TaskPanesManager.SetOwner(Me)
        '
        'SAFETaskPane
        '
        Me.SAFETaskPane.AllowedDropPositions = CType(12, AddinExpress.XL.ADXExcelAllowedDropPositions)
        Me.SAFETaskPane.AlwaysShowHeader = True
        Me.SAFETaskPane.IsDragDropAllowed = True
        Me.SAFETaskPane.Position = CType(3, AddinExpress.XL.ADXExcelTaskPanePosition)
        Me.SAFETaskPane.TaskPaneClassName = "SAFE.SAFETaskPane"
        Me.SAFETaskPane.UseOfficeThemeForBackground = True
        '
        'AdxTaskPane1
        '
        Me.AdxTaskPane1.ControlProgID = ""
        '
        'ExcelCommandBarContextMenu
        '
        Me.ExcelCommandBarContextMenu.CommandBarName = "Cell"
        Me.ExcelCommandBarContextMenu.CommandBarTag = "2c6b2440-2c87-4525-a5a2-d92d27ad4846"
        Me.ExcelCommandBarContextMenu.Controls.Add(Me.AdxCommandBarPopup1)
        Me.ExcelCommandBarContextMenu.Controls.Add(Me.AdxCommandBarButton4)
        Me.ExcelCommandBarContextMenu.SupportedApp = AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
        Me.ExcelCommandBarContextMenu.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
        Me.ExcelCommandBarContextMenu.Temporary = True
        Me.ExcelCommandBarContextMenu.UpdateCounter = 16
        '
        'AdxCommandBarPopup1
        '
        Me.AdxCommandBarPopup1.Caption = "Comments and Formulas"
        Me.AdxCommandBarPopup1.Controls.Add(Me.AdxCommandBarButton1)
        Me.AdxCommandBarPopup1.Controls.Add(Me.AdxCommandBarButton2)
        Me.AdxCommandBarPopup1.Controls.Add(Me.AdxCommandBarButton3)
        Me.AdxCommandBarPopup1.Controls.Add(Me.AdxCommandBarButton5)
        Me.AdxCommandBarPopup1.ControlTag = "12d953cf-7f6e-4ed6-b244-16ac8e87a194"
        Me.AdxCommandBarPopup1.Temporary = True
        Me.AdxCommandBarPopup1.UpdateCounter = 4
        '
        'AdxCommandBarButton1
        '
        Me.AdxCommandBarButton1.Caption = "Show formula"
        Me.AdxCommandBarButton1.ControlTag = "c90376d7-2aa9-4ada-839a-65a6820d7a12"
        Me.AdxCommandBarButton1.Image = 22
        Me.AdxCommandBarButton1.ImageList = Me.ImageList2
        Me.AdxCommandBarButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButton1.Temporary = True
        Me.AdxCommandBarButton1.TooltipText = "Show the formulas of each selected cell."
        Me.AdxCommandBarButton1.UpdateCounter = 16
        '
        'AdxCommandBarButton2
        '
        Me.AdxCommandBarButton2.Caption = "Show formula and paste values"
        Me.AdxCommandBarButton2.ControlTag = "f559b00c-5f41-4dbc-8f35-591986224ef7"
        Me.AdxCommandBarButton2.Image = 18
        Me.AdxCommandBarButton2.ImageList = Me.ImageList2
        Me.AdxCommandBarButton2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButton2.Temporary = True
        Me.AdxCommandBarButton2.TooltipText = "Show the formulas and paste values for each cell."
        Me.AdxCommandBarButton2.UpdateCounter = 8
        '
        'AdxCommandBarButton3
        '
        Me.AdxCommandBarButton3.Caption = "Paste formula"
        Me.AdxCommandBarButton3.ControlTag = "e8ef873c-edae-4ad1-99f8-c5cfeb365e85"
        Me.AdxCommandBarButton3.Image = 19
        Me.AdxCommandBarButton3.ImageList = Me.ImageList2
        Me.AdxCommandBarButton3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButton3.Temporary = True
        Me.AdxCommandBarButton3.TooltipText = "Paste the formula in comment on cell and delete the comment. "
        Me.AdxCommandBarButton3.UpdateCounter = 9
        '
        'AdxCommandBarButton5
        '
        Me.AdxCommandBarButton5.Caption = "Delete comments"
        Me.AdxCommandBarButton5.ControlTag = "d0ab25d5-19f3-46b9-932e-fccada7c96fa"
        Me.AdxCommandBarButton5.Image = 21
        Me.AdxCommandBarButton5.ImageList = Me.ImageList2
        Me.AdxCommandBarButton5.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButton5.Temporary = True
        Me.AdxCommandBarButton5.TooltipText = "Delete all comments in selected range."
        Me.AdxCommandBarButton5.UpdateCounter = 8
        '
        'AdxCommandBarButton4
        '
        Me.AdxCommandBarButton4.Caption = "Multiple Values Formula"
        Me.AdxCommandBarButton4.ControlTag = "edcaf449-961d-4e0d-81b5-0b3a5fc5739f"
        Me.AdxCommandBarButton4.Image = 3
        Me.AdxCommandBarButton4.ImageList = Me.ImageList1
        Me.AdxCommandBarButton4.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButton4.Temporary = True
        Me.AdxCommandBarButton4.TooltipText = "Expand the region to return the results from multiple values formula."
        Me.AdxCommandBarButton4.UpdateCounter = 18
        '
        'AddinModule
        '
        Me.AddinName = "SAFE"
        Me.HandleShortcuts = True
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
        Me.TaskPanes.Add(Me.AdxTaskPane1)

    End Sub

#End Region

End Class
