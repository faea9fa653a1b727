''' <summary>
''' Common part of the six diagram windows: a white picture box that draws one clsGraphics
''' diagram over its whole client area, and a menu with Settings (where the diagram has a settings
''' dialog), Edit (where the window arranges bars or stirrups), Copy and Close. Each window's
''' InitializeComponent sets its name, title and which menu items show.
''' </summary>
Public MustInherit Class frmDiagram_bas
    Private drawObjects As New List(Of clsDrawObject)

    Protected Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The diagram this window draws.</summary>
    Protected MustOverride ReadOnly Property Kind As enumGraphics

    ''' <summary>Opens the window's settings dialog; the diagram is redrawn afterwards.</summary>
    Protected Overridable Sub ShowSettings()
    End Sub

    ''' <summary>
    ''' Rebuilds the diagram for the current size on every paint. Diagram is set before each Create
    ''' because the graphics object is shared with the main view and the print path.
    ''' </summary>
    Private Sub pict_Paint(sender As Object, e As PaintEventArgs) Handles pict.Paint
        e.Graphics.Clear(Color.White)
        drawObjects.Clear()
        If synolorApp.Construction.Valid Then
            Try
                With synolorApp.Construction.Graphics
                    .Diagram = Kind
                    .Create(pict.ClientSize.Width, pict.ClientSize.Height, drawObjects)
                End With
            Catch ex As Exception
                drawObjects.Clear()
            End Try
        End If
        For Each d As clsDrawObject In drawObjects
            d.Plot(e.Graphics, True, False)
        Next
    End Sub

    Private Sub pict_Resize(sender As Object, e As EventArgs) Handles pict.Resize
        pict.Invalidate()
    End Sub

    Private Sub mnuSettings_Click(sender As Object, e As EventArgs) Handles mnuSettings.Click
        ShowSettings()
        pict.Invalidate()
    End Sub

    ''' <summary>Opens the dialog that edits what the window arranges (bars or stirrup zones).</summary>
    Protected Overridable Sub EditData()
    End Sub

    ''' <summary>After the edit the model is recalculated and the diagram redrawn.</summary>
    Private Sub mnuEdit_Click(sender As Object, e As EventArgs) Handles mnuEdit.Click
        EditData()
        synolorApp.Construction.CheckModifierad(False)
        pict.Invalidate()
    End Sub

    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        synolorApp.frm.CopyToClipboard(pict, 0)
    End Sub

    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub frmDiagram_bas_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
