<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusFilePath = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pictGrafik = New System.Windows.Forms.PictureBox()
        Me.PictureBoxHolderPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuArkiv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArkiv_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArkiv_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArkiv_Information = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArkiv_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArkiv_SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuArkiv_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndata_Guiden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInput_Grundata = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInput_MaterialProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInput_CrossSection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInput_CrossSectionVariations = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInput_Parameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInput_RebarLayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAvkortning = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInlagdSkjuvarmering = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_ULS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_ULS_Bending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_ULS_Shear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_SLS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_SLS_CrackControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_SLS_CrackWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_SLS_CrackWidth_Bending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Bending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Bending_Permanent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Bending_Variabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Bending_Cyclic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Shear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Shear_Permanent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Shear_Variabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_Fatigue_Shear_Cyclic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_ReductionOverSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSectionForces_ReadSectionForces_XmlFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Bending = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Bending_DesignForces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Bending_Reinforcement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Bending_ReinforcementSpecification = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Shear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Shear_DesignForces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Shear_Reinforcement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Fatigue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Fatigue_ReinforcementDSigmast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Shear_ReinforcementSketch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Report = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResults_Printsettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuResults_CopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_Support = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_Manual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_Language = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_Language_Svenska = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_Language_English = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp_LanguageSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp_License = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.buttonNew = New System.Windows.Forms.ToolStripButton()
        Me.buttonOpen = New System.Windows.Forms.ToolStripButton()
        Me.buttonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.buttonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.buttonGuiden = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.buttonGenerateRebars = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.buttonArrangeRebars = New System.Windows.Forms.ToolStripButton()
        Me.buttonArrangeStirrups = New System.Windows.Forms.ToolStripButton()
        Me.buttonShearDimParam = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.buttonReCalc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.buttonDwg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.pictGrafik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureBoxHolderPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        'PrintPreviewDialog1
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        'StatusStrip1
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusFilePath, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        'statusFilePath
        resources.ApplyResources(Me.statusFilePath, "statusFilePath")
        Me.statusFilePath.Name = "statusFilePath"
        'ToolStripStatusLabel2
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        'pictGrafik
        resources.ApplyResources(Me.pictGrafik, "pictGrafik")
        Me.pictGrafik.Name = "pictGrafik"
        Me.pictGrafik.TabStop = False
        'PictureBoxHolderPanel
        resources.ApplyResources(Me.PictureBoxHolderPanel, "PictureBoxHolderPanel")
        Me.PictureBoxHolderPanel.Controls.Add(Me.Label1)
        Me.PictureBoxHolderPanel.Controls.Add(Me.pictGrafik)
        Me.PictureBoxHolderPanel.Name = "PictureBoxHolderPanel"
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        'MenuStrip1
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArkiv, Me.mnuInput, Me.mnuSectionForces, Me.mnuResults, Me.mnuHelp})
        Me.MenuStrip1.Name = "MenuStrip1"
        'mnuArkiv
        resources.ApplyResources(Me.mnuArkiv, "mnuArkiv")
        Me.mnuArkiv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArkiv_New, Me.mnuArkiv_Open, Me.ToolStripSeparator1, Me.mnuArkiv_Information, Me.ToolStripSeparator2, Me.mnuArkiv_Save, Me.mnuArkiv_SaveAs, Me.ToolStripSeparator3, Me.mnuArkiv_Exit})
        Me.mnuArkiv.Name = "mnuArkiv"
        'mnuArkiv_New
        resources.ApplyResources(Me.mnuArkiv_New, "mnuArkiv_New")
        Me.mnuArkiv_New.Name = "mnuArkiv_New"
        'mnuArkiv_Open
        resources.ApplyResources(Me.mnuArkiv_Open, "mnuArkiv_Open")
        Me.mnuArkiv_Open.Name = "mnuArkiv_Open"
        'ToolStripSeparator1
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        'mnuArkiv_Information
        resources.ApplyResources(Me.mnuArkiv_Information, "mnuArkiv_Information")
        Me.mnuArkiv_Information.Name = "mnuArkiv_Information"
        'ToolStripSeparator2
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        'mnuArkiv_Save
        resources.ApplyResources(Me.mnuArkiv_Save, "mnuArkiv_Save")
        Me.mnuArkiv_Save.Name = "mnuArkiv_Save"
        'mnuArkiv_SaveAs
        resources.ApplyResources(Me.mnuArkiv_SaveAs, "mnuArkiv_SaveAs")
        Me.mnuArkiv_SaveAs.Name = "mnuArkiv_SaveAs"
        'ToolStripSeparator3
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        'mnuArkiv_Exit
        resources.ApplyResources(Me.mnuArkiv_Exit, "mnuArkiv_Exit")
        Me.mnuArkiv_Exit.Name = "mnuArkiv_Exit"
        'mnuInput
        resources.ApplyResources(Me.mnuInput, "mnuInput")
        Me.mnuInput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIndata_Guiden, Me.ToolStripSeparator10, Me.mnuInput_Grundata, Me.mnuInput_MaterialProperties, Me.mnuInput_CrossSection, Me.mnuInput_CrossSectionVariations, Me.mnuInput_Parameters, Me.mnuInput_RebarLayers, Me.mnuAvkortning, Me.mnuInlagdSkjuvarmering})
        Me.mnuInput.Name = "mnuInput"
        'mnuIndata_Guiden
        resources.ApplyResources(Me.mnuIndata_Guiden, "mnuIndata_Guiden")
        Me.mnuIndata_Guiden.Name = "mnuIndata_Guiden"
        'ToolStripSeparator10
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        'mnuInput_Grundata
        resources.ApplyResources(Me.mnuInput_Grundata, "mnuInput_Grundata")
        Me.mnuInput_Grundata.Name = "mnuInput_Grundata"
        'mnuInput_MaterialProperties
        resources.ApplyResources(Me.mnuInput_MaterialProperties, "mnuInput_MaterialProperties")
        Me.mnuInput_MaterialProperties.Name = "mnuInput_MaterialProperties"
        'mnuInput_CrossSection
        resources.ApplyResources(Me.mnuInput_CrossSection, "mnuInput_CrossSection")
        Me.mnuInput_CrossSection.Name = "mnuInput_CrossSection"
        'mnuInput_CrossSectionVariations
        resources.ApplyResources(Me.mnuInput_CrossSectionVariations, "mnuInput_CrossSectionVariations")
        Me.mnuInput_CrossSectionVariations.Name = "mnuInput_CrossSectionVariations"
        'mnuInput_Parameters
        resources.ApplyResources(Me.mnuInput_Parameters, "mnuInput_Parameters")
        Me.mnuInput_Parameters.Name = "mnuInput_Parameters"
        'mnuInput_RebarLayers
        resources.ApplyResources(Me.mnuInput_RebarLayers, "mnuInput_RebarLayers")
        Me.mnuInput_RebarLayers.Name = "mnuInput_RebarLayers"
        'mnuAvkortning
        resources.ApplyResources(Me.mnuAvkortning, "mnuAvkortning")
        Me.mnuAvkortning.Name = "mnuAvkortning"
        'mnuInlagdSkjuvarmering
        resources.ApplyResources(Me.mnuInlagdSkjuvarmering, "mnuInlagdSkjuvarmering")
        Me.mnuInlagdSkjuvarmering.Name = "mnuInlagdSkjuvarmering"
        'mnuSectionForces
        resources.ApplyResources(Me.mnuSectionForces, "mnuSectionForces")
        Me.mnuSectionForces.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_ULS, Me.mnuSectionForces_SLS, Me.mnuSectionForces_Fatigue, Me.mnuSectionForces_ReductionOverSupport, Me.mnuSectionForces_ReadSectionForces_XmlFormat})
        Me.mnuSectionForces.Name = "mnuSectionForces"
        'mnuSectionForces_ULS
        resources.ApplyResources(Me.mnuSectionForces_ULS, "mnuSectionForces_ULS")
        Me.mnuSectionForces_ULS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_ULS_Bending, Me.mnuSectionForces_ULS_Shear})
        Me.mnuSectionForces_ULS.Name = "mnuSectionForces_ULS"
        'mnuSectionForces_ULS_Bending
        resources.ApplyResources(Me.mnuSectionForces_ULS_Bending, "mnuSectionForces_ULS_Bending")
        Me.mnuSectionForces_ULS_Bending.Name = "mnuSectionForces_ULS_Bending"
        'mnuSectionForces_ULS_Shear
        resources.ApplyResources(Me.mnuSectionForces_ULS_Shear, "mnuSectionForces_ULS_Shear")
        Me.mnuSectionForces_ULS_Shear.Name = "mnuSectionForces_ULS_Shear"
        'mnuSectionForces_SLS
        resources.ApplyResources(Me.mnuSectionForces_SLS, "mnuSectionForces_SLS")
        Me.mnuSectionForces_SLS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_SLS_CrackControl, Me.mnuSectionForces_SLS_CrackWidth})
        Me.mnuSectionForces_SLS.Name = "mnuSectionForces_SLS"
        'mnuSectionForces_SLS_CrackControl
        resources.ApplyResources(Me.mnuSectionForces_SLS_CrackControl, "mnuSectionForces_SLS_CrackControl")
        Me.mnuSectionForces_SLS_CrackControl.Name = "mnuSectionForces_SLS_CrackControl"
        'mnuSectionForces_SLS_CrackWidth
        resources.ApplyResources(Me.mnuSectionForces_SLS_CrackWidth, "mnuSectionForces_SLS_CrackWidth")
        Me.mnuSectionForces_SLS_CrackWidth.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_SLS_CrackWidth_Bending})
        Me.mnuSectionForces_SLS_CrackWidth.Name = "mnuSectionForces_SLS_CrackWidth"
        'mnuSectionForces_SLS_CrackWidth_Bending
        resources.ApplyResources(Me.mnuSectionForces_SLS_CrackWidth_Bending, "mnuSectionForces_SLS_CrackWidth_Bending")
        Me.mnuSectionForces_SLS_CrackWidth_Bending.Name = "mnuSectionForces_SLS_CrackWidth_Bending"
        'mnuSectionForces_Fatigue
        resources.ApplyResources(Me.mnuSectionForces_Fatigue, "mnuSectionForces_Fatigue")
        Me.mnuSectionForces_Fatigue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_Fatigue_Bending, Me.mnuSectionForces_Fatigue_Shear})
        Me.mnuSectionForces_Fatigue.Name = "mnuSectionForces_Fatigue"
        'mnuSectionForces_Fatigue_Bending
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Bending, "mnuSectionForces_Fatigue_Bending")
        Me.mnuSectionForces_Fatigue_Bending.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_Fatigue_Bending_Permanent, Me.mnuSectionForces_Fatigue_Bending_Variabel, Me.mnuSectionForces_Fatigue_Bending_Cyclic})
        Me.mnuSectionForces_Fatigue_Bending.Name = "mnuSectionForces_Fatigue_Bending"
        'mnuSectionForces_Fatigue_Bending_Permanent
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Bending_Permanent, "mnuSectionForces_Fatigue_Bending_Permanent")
        Me.mnuSectionForces_Fatigue_Bending_Permanent.Name = "mnuSectionForces_Fatigue_Bending_Permanent"
        'mnuSectionForces_Fatigue_Bending_Variabel
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Bending_Variabel, "mnuSectionForces_Fatigue_Bending_Variabel")
        Me.mnuSectionForces_Fatigue_Bending_Variabel.Name = "mnuSectionForces_Fatigue_Bending_Variabel"
        'mnuSectionForces_Fatigue_Bending_Cyclic
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Bending_Cyclic, "mnuSectionForces_Fatigue_Bending_Cyclic")
        Me.mnuSectionForces_Fatigue_Bending_Cyclic.Name = "mnuSectionForces_Fatigue_Bending_Cyclic"
        'mnuSectionForces_Fatigue_Shear
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Shear, "mnuSectionForces_Fatigue_Shear")
        Me.mnuSectionForces_Fatigue_Shear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSectionForces_Fatigue_Shear_Permanent, Me.mnuSectionForces_Fatigue_Shear_Variabel, Me.mnuSectionForces_Fatigue_Shear_Cyclic})
        Me.mnuSectionForces_Fatigue_Shear.Name = "mnuSectionForces_Fatigue_Shear"
        'mnuSectionForces_Fatigue_Shear_Permanent
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Shear_Permanent, "mnuSectionForces_Fatigue_Shear_Permanent")
        Me.mnuSectionForces_Fatigue_Shear_Permanent.Name = "mnuSectionForces_Fatigue_Shear_Permanent"
        'mnuSectionForces_Fatigue_Shear_Variabel
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Shear_Variabel, "mnuSectionForces_Fatigue_Shear_Variabel")
        Me.mnuSectionForces_Fatigue_Shear_Variabel.Name = "mnuSectionForces_Fatigue_Shear_Variabel"
        'mnuSectionForces_Fatigue_Shear_Cyclic
        resources.ApplyResources(Me.mnuSectionForces_Fatigue_Shear_Cyclic, "mnuSectionForces_Fatigue_Shear_Cyclic")
        Me.mnuSectionForces_Fatigue_Shear_Cyclic.Name = "mnuSectionForces_Fatigue_Shear_Cyclic"
        'mnuSectionForces_ReductionOverSupport
        resources.ApplyResources(Me.mnuSectionForces_ReductionOverSupport, "mnuSectionForces_ReductionOverSupport")
        Me.mnuSectionForces_ReductionOverSupport.Name = "mnuSectionForces_ReductionOverSupport"
        'mnuSectionForces_ReadSectionForces_XmlFormat
        resources.ApplyResources(Me.mnuSectionForces_ReadSectionForces_XmlFormat, "mnuSectionForces_ReadSectionForces_XmlFormat")
        Me.mnuSectionForces_ReadSectionForces_XmlFormat.Name = "mnuSectionForces_ReadSectionForces_XmlFormat"
        'mnuResults
        resources.ApplyResources(Me.mnuResults, "mnuResults")
        Me.mnuResults.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResults_Bending, Me.mnuResults_Shear, Me.mnuResults_Fatigue, Me.mnuResults_Shear_ReinforcementSketch, Me.mnuResults_Report, Me.mnuResults_Printsettings, Me.ToolStripSeparator9, Me.mnuResults_CopyToClipboard})
        Me.mnuResults.Name = "mnuResults"
        'mnuResults_Bending
        resources.ApplyResources(Me.mnuResults_Bending, "mnuResults_Bending")
        Me.mnuResults_Bending.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResults_Bending_DesignForces, Me.mnuResults_Bending_Reinforcement, Me.mnuResults_Bending_ReinforcementSpecification})
        Me.mnuResults_Bending.Name = "mnuResults_Bending"
        'mnuResults_Bending_DesignForces
        resources.ApplyResources(Me.mnuResults_Bending_DesignForces, "mnuResults_Bending_DesignForces")
        Me.mnuResults_Bending_DesignForces.Name = "mnuResults_Bending_DesignForces"
        'mnuResults_Bending_Reinforcement
        resources.ApplyResources(Me.mnuResults_Bending_Reinforcement, "mnuResults_Bending_Reinforcement")
        Me.mnuResults_Bending_Reinforcement.Name = "mnuResults_Bending_Reinforcement"
        'mnuResults_Bending_ReinforcementSpecification
        resources.ApplyResources(Me.mnuResults_Bending_ReinforcementSpecification, "mnuResults_Bending_ReinforcementSpecification")
        Me.mnuResults_Bending_ReinforcementSpecification.Name = "mnuResults_Bending_ReinforcementSpecification"
        'mnuResults_Shear
        resources.ApplyResources(Me.mnuResults_Shear, "mnuResults_Shear")
        Me.mnuResults_Shear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResults_Shear_DesignForces, Me.mnuResults_Shear_Reinforcement})
        Me.mnuResults_Shear.Name = "mnuResults_Shear"
        'mnuResults_Shear_DesignForces
        resources.ApplyResources(Me.mnuResults_Shear_DesignForces, "mnuResults_Shear_DesignForces")
        Me.mnuResults_Shear_DesignForces.Name = "mnuResults_Shear_DesignForces"
        'mnuResults_Shear_Reinforcement
        resources.ApplyResources(Me.mnuResults_Shear_Reinforcement, "mnuResults_Shear_Reinforcement")
        Me.mnuResults_Shear_Reinforcement.Name = "mnuResults_Shear_Reinforcement"
        'mnuResults_Fatigue
        resources.ApplyResources(Me.mnuResults_Fatigue, "mnuResults_Fatigue")
        Me.mnuResults_Fatigue.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResults_Fatigue_ReinforcementDSigmast})
        Me.mnuResults_Fatigue.Name = "mnuResults_Fatigue"
        'mnuResults_Fatigue_ReinforcementDSigmast
        resources.ApplyResources(Me.mnuResults_Fatigue_ReinforcementDSigmast, "mnuResults_Fatigue_ReinforcementDSigmast")
        Me.mnuResults_Fatigue_ReinforcementDSigmast.Name = "mnuResults_Fatigue_ReinforcementDSigmast"
        'mnuResults_Shear_ReinforcementSketch
        resources.ApplyResources(Me.mnuResults_Shear_ReinforcementSketch, "mnuResults_Shear_ReinforcementSketch")
        Me.mnuResults_Shear_ReinforcementSketch.Name = "mnuResults_Shear_ReinforcementSketch"
        'mnuResults_Report
        resources.ApplyResources(Me.mnuResults_Report, "mnuResults_Report")
        Me.mnuResults_Report.Name = "mnuResults_Report"
        'mnuResults_Printsettings
        resources.ApplyResources(Me.mnuResults_Printsettings, "mnuResults_Printsettings")
        Me.mnuResults_Printsettings.Name = "mnuResults_Printsettings"
        'ToolStripSeparator9
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        'mnuResults_CopyToClipboard
        resources.ApplyResources(Me.mnuResults_CopyToClipboard, "mnuResults_CopyToClipboard")
        Me.mnuResults_CopyToClipboard.Name = "mnuResults_CopyToClipboard"
        'mnuHelp
        resources.ApplyResources(Me.mnuHelp, "mnuHelp")
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_About, Me.mnuHelp_Support, Me.ToolStripSeparator8, Me.mnuHelp_Manual, Me.ToolStripSeparator11, Me.mnuHelp_Language, Me.mnuHelp_LanguageSeparator, Me.mnuHelp_License})
        Me.mnuHelp.Name = "mnuHelp"
        'mnuHelp_About
        resources.ApplyResources(Me.mnuHelp_About, "mnuHelp_About")
        Me.mnuHelp_About.Name = "mnuHelp_About"
        'mnuHelp_Support
        resources.ApplyResources(Me.mnuHelp_Support, "mnuHelp_Support")
        Me.mnuHelp_Support.Name = "mnuHelp_Support"
        'ToolStripSeparator8
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        'mnuHelp_Manual
        resources.ApplyResources(Me.mnuHelp_Manual, "mnuHelp_Manual")
        Me.mnuHelp_Manual.Name = "mnuHelp_Manual"
        'ToolStripSeparator11
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        'mnuHelp_Language
        resources.ApplyResources(Me.mnuHelp_Language, "mnuHelp_Language")
        Me.mnuHelp_Language.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_Language_Svenska, Me.mnuHelp_Language_English})
        Me.mnuHelp_Language.Name = "mnuHelp_Language"
        'mnuHelp_Language_Svenska
        resources.ApplyResources(Me.mnuHelp_Language_Svenska, "mnuHelp_Language_Svenska")
        Me.mnuHelp_Language_Svenska.Name = "mnuHelp_Language_Svenska"
        'mnuHelp_Language_English
        resources.ApplyResources(Me.mnuHelp_Language_English, "mnuHelp_Language_English")
        Me.mnuHelp_Language_English.Name = "mnuHelp_Language_English"
        'mnuHelp_LanguageSeparator
        resources.ApplyResources(Me.mnuHelp_LanguageSeparator, "mnuHelp_LanguageSeparator")
        Me.mnuHelp_LanguageSeparator.Name = "mnuHelp_LanguageSeparator"
        'mnuHelp_License
        resources.ApplyResources(Me.mnuHelp_License, "mnuHelp_License")
        Me.mnuHelp_License.Name = "mnuHelp_License"
        'ToolStrip1
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.buttonNew, Me.buttonOpen, Me.buttonSave, Me.ToolStripSeparator4, Me.buttonPrint, Me.ToolStripSeparator5, Me.buttonGuiden, Me.ToolStripSeparator6, Me.buttonGenerateRebars, Me.ToolStripSeparator7, Me.buttonArrangeRebars, Me.buttonArrangeStirrups, Me.buttonShearDimParam, Me.ToolStripSeparator13, Me.buttonReCalc, Me.ToolStripSeparator15, Me.buttonDwg, Me.ToolStripSeparator14})
        Me.ToolStrip1.Name = "ToolStrip1"
        'buttonNew
        resources.ApplyResources(Me.buttonNew, "buttonNew")
        Me.buttonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonNew.Image = My.Resources.Resources.NewFile_6276
        Me.buttonNew.Name = "buttonNew"
        'buttonOpen
        resources.ApplyResources(Me.buttonOpen, "buttonOpen")
        Me.buttonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonOpen.Image = My.Resources.Resources.Open_6529
        Me.buttonOpen.Name = "buttonOpen"
        'buttonSave
        resources.ApplyResources(Me.buttonSave, "buttonSave")
        Me.buttonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonSave.Image = My.Resources.Resources.Save_6530
        Me.buttonSave.Name = "buttonSave"
        'ToolStripSeparator4
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        'buttonPrint
        resources.ApplyResources(Me.buttonPrint, "buttonPrint")
        Me.buttonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonPrint.Image = My.Resources.Resources.Print_11009
        Me.buttonPrint.Name = "buttonPrint"
        'ToolStripSeparator5
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        'buttonGuiden
        resources.ApplyResources(Me.buttonGuiden, "buttonGuiden")
        Me.buttonGuiden.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonGuiden.Name = "buttonGuiden"
        'ToolStripSeparator6
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        'buttonGenerateRebars
        resources.ApplyResources(Me.buttonGenerateRebars, "buttonGenerateRebars")
        Me.buttonGenerateRebars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonGenerateRebars.Name = "buttonGenerateRebars"
        'ToolStripSeparator7
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        'buttonArrangeRebars
        resources.ApplyResources(Me.buttonArrangeRebars, "buttonArrangeRebars")
        Me.buttonArrangeRebars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonArrangeRebars.Name = "buttonArrangeRebars"
        'buttonArrangeStirrups
        resources.ApplyResources(Me.buttonArrangeStirrups, "buttonArrangeStirrups")
        Me.buttonArrangeStirrups.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonArrangeStirrups.Name = "buttonArrangeStirrups"
        'buttonShearDimParam
        resources.ApplyResources(Me.buttonShearDimParam, "buttonShearDimParam")
        Me.buttonShearDimParam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonShearDimParam.Name = "buttonShearDimParam"
        'ToolStripSeparator13
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        'buttonReCalc
        resources.ApplyResources(Me.buttonReCalc, "buttonReCalc")
        Me.buttonReCalc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonReCalc.Name = "buttonReCalc"
        'ToolStripSeparator15
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        'buttonDwg
        resources.ApplyResources(Me.buttonDwg, "buttonDwg")
        Me.buttonDwg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.buttonDwg.Name = "buttonDwg"
        'ToolStripSeparator14
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        'frmMain
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBoxHolderPanel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmMain"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.pictGrafik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureBoxHolderPanel.ResumeLayout(False)
        Me.PictureBoxHolderPanel.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents statusFilePath As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pictGrafik As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxHolderPanel As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuArkiv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArkiv_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArkiv_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuArkiv_Information As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuArkiv_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArkiv_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuArkiv_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIndata_Guiden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInput_MaterialProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInput_CrossSection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInput_CrossSectionVariations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInput_Parameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInput_RebarLayers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_ULS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_ULS_Bending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_ULS_Shear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_SLS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_SLS_CrackControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_SLS_CrackWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_SLS_CrackWidth_Bending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Bending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Bending_Permanent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Bending_Variabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Bending_Cyclic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Shear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Shear_Permanent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Shear_Variabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_Fatigue_Shear_Cyclic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_ReductionOverSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Bending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Bending_DesignForces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Bending_Reinforcement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Bending_ReinforcementSpecification As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Shear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Shear_DesignForces As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Shear_Reinforcement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Fatigue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Fatigue_ReinforcementDSigmast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Shear_ReinforcementSketch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Report As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResults_Printsettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuResults_CopyToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_Support As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_Manual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_Language As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_Language_Svenska As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_Language_English As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp_LanguageSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelp_License As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents buttonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents buttonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents buttonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents buttonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents buttonGuiden As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents buttonGenerateRebars As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents buttonArrangeRebars As System.Windows.Forms.ToolStripButton
    Friend WithEvents buttonArrangeStirrups As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents buttonDwg As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents buttonReCalc As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents buttonShearDimParam As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuInput_Grundata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAvkortning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInlagdSkjuvarmering As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSectionForces_ReadSectionForces_XmlFormat As System.Windows.Forms.ToolStripMenuItem

End Class
