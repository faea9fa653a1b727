''' <summary>Licence status and key activation. Built in code.</summary>
Public Class dlgLicens
    Inherits Form

    ''' <summary>
    ''' The controls are created and placed in the constructor, with fixed pixel positions in a 400
    ''' × 130 client area.
    ''' </summary>
    Private lblStatus As New Label
    Private lblKey As New Label
    Private txtKey As New TextBox
    ''' <summary>
    ''' WithEvents lets btnActivate_Click attach to it through Handles.
    ''' </summary>
    Private WithEvents btnActivate As New Button
    Private btnClose As New Button

    Public Sub New()
        ' The language is read once, at construction, so the texts do not follow a later language
        ' change.
        Dim sv As Boolean = (clsfrm.CurrentLanguage = enumLanguage.Sv)
        Text = If(sv, "Licens", "License")
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(400, 130)

        lblStatus.Name = "lblStatus"
        lblStatus.Location = New Point(12, 12)
        lblStatus.Size = New Size(376, 20)
        lblStatus.Text = If(sv, "Ingen giltig licens.", "No valid licence.")

        lblKey.Location = New Point(12, 48)
        lblKey.AutoSize = True
        lblKey.Text = If(sv, "Licensnyckel:", "Licence key:")

        txtKey.Name = "txtKey"
        txtKey.Location = New Point(110, 45)
        txtKey.Size = New Size(278, 20)

        btnActivate.Name = "btnActivate"
        btnActivate.Location = New Point(232, 92)
        btnActivate.Size = New Size(75, 23)
        btnActivate.Text = If(sv, "Aktivera", "Activate")

        btnClose.Name = "btnClose"
        btnClose.Location = New Point(313, 92)
        btnClose.Size = New Size(75, 23)
        btnClose.Text = If(sv, "Stäng", "Close")
        ' The Close button's DialogResult closes a modal dialog, and making it CancelButton maps
        ' Esc to it as well.
        btnClose.DialogResult = DialogResult.Cancel
        CancelButton = btnClose

        Controls.AddRange(New Control() {lblStatus, lblKey, txtKey, btnActivate, btnClose})
    End Sub

    Private Sub btnActivate_Click() Handles btnActivate.Click
        ' An accepted key returns at once. Only a refused key changes the status text, in the
        ' current language.
        If clsLicensServer.Validate(txtKey.Text) Then Return
        If clsfrm.CurrentLanguage = enumLanguage.Sv Then
            lblStatus.Text = "Licensservern godkände inte nyckeln."
        Else
            lblStatus.Text = "The licence server refused the key."
        End If
    End Sub
End Class
