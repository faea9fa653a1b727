' Shows and edits basic construction settings held in the shared synolorApp.Construction object.
' On Shown it loads four flags into checkboxes and two values into text boxes, then sets Status to
' eBreak. OK and Backa copy the checkboxes back, hide the form and set Status to eNext or
' ePrevious.
Option Strict On
Option Explicit On

Public Class dlgGrunddata

    Private ToolTipText As New ToolTip
    Private m_Status As enumDialogStatus

    Private Sub dlgGrunddata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Tooltips
        ToolTipText.AutomaticDelay = 250
        ToolTipText.SetToolTip(chkGeometri, "Varierande tvärsnitt eller koordinater")

    End Sub

    Private Sub dlgGrunddata_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        synolorApp.frm.SetOkAndBackaButton(OKButton, btnBacka, Nothing)
        chkSLSCrackControl.Checked = synolorApp.Construction.omSLSCrackControl.Value
        chkSLSCrackWidth.Checked = synolorApp.Construction.omSLSCrackWidth.Value
        chkFatigue.Checked = synolorApp.Construction.omFatigue.Value
        chkGeometri.Checked = synolorApp.Construction.omGeometri.Value
        skriv()
        ' Status stays eBreak unless OK or Backa is clicked, so closing the dialog any other way
        ' leaves it at eBreak.
        m_Status = enumDialogStatus.eBreak
    End Sub
  
    
    Private Sub edtNoOfSections_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtNoOfSections.Validating
        ' The text returned by Validate replaces what was typed, and e.Cancel is passed in so
        ' Validate can reject the entry; in WinForms a true Cancel keeps focus in the box.
        edtNoOfSections.Text = synolorApp.Construction.NoOfSections.Validate(edtNoOfSections.Text, e.Cancel)
    End Sub
    Private Sub edtLength_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edtLength.Validating
        edtLength.Text = synolorApp.Construction.Length.Validate(edtLength.Text, e.Cancel)
    End Sub

    Private Sub skriv()
        ' Edits to these boxes are stored back only through the Validating handlers, not through
        ' GetGUIValues.
        edtNoOfSections.Text = synolorApp.Construction.NoOfSections.txt
        edtLength.Text = synolorApp.Construction.Length.txt
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Checkbox states are stored before the form is hidden and Status is set.
        GetGUIValues()
        Me.Hide()
        m_Status = enumDialogStatus.eNext
    End Sub

    Private Sub btnBacka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBacka.Click
        ' Going back also keeps the checkbox edits.
        GetGUIValues()
        Me.Hide()
        m_Status = enumDialogStatus.ePrevious
    End Sub
    Property Status() As enumDialogStatus
        Get
            Status = m_Status
        End Get
        Set(ByVal value As enumDialogStatus)
            m_Status = value
        End Set
    End Property

    ''' <summary>
    ''' Only the four checkboxes are copied here; the text boxes are written in their Validating
    ''' handlers.
    ''' </summary>
    Private Sub GetGUIValues()
        synolorApp.Construction.omSLSCrackControl.Value = chkSLSCrackControl.Checked
        synolorApp.Construction.omSLSCrackWidth.Value = chkSLSCrackWidth.Checked
        synolorApp.Construction.omFatigue.Value = chkFatigue.Checked
        synolorApp.Construction.omGeometri.Value = chkGeometri.Checked
    End Sub
End Class
