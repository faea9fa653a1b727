''' <summary>Base of the diagram windows.</summary>
Public MustInherit Class frmDiagram_bas
    ''' <summary>
    ''' Refilled on each paint.
    ''' </summary>
    Private drawObjects As New List(Of clsDrawObject)

    ''' <summary>
    ''' The constructor is protected, so only derived windows are created.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The diagram this window draws.</summary>
    Protected MustOverride ReadOnly Property Kind As enumGraphics

    ''' <summary>Opens the settings dialog.</summary>
    Protected Overridable Sub ShowSettings()
    End Sub

    ' Diagram set each time: Graphics is shared with the main view and printing.
    Private Sub pict_Paint(sender As Object, e As PaintEventArgs) Handles pict.Paint
        ' When the construction is not valid, nothing is created and the window stays white.
        e.Graphics.Clear(Color.White)
        drawObjects.Clear()
        If synolorApp.Construction.Valid Then
            With synolorApp.Construction.Graphics
                .Diagram = Kind
                ' `Diagram` is set on every paint because another user of `Graphics` may have
                ' changed it. The drawing is sized to the client area.
                .Create(pict.ClientSize.Width, pict.ClientSize.Height, drawObjects)
            End With
        End If
        For Each d As clsDrawObject In drawObjects
            d.Plot(e.Graphics, True, False)
        Next
    End Sub

    ''' <summary>
    ''' Drawing depends on the client size, so a resize triggers a redraw.
    ''' </summary>
    Private Sub pict_Resize(sender As Object, e As EventArgs) Handles pict.Resize
        pict.Invalidate()
    End Sub

    ''' <summary>
    ''' Redraws after the settings dialog, whose changes affect what `Create` draws. The base
    ''' `ShowSettings` does nothing.
    ''' </summary>
    Private Sub mnuSettings_Click(sender As Object, e As EventArgs) Handles mnuSettings.Click
        ShowSettings()
        pict.Invalidate()
    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        synolorApp.frm.CopyToClipboard(pict, 0)
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub frmDiagram_bas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the window.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
