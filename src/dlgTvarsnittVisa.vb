''' <summary>The section at the clicked x with its bars and stirrup.</summary>
Public Class dlgTvarsnittVisa

    Private drawObjects As New List(Of clsDrawObject)

    Private Sub dlgTvarsnittVisa_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgTvarsnittVisa_Shown() Handles MyBase.Shown
        ' The clicked x is shown in metres with two decimals and a point as separator.
        lblX.Text = "x = " & synolorApp.Construction.CurrentReinforcment.AsShear.KlickadX.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " m"
        pictSektion.Invalidate()
    End Sub

    ''' <summary>
    ''' `Diagram` is `eShowSection` only for the `Create` call, and then set back to
    ''' `ePaintMain_std` for the main view.
    ''' </summary>
    Private Sub pictSektion_Paint(sender As Object, e As PaintEventArgs) Handles pictSektion.Paint
        With synolorApp.Construction.Graphics
            .Diagram = enumGraphics.eShowSection
            .Create(pictSektion.ClientSize.Width, pictSektion.ClientSize.Height, drawObjects)
            .Diagram = enumGraphics.ePaintMain_std
        End With
        For Each drw As clsDrawObject In drawObjects
            drw.Plot(e.Graphics, True, False)
        Next
    End Sub

    ''' <summary>
    ''' The drawing is sized to the client area, so it is redrawn after a resize.
    ''' </summary>
    Private Sub pictSektion_Resize() Handles pictSektion.Resize
        pictSektion.Invalidate()
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        Me.Hide()
    End Sub
End Class
