''' <summary>Zoom and pan of the main view's picture box.</summary>
Public Class clsZoomPictureBox
    Implements IMessageFilter
    ''' <summary>
    ''' Clamp keeps the zoom between these limits.
    ''' </summary>
    Private Const ZoomMin As Single = 0.1F
    Private Const ZoomMax As Single = 50.0F

    Private m_pict As PictureBox
    Private m_zoomStart As Single
    Private m_zoomStep As Single
    ''' <summary>
    ''' The view's own form, left out of the modal-window test in PreFilterMessage.
    ''' </summary>
    Private m_form As Form
    ''' <summary>
    ''' Moved to each mouse position, so every move adds only the delta since the last one.
    ''' </summary>
    Private m_dragStart As Point
    Private m_bDrag As Boolean

    ''' <summary>Pan offset in drawing units.</summary>
    Public Property Imgx As Single
    Public Property Imgy As Single
    Public Property pictBoxHolderPanelHeight As Integer

    Public Sub New(pict As PictureBox, holder As Panel, zoomStart As Single, zoomStep As Single)
        m_pict = pict
        ' A non-positive start zoom becomes 1 before clamping.
        m_zoomStart = Clamp(If(zoomStart > 0, zoomStart, 1.0F))
        m_zoomStep = zoomStep
        _zoom = m_zoomStart
    End Sub

    ''' <summary>Device pixels per drawing unit.</summary>
    Public ReadOnly Property zoom As Single

    Private Shared Function Clamp(z As Single) As Single
        ' A NaN is replaced first, because it would pass through Math.Max and Math.Min unchanged.
        If Single.IsNaN(z) Then Return 1.0F
        Return Math.Max(ZoomMin, Math.Min(ZoomMax, z))
    End Function

    Public Sub ScaleTransform(g As Graphics)
        g.ScaleTransform(_zoom, _zoom)
    End Sub

    ''' <summary>Back to newZoom (start zoom if &lt;= 0) and no pan.</summary>
    Public Sub reset(newZoom As Single)
        _zoom = If(newZoom > 0, Clamp(newZoom), m_zoomStart)
        Imgx = 0
        Imgy = 0
        If m_pict IsNot Nothing Then m_pict.Invalidate()
    End Sub

    ''' <summary>Hooks wheel (message filter: Mono sends it to the focused window) and drag.</summary>
    Public Sub InitializeMouseHandlers()
        If m_pict Is Nothing Then Return
        m_form = m_pict.FindForm()
        Application.AddMessageFilter(Me)
        AddHandler m_pict.MouseDown, AddressOf OnMouseDown
        AddHandler m_pict.MouseMove, AddressOf OnMouseMove
        AddHandler m_pict.MouseUp, AddressOf OnMouseUp
    End Sub

    ''' <summary>Zooms by (1+zoomStep)^(delta/120) keeping client point c fixed.</summary>
    Public Sub ZoomAt(c As Point, delta As Integer)
        Dim z0 As Single = _zoom
        ' For example, zoomStep 0.1 and delta 120 give ×1.1, and delta −240 gives ÷1.21.
        Dim z1 As Single = Clamp(CSng(z0 * Math.Pow(1 + m_zoomStep, delta / 120.0)))
        ' At a limit the zoom does not change, so there is no pan shift and no repaint.
        If z1 = z0 Then Return
        ' Adding c/z1 − c/z0 keeps c/zoom − Imgx, the drawing point under c, the same.
        Imgx += c.X / z1 - c.X / z0
        Imgy += c.Y / z1 - c.Y / z0
        _zoom = z1
        m_pict.Invalidate()
    End Sub

    ' Wheel over the picture, no other modal window open.
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Const WM_MOUSEWHEEL As Integer = &H20A
        ' Returning False lets the message continue to normal dispatch.
        If m.Msg <> WM_MOUSEWHEEL OrElse m_pict.IsDisposed OrElse Not m_pict.Visible Then Return False
        Dim c As Point = m_pict.PointToClient(Control.MousePosition)
        If Not m_pict.ClientRectangle.Contains(c) Then Return False
        For Each f As Form In Application.OpenForms
            If f IsNot m_form AndAlso f.Visible AndAlso f.Modal Then Return False
        Next
        ' The wheel delta is the high word of WParam, read as signed 16-bit. For example, 0xFF88
        ' gives 65416 − 65536 = −120.
        Dim delta As Integer = CInt((m.WParam.ToInt64() >> 16) And &HFFFFL)
        If delta >= 32768 Then delta -= 65536
        ZoomAt(c, delta)
        ' True consumes the message, so no other window handles this wheel turn.
        Return True
    End Function

    Private Sub OnMouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            m_dragStart = e.Location
            m_bDrag = True
        End If
    End Sub

    Private Sub OnMouseMove(sender As Object, e As MouseEventArgs)
        ' A move without the left button ends the drag, even if no MouseUp arrived.
        If m_bDrag AndAlso (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Imgx += (e.X - m_dragStart.X) / _zoom
            Imgy += (e.Y - m_dragStart.Y) / _zoom
            m_dragStart = e.Location
            m_pict.Invalidate()
        Else
            m_bDrag = False
        End If
    End Sub

    Private Sub OnMouseUp(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then m_bDrag = False
    End Sub
End Class
