''' <summary>
''' Zoom and pan state of the main view's picture box. The zoom is a pure scale applied to the
''' Graphics; the pan (Imgx, Imgy) is in drawing units and reaches the drawing as xstart/zstart.
''' </summary>
Public Class clsZoomPictureBox
    Implements IMessageFilter
    Private Const ZoomMin As Single = 0.1F
    Private Const ZoomMax As Single = 50.0F

    Private m_pict As PictureBox
    Private m_holder As Panel
    Private m_zoomStart As Single
    Private m_zoomStep As Single
    Private m_zoom As Single
    Private m_form As Form
    Private m_dragStart As Point
    Private m_bDrag As Boolean = False

    ''' <summary>Pan offset in drawing units, added to every position.</summary>
    Public Property Imgx As Single = 0
    Public Property Imgy As Single = 0
    ''' <summary>Height kept outside the picture box by the main window (stored only).</summary>
    Public Property pictBoxHolderPanelHeight As Integer

    Public Sub New(ByVal pict As PictureBox, ByVal holder As Panel, ByVal zoomStart As Single, ByVal zoomStep As Single)
        m_pict = pict
        m_holder = holder
        m_zoomStart = Clamp(If(zoomStart > 0, zoomStart, 1.0F))
        m_zoomStep = zoomStep
        m_zoom = m_zoomStart
    End Sub

    ''' <summary>Current zoom factor (device pixels per drawing unit).</summary>
    Public ReadOnly Property zoom As Single
        Get
            Return m_zoom
        End Get
    End Property

    Private Shared Function Clamp(ByVal z As Single) As Single
        If Single.IsNaN(z) Then Return 1.0F
        Return Math.Max(ZoomMin, Math.Min(ZoomMax, z))
    End Function

    ''' <summary>Applies the zoom as a pure scale (no translation, so the hit test stays simple).</summary>
    Public Sub ScaleTransform(ByVal g As Graphics)
        g.ScaleTransform(m_zoom, m_zoom)
    End Sub

    ''' <summary>Back to the given zoom (or the start zoom for a value of 0 or less) and no pan.</summary>
    Public Sub reset(ByVal newZoom As Single)
        m_zoom = If(newZoom > 0, Clamp(newZoom), m_zoomStart)
        Imgx = 0
        Imgy = 0
        If m_pict IsNot Nothing Then m_pict.Invalidate()
    End Sub

    ''' <summary>
    ''' Hooks the wheel and left-button drag on the picture box. The wheel is taken from the message
    ''' loop: Mono sends it to the focused window, which after a closed dialog need not be this form.
    ''' </summary>
    Public Sub InitializeMouseHandlers()
        If m_pict Is Nothing Then Return
        m_form = m_pict.FindForm()
        Application.AddMessageFilter(Me)
        AddHandler m_pict.MouseDown, AddressOf OnMouseDown
        AddHandler m_pict.MouseMove, AddressOf OnMouseMove
        AddHandler m_pict.MouseUp, AddressOf OnMouseUp
    End Sub

    ''' <summary>Zooms by (1+zoomStep)^(delta/120) about the client point c, keeping it fixed.</summary>
    Public Sub ZoomAt(ByVal c As Point, ByVal delta As Integer)
        Dim z0 As Single = m_zoom
        Dim z1 As Single = Clamp(CSng(z0 * Math.Pow(1 + m_zoomStep, delta / 120.0)))
        If z1 = z0 Then Return
        Imgx += c.X / z1 - c.X / z0
        Imgy += c.Y / z1 - c.Y / z0
        m_zoom = z1
        m_pict.Invalidate()
    End Sub

    ''' <summary>Zooms on a wheel message while the pointer is over the picture and no modal window is open.</summary>
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Const WM_MOUSEWHEEL As Integer = &H20A
        If m.Msg <> WM_MOUSEWHEEL OrElse m_pict.IsDisposed OrElse Not m_pict.Visible Then Return False
        Dim c As Point = m_pict.PointToClient(Control.MousePosition)
        If Not m_pict.ClientRectangle.Contains(c) Then Return False
        For Each f As Form In Application.OpenForms
            If f IsNot m_form AndAlso f.Visible AndAlso f.Modal Then Return False
        Next
        Dim delta As Integer = CInt((m.WParam.ToInt64() >> 16) And &HFFFFL)
        If delta >= 32768 Then delta -= 65536
        ZoomAt(c, delta)
        Return True
    End Function

    Private Sub OnMouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            m_dragStart = e.Location
            m_bDrag = True
        End If
    End Sub

    Private Sub OnMouseMove(sender As Object, e As MouseEventArgs)
        If m_bDrag AndAlso (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Imgx += (e.X - m_dragStart.X) / m_zoom
            Imgy += (e.Y - m_dragStart.Y) / m_zoom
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
