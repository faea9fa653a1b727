''' <summary>
''' The main window shows the construction model in a zoomable picture box and edits the model
''' through modal dialogs opened from menus, the toolbar and right-clicks on the drawing. After most
''' edits, Modifierad runs the model check, requests a repaint and refreshes the menus. Paint then
''' passes drawObjects to Graphics.CreateMain through DrawGraphics and plots each entry. The mouse
''' handlers read the same list for tooltips and hit tests. zoom is created in Load and used by
''' Paint, DrawGraphics and both mouse handlers. m_bEnableMouseMove keeps tooltip lookups off until
''' a paint pass has finished.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Handed to Graphics.CreateMain on each redraw and then plotted entry by entry. The tooltip
    ''' and right-click handlers search this same list, so hit testing matches what the last paint
    ''' drew.
    ''' </summary>
    Private drawObjects As List(Of clsDrawObject) = New List(Of clsDrawObject)()
    ''' <summary>
    ''' A single ToolTip instance is reused for pictGrafik; its text is replaced whenever the mouse
    ''' moves to a new position.
    ''' </summary>
    Private ToolTipText As ToolTip = New ToolTip()
    ''' <summary>
    ''' Backing field for the write-only ReadSectionForces property.
    ''' </summary>
    Private m_bReadSectionForces As Boolean = False
    ''' <summary>
    ''' False from the start of DrawGraphics until Paint has plotted every object. The mouse-move
    ''' handler skips the tooltip lookup while it is False.
    ''' </summary>
    Private m_bEnableMouseMove As Boolean = False
    ''' <summary>
    ''' One-shot flag: SetDlgBetong applies its edge settings only the first time it runs.
    ''' </summary>
    Private m_bSetDlgBetong As Boolean = True
    ''' <summary>
    ''' Selects the view. exz and exy lead to different right-click actions and clipboard modes, and
    ''' buttonShearDimParam is only enabled in exz.
    ''' </summary>
    Private eShowGraphics As enumShowGraphic = enumShowGraphic.exz

    ''' <summary>
    ''' Created in Load. Paint, DrawGraphics and the mouse handlers all read its zoom factor or
    ''' offsets, so it must exist before the first paint.
    ''' </summary>
    Private zoom As clsZoomPictureBox
    ''' <summary>
    ''' Vertical space kept free for the rest of the form. Resize subtracts it from the form height,
    ''' and zoom receives the same value.
    ''' </summary>
    Private panelHeight As Integer = 120

    Public Sub New()
        InitializeComponent()
        Me.pictGrafik.BackColor = Color.LightGray
        Me.Text = Application.ProductName
        ' The licence check runs in the constructor, so it finishes before Load creates the zoom
        ' helper and draws anything.
        synolorApp.frm.CheckLicensStatus(Me, dlgLicens)
    End Sub

    Private Sub InitMessageLabel()
        ' Matching the canvas colour makes the label read as text on the drawing.
        ' UpdateTextTooltip later refreshes its text from the same ToolTipMsg source.
        Me.Label1.BackColor = Me.pictGrafik.BackColor
        Me.Label1.ForeColor = Color.DarkBlue
        Me.Label1.Font = New Font("Segoe UI", 9, FontStyle.Regular)
        Me.Label1.Text = synolorApp.Construction.ToolTipMsg
    End Sub

    Private Sub UpdateTextTooltip()
        Me.Label1.Text = synolorApp.Construction.ToolTipMsg
    End Sub

    ''' <summary>
    ''' Order matters here. Clearing first wipes the previous frame. The zoom transform is set
    ''' before anything is plotted, so objects drawn in model units come out scaled. DrawGraphics
    ''' runs before the loop, so the list reflects the current model.
    ''' </summary>
    Private Sub pictGrafik_Paint(sender As Object, e As PaintEventArgs) Handles pictGrafik.Paint
        e.Graphics.Clear(Color.LightGray)
        zoom.ScaleTransform(e.Graphics)
        DrawGraphics()

        For Each drw As clsDrawObject In drawObjects
            drw.Plot(e.Graphics, True, False)
        Next
        ' The list is complete at this point, so mouse moves may query it again.
        m_bEnableMouseMove = True
        ' The menus follow the model after every redraw, also when only Invalidate ran (after a
        ' section-force file was read or a recalculation).
        EnableMenus()
    End Sub

    ''' <summary>
    ''' Opens the same section-force dialog as the XML menu item. Unlike that handler, it does not
    ''' repaint or update the caption afterwards.
    ''' </summary>
    Public Sub ReadFile()
        synolorApp.frm.ShowDlgModal(Me, dlgLasSnittkrafter)
    End Sub

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        synolorApp.frm.MeGetSize(Me)
        EnableMenus()
        InitMessageLabel()
        ' The zoom helper is built here, after EnableMenus and InitMessageLabel, neither of which
        ' uses it. It is built before the Invalidate below, because Paint calls
        ' zoom.ScaleTransform.
        zoom = New clsZoomPictureBox(pictGrafik, PictureBoxHolderPanel, 1.0F, 0.07F)

        zoom.pictBoxHolderPanelHeight = panelHeight
        zoom.InitializeMouseHandlers()
        pictGrafik.Invalidate()

        ' The language menu and its separator start hidden.
        ShowLanguageMenu(False)
    End Sub

    ''' <summary>
    ''' Called before each display of dlgBetong, from the guide and from the menu. Because the flag
    ''' is cleared after the first pass, the three edge settings are applied once per form lifetime,
    ''' and later changes made in the dialog are not overwritten.
    ''' </summary>
    Public Sub SetDlgBetong()
        If m_bSetDlgBetong Then
            dlgBetong.SetArmeringKantMed(enumKant.eok, True)
            dlgBetong.SetArmeringKantMed(enumKant.euk, True)
            dlgBetong.SetArmeringKantMed(enumKant.ebyg, True)
            m_bSetDlgBetong = False
        End If
    End Sub

    Public WriteOnly Property ReadSectionForces() As Boolean
        Set(value As Boolean)
            ' The setter only stores the flag; the form does nothing else with it.
            m_bReadSectionForces = value
        End Set
    End Property

    ''' <summary>
    ''' Although named ResizeEnd, this handles Resize, so it runs on every size change. Example: a
    ''' 1000 x 800 form gives a 960 x 680 picture box (40 px side margin, 120 px from panelHeight).
    ''' The holder panel is set to the same size.
    ''' </summary>
    Private Sub frmMain_ResizeEnd(sender As Object, e As EventArgs) Handles Me.Resize
        pictGrafik.Width = Me.Width - 40
        pictGrafik.Height = Me.Height - panelHeight
        PictureBoxHolderPanel.Width = pictGrafik.Width
        PictureBoxHolderPanel.Height = pictGrafik.Height

        ' The caption and status bar are refreshed with the current file name, then a redraw is
        ' requested at the new size.
        synolorApp.frm.SetCaptionAndStatusBar(Me, Me.StatusStrip1, synolorApp.Construction.ReadBrigadeFile.FileName)
        Me.pictGrafik.Invalidate()
    End Sub

    ''' <summary>
    ''' Passes the picture size, the zoom offsets truncated to Integer, the zoom factor and
    ''' drawObjects to CreateMain. When the construction is not Valid, the list is left as it was,
    ''' and Paint plots whatever it still holds.
    ''' </summary>
    Private Sub DrawGraphics()
        Dim width As Integer = Me.pictGrafik.Width
        Dim height As Integer = Me.pictGrafik.Height

        ' Set back to True only at the end of Paint, after every object has been plotted.
        m_bEnableMouseMove = False
        If synolorApp.Construction.Valid Then
            ' An exception from CreateMain is caught here, so Paint still goes on to plot the list
            ' and re-enable mouse moves.
            Try
                synolorApp.Construction.Graphics.CreateMain(eShowGraphics, width, height,
                                                        CInt(zoom.Imgx), CInt(zoom.Imgy), zoom.zoom, drawObjects)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The shared post-edit step, used after nearly every dialog. It shows the wait cursor during
    ''' CheckModifierad(False), then repaints and updates the menus. The recalculate button calls
    ''' the same check with True instead.
    ''' </summary>
    Private Sub Modifierad()
        Me.Cursor = Cursors.WaitCursor
        synolorApp.Construction.CheckModifierad(False)
        Me.Cursor = Cursors.Default
        Me.pictGrafik.Invalidate()
        EnableMenus()
    End Sub

    Private Sub mnuArkiv_Open_Click(sender As System.Object, e As System.EventArgs) Handles mnuArkiv_Open.Click
        OpenFile()
    End Sub

    Private Sub OpenFile()
        ' The wait cursor set here is reset to Default inside Modifierad.
        Me.Cursor = Cursors.WaitCursor
        synolorApp.OpenInputfile()
        synolorApp.frm.SetCaptionAndStatusBar(Me, Me.StatusStrip1, synolorApp.Construction.ReadBrigadeFile.FileName)
        Modifierad()
        ' The zoom is reset only after the new file's model has been checked and a repaint
        ' requested.
        zoom.reset(Single.MinValue)
    End Sub

    Private Sub mnuArkiv_Save_Click(sender As System.Object, e As System.EventArgs) Handles mnuArkiv_Save.Click
        SaveFile()
    End Sub

    ''' <summary>
    ''' Saves the input file, then the construction's file with False. Save As passes True and also
    ''' refreshes the caption, because the file name may have changed.
    ''' </summary>
    Private Sub SaveFile()
        synolorApp.SaveInputfile()
        synolorApp.Construction.SaveBrigadeFile(False)
    End Sub

    Private Sub mnuArkiv_SaveAs_Click(sender As System.Object, e As System.EventArgs) Handles mnuArkiv_SaveAs.Click
        synolorApp.SaveAsInputfile(Nothing)
        synolorApp.Construction.SaveBrigadeFile(True)
        synolorApp.frm.SetCaptionAndStatusBar(Me, Me.StatusStrip1, synolorApp.Construction.ReadBrigadeFile.FileName)
    End Sub

    Private Sub mnuArkiv_Information_Click(sender As System.Object, e As System.EventArgs) Handles mnuArkiv_Information.Click
        synolorApp.frm.ShowDlgModal(Me, dlgInformation)
    End Sub

    Private Sub mnuArkiv_Exit_Click(sender As System.Object, e As System.EventArgs) Handles mnuArkiv_Exit.Click
        End
    End Sub

    Private Sub mnuIndata_Guiden_Click(sender As System.Object, e As System.EventArgs) Handles mnuIndata_Guiden.Click
        Guiden()
    End Sub

    ''' <summary>
    ''' A step machine over the guide dialogs. Each dialog's Status moves one step back (ePrevious),
    ''' one step forward (eNext) or stops the guide (eBreak). Any other status shows the same step
    ''' again. Previous on the first step gives 0, which ends the loop.
    ''' </summary>
    Private Sub Guiden()
        Dim dialogStatus As enumDialogStatus

        Dim stepIndex = 1
        ' BeginGuide and EndGuide bracket the whole walk. Modifierad runs once at the end rather
        ' than after each step.
        synolorApp.frm.BeginGuide()
        While (stepIndex > 0 And stepIndex < 6)
            Select Case stepIndex
                Case 1
                    synolorApp.frm.ShowDlgModal(Me, dlgGrunddata)
                    dialogStatus = dlgGrunddata.Status
                Case 2
                    Me.SetDlgBetong()
                    synolorApp.frm.ShowDlgModal(Me, dlgBetong)
                    dialogStatus = dlgBetong.Status
                Case 3
                    ' The dialog receives the construction's Tvarsnitt object before it is shown,
                    ' the same way the cross-section menu handler does it.
                    dlgTvarsnitt.Tvarsnitt = synolorApp.Construction.Tvarsnitt
                    synolorApp.frm.ShowDlgModal(Me, dlgTvarsnitt)
                    dialogStatus = dlgTvarsnitt.Status
                Case 4
                    ' When this menu item is disabled, dialogStatus keeps the previous step's
                    ' value, so step 4 is skipped in the direction of travel. Example: Next on
                    ' step 3 passes through 4 to 5. Previous on step 5 passes through 4 back to 3.
                    If mnuInput_CrossSectionVariations.Enabled Then
                        synolorApp.frm.ShowDlgModal(Me, dlgGeometri)
                        dialogStatus = dlgGeometri.Status
                    End If
                Case 5
                    ' Fatigue input is always shown when the dialog is opened from the guide or
                    ' from the menu.
                    dlgParam.ShowFatigue = True
                    synolorApp.frm.ShowDlgModal(Me, dlgParam)
                    dialogStatus = dlgParam.Status
                Case 6
                    synolorApp.frm.ShowDlgModal(Me, dlgAntalJarnPerLager)
                    dialogStatus = dlgAntalJarnPerLager.Status
            End Select

            Select Case dialogStatus
                Case enumDialogStatus.ePrevious
                    stepIndex -= 1
                Case enumDialogStatus.eNext
                    stepIndex += 1
                Case enumDialogStatus.eBreak
                    Exit While
            End Select
        End While

        synolorApp.frm.EndGuide()
        Modifierad()
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name. Items that open editing dialogs or diagrams call
    ''' Modifierad afterwards. Open, Save, Print and Dwg do not.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case buttonOpen.Name
                OpenFile()

            Case buttonSave.Name
                SaveFile()

            Case buttonPrint.Name
                PreViewReport()

            Case buttonGuiden.Name
                Guiden()

            Case buttonGenerateRebars.Name
                GenAsBojning()
                Modifierad()

            Case buttonArrangeRebars.Name
                synolorApp.frm.ShowDiagram(Me, frmAsDiagram)
                Modifierad()

            Case buttonArrangeStirrups.Name
                synolorApp.frm.ShowDiagram(Me, frmSkjuvarmeringsbehov)
                Modifierad()

            Case buttonDwg.Name
                synolorApp.Construction.ShowDxf()

            Case buttonReCalc.Name
                ' Recalculates with True and only requests a repaint. The menus are then updated
                ' from Paint.
                synolorApp.Construction.CheckModifierad(True)
                Me.pictGrafik.Invalidate()

            Case buttonShearDimParam.Name
                ' The dialog edits the current reinforcement's shear-dimension list directly.
                dlgSheardim.ShearDimList = synolorApp.Construction.CurrentReinforcment.ShearDimList
                synolorApp.frm.ShowDlgModal(Me, dlgSheardim)
                Modifierad()
        End Select
    End Sub

    ''' <summary>
    ''' Does nothing when the construction is not Valid. When the dialog reports Generated, the
    ''' bending-reinforcement diagram opens right away.
    ''' </summary>
    Private Sub GenAsBojning()
        If synolorApp.Construction.Valid Then
            dlgGenAsBojning.AsBojning = synolorApp.Construction.CurrentReinforcment.AsBending
            synolorApp.frm.ShowDlgModal(Me, dlgGenAsBojning)

            If dlgGenAsBojning.Generated Then
                synolorApp.frm.ShowDiagram(Me, frmAsDiagram)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog is opened, and Modifierad runs, only for a Valid construction. The stirrup
    ''' handler below follows the same pattern.
    ''' </summary>
    Private Sub mnuAvkortning_Click() Handles mnuAvkortning.Click
        If synolorApp.Construction.Valid Then
            dlgAsBojning.AsBending = synolorApp.Construction.CurrentReinforcment.AsBending
            synolorApp.frm.ShowDlgModal(Me, dlgAsBojning)
            Modifierad()
        End If
    End Sub

    Private Sub mnuInlagdSkjuvarmering_Click() Handles mnuInlagdSkjuvarmering.Click
        If synolorApp.Construction.Valid Then
            dlgAsSkjuvning.AsSkjuvning = synolorApp.Construction.CurrentReinforcment.AsShear
            synolorApp.frm.ShowDlgModal(Me, dlgAsSkjuvning)
            Modifierad()
        End If
    End Sub

    Private Sub mnuHelp_About_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp_About.Click
        synolorApp.frm.ShowDlgModal(Me, dlgAbout)
        Me.pictGrafik.Invalidate()
    End Sub

    Private Sub mnuHelp_Support_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp_Support.Click
        synolorApp.frm.ShowDlgModal(Me, dlgArende)
    End Sub

    ''' <summary>
    ''' Switches the graphics target to the printer and initialises the diagram before the preview
    ''' dialog is opened.
    ''' </summary>
    Private Sub PreViewReport()
        With synolorApp.Construction.Graphics
            .Diagram = enumGraphics.ePrinter
            .InitDiagram()
        End With
        synolorPrintPreviewDialog.PreViewReport(Me, 10)
    End Sub

    Private Sub mnuInput_Grundata_Click(sender As System.Object, e As System.EventArgs) Handles mnuInput_Grundata.Click
        synolorApp.frm.ShowDlgModal(Me, dlgGrunddata)
        Modifierad()
    End Sub

    Private Sub mnuInput_MaterialProperties_Click(sender As System.Object, e As System.EventArgs) Handles mnuInput_MaterialProperties.Click
        ' Applies the one-time edge defaults before the material dialog is first shown.
        Me.SetDlgBetong()
        synolorApp.frm.ShowDlgModal(Me, dlgBetong)
        Modifierad()
    End Sub

    Private Sub mnuInput_CrossSection_Click(sender As System.Object, e As System.EventArgs) Handles mnuInput_CrossSection.Click
        dlgTvarsnitt.Tvarsnitt = synolorApp.Construction.Tvarsnitt
        synolorApp.frm.ShowDlgModal(Me, dlgTvarsnitt)
        Modifierad()
    End Sub

    Private Sub mnuInput_CrossSectionVariations_Click(sender As System.Object, e As System.EventArgs) Handles mnuInput_CrossSectionVariations.Click
        synolorApp.frm.ShowDlgModal(Me, dlgGeometri)
        Modifierad()
    End Sub

    Private Sub mnuInput_Parameters_Click(sender As System.Object, e As System.EventArgs) Handles mnuInput_Parameters.Click
        dlgParam.ShowFatigue = True
        synolorApp.frm.ShowDlgModal(Me, dlgParam)
        Modifierad()
    End Sub

    Private Sub mnuInput_RebarLayers_Click(sender As System.Object, e As System.EventArgs) Handles mnuInput_RebarLayers.Click
        synolorApp.frm.ShowDlgModal(Me, dlgAntalJarnPerLager)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_ULS_Bending_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_ULS_Bending.Click
        ' dlgSectionForces is shared by all section-force items. Each handler assigns a different
        ' Force object first, so the dialog edits the load case the user picked.
        dlgSectionForces.Force = synolorApp.Construction.ULSBending.Force
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_ULS_Shear_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_ULS_Shear.Click
        ' Shear forces use their own dialog, which gets no Force assigned here.
        synolorApp.frm.ShowDlgModal(Me, dlgKrafterSkjuv)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_SLS_CrackControl_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_SLS_CrackControl.Click
        dlgSectionForces.Force = synolorApp.Construction.SLSCrackControl.Force
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_SLS_CrackWidth_Bending_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_SLS_CrackWidth_Bending.Click
        dlgSectionForces.Force = synolorApp.Construction.SLSCrackWidth.Force
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_Fatigue_Bending_Permanent_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_Fatigue_Bending_Permanent.Click
        dlgSectionForces.Force = synolorApp.Construction.Fatigue.PermBending
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_Fatigue_Bending_Variabel_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_Fatigue_Bending_Variabel.Click
        dlgSectionForces.Force = synolorApp.Construction.Fatigue.VarBending
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_Fatigue_Bending_Cyclic_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_Fatigue_Bending_Cyclic.Click
        dlgSectionForces.Force = synolorApp.Construction.Fatigue.CyclicBending
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_Fatigue_Shear_Permanent_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_Fatigue_Shear_Permanent.Click
        dlgSectionForces.Force = synolorApp.Construction.Fatigue.PermShear
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_Fatigue_Shear_Variabel_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_Fatigue_Shear_Variabel.Click
        dlgSectionForces.Force = synolorApp.Construction.Fatigue.VarShear
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_Fatigue_Shear_Cyclic_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_Fatigue_Shear_Cyclic.Click
        dlgSectionForces.Force = synolorApp.Construction.Fatigue.CyclicShear
        synolorApp.frm.ShowDlgModal(Me, dlgSectionForces)
        Modifierad()
    End Sub

    Private Sub mnuSectionForces_ReductionOverSupport_Click(sender As Object, e As EventArgs) Handles mnuSectionForces_ReductionOverSupport.Click
        synolorApp.frm.ShowDlgModal(Me, dlgSnittkraftReduktion)
        Modifierad()
    End Sub

    ''' <summary>
    ''' Reading section forces may change the data and the file name. This handler repaints and
    ''' refreshes the caption but does not call Modifierad.
    ''' </summary>
    Private Sub mnuSectionForces_ReadSectionForces_XmlFormat_Click(sender As System.Object, e As System.EventArgs) Handles mnuSectionForces_ReadSectionForces_XmlFormat.Click
        synolorApp.frm.ShowDlgModal(Me, dlgLasSnittkrafter)
        Me.pictGrafik.Invalidate()
        synolorApp.frm.SetCaptionAndStatusBar(Me, Me.StatusStrip1, synolorApp.Construction.ReadBrigadeFile.FileName)
    End Sub

    Private Sub mnuResults_Bending_Reinforcement_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Bending_Reinforcement.Click
        synolorApp.frm.ShowDiagram(Me, frmAsDiagram)
    End Sub

    Private Sub mnuResults_Bending_DesignForces_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Bending_DesignForces.Click
        synolorApp.frm.ShowDiagram(Me, frmMomentKurvor)
    End Sub

    Private Sub mnuResults_Shear_ReinforcementSketch_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Shear_ReinforcementSketch.Click
        Dim filename As String = synolorApp.stdfrmFileNameGet("Sketch file", "Alla filer(*.dxf)|*.dxf")
        ' `And` evaluates both sides, so the file dialog always opens. The sketch is drawn and
        ' written only for a Valid model with a non-empty file name.
        If synolorApp.Construction.Valid And filename <> "" Then
            ' The path must be set before Draw and writefile.
            synolorApp.Construction.ArmeringsSkiss.FilePath = filename
            synolorApp.Construction.ArmeringsSkiss.Draw()
            synolorApp.Construction.ArmeringsSkiss.writefile()
        End If
    End Sub

    Private Sub mnuResults_Report_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Report.Click
        PreViewReport()
    End Sub

    Private Sub mnuResults_Printsettings_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Printsettings.Click
        synolorApp.frm.ShowDlgModal(Me, dlgUtskriftsVal)
    End Sub

    Private Sub mnuResults_Bending_ReinforcementSpecification_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Bending_ReinforcementSpecification.Click
        synolorApp.frm.ShowDiagram(Me, frmBojArmeringsSpec)
    End Sub

    Private Sub mnuResults_Shear_DesignForces_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Shear_DesignForces.Click
        synolorApp.frm.ShowDiagram(Me, frmSkjuvning)
    End Sub

    Private Sub mnuResults_Shear_Reinforcement_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Shear_Reinforcement.Click
        synolorApp.frm.ShowDiagram(Me, frmSkjuvarmeringsbehov)
    End Sub

    Private Sub mnuResults_Fatigue_ReinforcementDSigmast_Click(sender As System.Object, e As System.EventArgs) Handles mnuResults_Fatigue_ReinforcementDSigmast.Click
        synolorApp.frm.ShowDiagram(Me, frmUtmattningSst)
    End Sub

    Private Sub mnuHelp_License_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp_License.Click
        ' A new licence dialog instance is made on each click. The caption is refreshed
        ' afterwards, since its contents come from the shared caption helper.
        Dim frm As dlgLicens = New dlgLicens()
        synolorApp.frm.ShowDlgModal(Me, frm)
        synolorApp.frm.SetCaptionAndStatusBar(Me, Me.StatusStrip1, synolorApp.Construction.ReadBrigadeFile.FileName)
    End Sub

    Private Sub mnuHelp_Language_Svenska_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp_Language_Svenska.Click
        ' After the language changes, EnableMenus runs again so the enabled states are set on the
        ' relabelled items.
        synolorApp.Construction.Language.ChangeLanguage(Me, "sv")
        EnableMenus()
    End Sub

    Private Sub mnuHelp_Language_English_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp_Language_English.Click
        synolorApp.Construction.Language.ChangeLanguage(Me, "en")
        EnableMenus()
    End Sub

    Private Sub mnuHelp_Manual_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp_Manual.Click
        synolorApp.Info.ManualWebService(Nothing)
    End Sub

    ''' <summary>
    ''' Most result items and buttons follow Construction.Valid. Open and the guide are always
    ''' enabled. Fatigue results also need Fatigue.Valid(), and the shear-dimension button also
    ''' needs the exz view. Cross-section variations, crack control, the fatigue menu and support
    ''' reduction follow their own model conditions instead of Valid. Support reduction, for
    ''' example, is enabled only when its list has at least one entry.
    ''' </summary>
    Private Sub EnableMenus()
        Dim enable As Boolean = synolorApp.Construction.Valid

        Me.mnuResults_Bending_Reinforcement.Enabled = enable
        Me.mnuResults_Bending_DesignForces.Enabled = enable
        Me.mnuResults_Report.Enabled = enable
        Me.mnuResults_Bending_ReinforcementSpecification.Enabled = enable
        Me.mnuResults_Shear_DesignForces.Enabled = enable
        Me.mnuResults_Shear_Reinforcement.Enabled = enable
        Me.mnuResults_Shear_ReinforcementSketch.Enabled = enable
        Me.mnuResults_Fatigue_ReinforcementDSigmast.Enabled = enable And synolorApp.Construction.Fatigue.Valid()

        Me.buttonOpen.Enabled = True
        Me.buttonSave.Enabled = enable
        Me.buttonPrint.Enabled = enable
        Me.buttonGuiden.Enabled = True
        Me.buttonGenerateRebars.Enabled = enable
        Me.buttonArrangeRebars.Enabled = enable
        Me.buttonArrangeStirrups.Enabled = enable
        Me.buttonDwg.Enabled = enable
        Me.buttonReCalc.Enabled = enable
        Me.buttonShearDimParam.Enabled = enable And eShowGraphics = enumShowGraphic.exz

        Me.mnuInput_CrossSectionVariations.Enabled = synolorApp.Construction.Geometry.path.Valid()
        Me.mnuSectionForces_ULS_Bending.Enabled = enable
        Me.mnuSectionForces_ULS_Shear.Enabled = enable
        Me.mnuSectionForces_SLS_CrackControl.Enabled = synolorApp.Construction.SLSCrackControl.Valid()
        Me.mnuSectionForces_SLS_CrackWidth_Bending.Enabled = enable

        Me.mnuSectionForces_Fatigue.Enabled = synolorApp.Construction.omFatigue.Value
        Me.mnuSectionForces_ReductionOverSupport.Enabled = synolorApp.Construction.ForceReduction.list.Count > 0
    End Sub

    Private Sub ShowLanguageMenu(show As Boolean)
        Me.mnuHelp_Language.Visible = show
        Me.mnuHelp_LanguageSeparator.Visible = show
    End Sub

    Private Sub pictGrafik_MouseMove(sender As PictureBox, e As System.Windows.Forms.MouseEventArgs) Handles pictGrafik.MouseMove
        ' Static locals keep the last position between events, so the model's tooltip lookup runs
        ' only when the pointer has actually moved.
        Static x As Integer = 0
        Static y As Integer = 0

        Dim klickad As Boolean = False

        If m_bEnableMouseMove Then
            If x <> e.X Or y <> e.Y Then
                ' Pixel position divided by the zoom factor. Example: e.X = 300 at zoom 1.5 gives
                ' xs = 200.
                Dim xs As Single = e.X / zoom.zoom
                Dim ys As Single = e.Y / zoom.zoom
                x = e.X
                y = e.Y
                Me.ToolTipText.SetToolTip(Me.pictGrafik, synolorApp.Construction.MouseMove(xs, ys, drawObjects))
                If klickad Then
                    Me.Cursor = Cursors.Hand
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If

        ' Runs on every mouse move, even while lookups are disabled, so the label follows
        ' ToolTipMsg.
        UpdateTextTooltip()
    End Sub

    Private Sub pictGrafik_MouseEnter(sender As Object, e As System.EventArgs) Handles pictGrafik.MouseEnter
        pictGrafik.FindForm()
    End Sub

    ''' <summary>
    ''' Only the right button is handled. In the exz view, objects are tested from last to first, so
    ''' the one plotted last, on top, wins. Only the first hit is acted on.
    ''' </summary>
    Private Sub pictGrafik_MouseDown(sender As PictureBox, e As System.Windows.Forms.MouseEventArgs) Handles pictGrafik.MouseDown
        Dim x As Integer = e.X
        Dim y As Integer = e.Y

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Select Case eShowGraphics
                Case enumShowGraphic.exz
                    Dim n As Int16 = drawObjects.Count - 1
                    For i As Int16 = n To 0 Step -1
                        ' Converts to object-local coordinates: divide by the zoom factor, then
                        ' subtract the object's start. Example: e.X = 300, zoom 1.5, lxstart 50
                        ' gives x = 150. For an empty list, n is -1 and the loop does not run.
                        x = CInt(e.X / zoom.zoom - drawObjects(i).lxstart)
                        y = CInt(e.Y / zoom.zoom - drawObjects(i).lzstart)

                        ' Objects flagged for transformation convert the local point further
                        ' before the hit test.
                        If (drawObjects(i).bTransform) Then
                            drawObjects(i).TrnKrd.lTrnKrdGL(x, y)
                        End If

                        If drawObjects(i).Klickad(x, y) Then
                            If drawObjects(i).bArmJarn Then
                                ' The clicked bar is loaded into the bending list by Id, edited,
                                ' then saved back under the same Id, so the dialog works on that
                                ' bar only.
                                synolorApp.Construction.CurrentReinforcment.AsBending.BendingList.Load(drawObjects(i).Id)
                                dlgArmeringsJarn.AsBending = synolorApp.Construction.CurrentReinforcment.AsBending
                                synolorApp.frm.ShowDlgMouse(Me, pictGrafik, dlgArmeringsJarn, e.X, e.Y)
                                synolorApp.Construction.CurrentReinforcment.AsBending.BendingList.Save(drawObjects(i).Id)
                                Modifierad()

                            ElseIf drawObjects(i).bBygel Then
                                synolorApp.Construction.CurrentReinforcment.AsShear.Data.Load(drawObjects(i).Id)
                                ' The stirrup dialog also needs the object's Id as nr, and the
                                ' shear data is loaded and saved around it the same way.
                                dlgBygel.nr = drawObjects(i).Id
                                dlgBygel.AsSkjuvning = synolorApp.Construction.CurrentReinforcment.AsShear
                                synolorApp.frm.ShowDlgMouse(Me, pictGrafik, dlgBygel, e.X, e.Y)
                                synolorApp.Construction.CurrentReinforcment.AsShear.Data.Save(drawObjects(i).Id)
                                Modifierad()

                            ElseIf drawObjects(i).bGeometri Then
                                ' Stores the object-local x, not the pixel position, and builds
                                ' the cross-section view at that point. No Modifierad follows,
                                ' because nothing is edited.
                                synolorApp.Construction.CurrentReinforcment.AsShear.KlickadX = x
                                synolorApp.Construction.GenereraTvarsnittVisa(x)
                                ' Dialogs open at the raw pixel position e.X, e.Y, next to the
                                ' pointer, and not at the converted coordinates.
                                synolorApp.frm.ShowDlgMouse(Me, pictGrafik, dlgTvarsnittVisa, e.X, e.Y)
                            End If
                            Exit For
                        End If
                    Next

                ' In the exy view, any right-click opens the calculation dialog on the current
                ' geometry, then repaints.
                Case enumShowGraphic.exy
                    dlgShowAsCalc.Geometry = synolorApp.Construction.Geometry
                    synolorApp.frm.ShowDlgMouse(Me, pictGrafik, dlgShowAsCalc, e.X, e.Y)
                    pictGrafik.Invalidate()
            End Select
        End If
    End Sub

    Private Sub mnuResults_CopyToClipboard_Click(sender As Object, e As EventArgs) Handles mnuResults_CopyToClipboard.Click
        ' The exz view copies with mode 0 and exy with mode 1. Any other view value copies
        ' nothing.
        Select Case eShowGraphics
            Case enumShowGraphic.exz
                synolorApp.frm.CopyToClipboard(pictGrafik, 0)
            Case enumShowGraphic.exy
                synolorApp.frm.CopyToClipboard(pictGrafik, 1)
        End Select
    End Sub
End Class
