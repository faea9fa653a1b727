''' <summary>Edits the loaded bar group of AsBending.BendingList; the caller saves it. Closed without storing, the loaded bar is put back.</summary>
Public Class dlgArmeringsJarn
    Public Property AsBending As clsAsBending
    ''' <summary>
    ''' Snapshot of the loaded bar. The Validating handlers and Spara write straight into
    ''' BendingList, so FormClosed copies this back when nothing was stored.
    ''' </summary>
    Private m_Bar As clsBendingList.structBar
    ''' <summary>True when the dialog stored its values.</summary>
    Public ReadOnly Property Sparad As Boolean

    Private Sub dlgArmeringsJarn_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
        ' The guard stops a repeated Load from adding the items twice. Index 0 means top and index
        ' 1 bottom, matching Shown and Spara.
        If cmbKant.Items.Count = 0 Then cmbKant.Items.AddRange(New Object() {"Top", "Bottom"})
    End Sub

    Private Sub dlgArmeringsJarn_Shown() Handles MyBase.Shown
        ' Reset on each showing, so a stored earlier run cannot skip the restore in FormClosed.
        _Sparad = False
        lblAntal.Text = If(synolorApp.Construction.Geometry.path.omBalk, "Number of bars", "Spacing s (mm)")
        With AsBending.BendingList
            ' Taken before any box is edited, so it holds the values the caller loaded.
            m_Bar.Antal = .Antal.num : m_Bar.Diam = .Diam.num : m_Bar.xBeg = .xBeg.num : m_Bar.xEnd = .xEnd.num : m_Bar.Kant = .Kant
            edtAntal.Text = .Antal.txt
            ' The diameter is held in metres and shown in whole mm: 0.016 shows as "16".
            edtDiameter.Text = (.Diam.num * 1000).ToString("0")
            edtxBeg.Text = .xBeg.txt
            edtxEnd.Text = .xEnd.txt
            ' Any edge other than euk is shown as Top.
            cmbKant.SelectedIndex = If(.Kant = enumKant.euk, 1, 0)
        End With
    End Sub

    Private Sub edtAntal_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAntal.Validating
        edtAntal.Text = AsBending.BendingList.Antal.Validate(edtAntal.Text, e.Cancel)
    End Sub

    Private Sub edtxBeg_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtxBeg.Validating
        edtxBeg.Text = AsBending.BendingList.xBeg.Validate(edtxBeg.Text, e.Cancel)
    End Sub

    Private Sub edtxEnd_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtxEnd.Validating
        edtxEnd.Text = AsBending.BendingList.xEnd.Validate(edtxEnd.Text, e.Cancel)
    End Sub

    ''' <summary>Writes the boxes to the bar; False when a value is refused.</summary>
    Friend Function Spara() As Boolean
        ' All four checks run before bCancel is tested, so every box is parsed even after an
        ' earlier one was refused.
        Dim bCancel As Boolean = False
        With AsBending.BendingList
            .Antal.Validate(edtAntal.Text, bCancel)
            .xBeg.Validate(edtxBeg.Text, bCancel)
            .xEnd.Validate(edtxEnd.Text, bCancel)
            ' The diameter is typed in mm and checked against Diam's own limits. ValidateMm writes
            ' the accepted value to Diam.num, and its returned text is not used here.
            ValidateMm(edtDiameter.Text, .Diam.MinTal, .Diam.MaxTal, "0", .Diam.num, bCancel)
            If bCancel Then Return False
            ' The edge changes only after every value has passed.
            .Kant = If(cmbKant.SelectedIndex = 1, enumKant.euk, enumKant.eok)
        End With
        Return True
    End Function

    ''' <summary>Only stored values end the dialog (DialogResult OK).</summary>
    Private Sub OKButton_Click() Handles OKButton.Click
        ' When Spara fails, the dialog stays open with the typed text. A refused Spara may already
        ' have written some fields, and FormClosed undoes them if the user then closes without
        ' storing.
        If Spara() Then _Sparad = True : Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub dlgArmeringsJarn_FormClosed() Handles Me.FormClosed
        ' Stored values stay. Otherwise the snapshot is restored, including any fields that a
        ' refused Spara had already written.
        If _Sparad Then Return
        With AsBending.BendingList
            .Antal.num = m_Bar.Antal : .Diam.num = m_Bar.Diam : .xBeg.num = m_Bar.xBeg : .xEnd.num = m_Bar.xEnd : .Kant = m_Bar.Kant
        End With
    End Sub
End Class
