''' <summary>
''' Language of the user interface. The texts of the forms are English.
''' </summary>
Public Enum enumLanguage
    En = 0
    Sv = 1
End Enum

''' <summary>
''' How forms and dialogs are shown (synolorApp.frm), the guide state and the licence check.
''' </summary>
Public Class clsfrm
    ''' <summary>
    ''' The current language; set by Construction.Language.ChangeLanguage.
    ''' </summary>
    Public Shared Property CurrentLanguage As enumLanguage = enumLanguage.En

    Private m_bGuide As Boolean
    ''' <summary>
    ''' The last clipboard image. Kept alive because Mono's X11 clipboard serves it lazily.
    ''' </summary>
    Private Shared m_ClipBitmap As Bitmap

    Public Function ShowDlgModal(ByVal owner As Form, ByVal dlg As Form) As DialogResult
        dlg.StartPosition = FormStartPosition.CenterParent
        Return dlg.ShowDialog(owner)
    End Function

    ''' <summary>
    ''' Shows a diagram window modally over its owner, then repaints the owner (the diagram changed the shared scale).
    ''' </summary>
    Public Sub ShowDiagram(ByVal owner As Form, ByVal frm As Form)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(owner)
        owner.Invalidate(True)
    End Sub

    ''' <summary>
    ''' Shows dlg modally with its top-left corner just below-right of the click (x, y client pixels of ctl),
    ''' kept inside the working area of the owner's screen.
    ''' </summary>
    Public Sub ShowDlgMouse(ByVal owner As Form, ByVal ctl As Control, ByVal dlg As Form, ByVal x As Integer, ByVal y As Integer)
        Dim p As Point = ctl.PointToScreen(New Point(x + 8, y + 8))
        Dim wa As Rectangle = Screen.FromControl(owner).WorkingArea
        p.X = Math.Max(wa.Left, Math.Min(p.X, wa.Right - dlg.Width))
        p.Y = Math.Max(wa.Top, Math.Min(p.Y, wa.Bottom - dlg.Height))
        dlg.StartPosition = FormStartPosition.Manual
        dlg.Location = p
        dlg.ShowDialog(owner)
    End Sub

    ''' <summary>
    ''' Caption: product name and input file name. Status bar: section-force file and licence status.
    ''' </summary>
    Public Sub SetCaptionAndStatusBar(ByVal frm As Form, ByVal bar As StatusStrip, ByVal szFileName As String)
        Dim szInput As String = ""
        If synolorApp IsNot Nothing Then szInput = synolorApp.CurrentInputFile
        If String.IsNullOrEmpty(szInput) Then
            frm.Text = Application.ProductName
        Else
            frm.Text = Application.ProductName & " - " & Path.GetFileName(szInput)
        End If
        If bar Is Nothing Then Return
        If bar.Items.Count > 0 Then bar.Items(0).Text = If(szFileName, "")
        If bar.Items.Count > 1 Then
            bar.Items(1).Text = If(CurrentLanguage = enumLanguage.Sv, "Olicensierad", "Unlicensed")
        End If
    End Sub

    ''' <summary>
    ''' 80 % of the screen's working area (at least 800 x 600), centred.
    ''' </summary>
    Public Sub MeGetSize(ByVal frm As Form)
        Dim wa As Rectangle = Screen.FromControl(frm).WorkingArea
        Dim w As Integer = Math.Min(wa.Width, Math.Max(800, CInt(wa.Width * 0.8)))
        Dim h As Integer = Math.Min(wa.Height, Math.Max(600, CInt(wa.Height * 0.8)))
        frm.StartPosition = FormStartPosition.Manual
        frm.Bounds = New Rectangle(wa.Left + (wa.Width - w) \ 2, wa.Top + (wa.Height - h) \ 2, w, h)
    End Sub

    Public Sub BeginGuide()
        m_bGuide = True
    End Sub

    Public Sub EndGuide()
        m_bGuide = False
    End Sub

    ''' <summary>
    ''' In the guide: Next and Back (and btnAvbryt). Otherwise: Close only.
    ''' </summary>
    Public Sub SetOkAndBackaButton(ByVal btnOK As Button, ByVal btnBacka As Button, Optional ByVal btnAvbryt As Button = Nothing)
        Dim sv As Boolean = (CurrentLanguage = enumLanguage.Sv)
        If m_bGuide Then
            btnOK.Text = If(sv, "Nästa >", "Next >")
            btnBacka.Text = If(sv, "< Backa", "< Back")
            btnBacka.Visible = True
            If btnAvbryt IsNot Nothing Then btnAvbryt.Visible = True
        Else
            btnOK.Text = OKButtonCaptionStang()
            btnBacka.Visible = False
            If btnAvbryt IsNot Nothing Then btnAvbryt.Visible = False
        End If
    End Sub

    Public Function OKButtonCaptionStang() As String
        If CurrentLanguage = enumLanguage.Sv Then Return "Stäng"
        Return "Close"
    End Function

    ''' <summary>
    ''' Copies the picture box as drawn (zoom included) to the clipboard. n: 0 = elevation, 1 = plan (unused).
    ''' </summary>
    Public Sub CopyToClipboard(ByVal pict As PictureBox, ByVal n As Integer)
        Dim w As Integer = pict.ClientSize.Width
        Dim h As Integer = pict.ClientSize.Height
        If w <= 0 Or h <= 0 Then Return
        Dim bmp As New Bitmap(w, h)
        pict.DrawToBitmap(bmp, New Rectangle(0, 0, w, h))
        Clipboard.SetImage(bmp)
        If m_ClipBitmap IsNot Nothing Then m_ClipBitmap.Dispose()
        m_ClipBitmap = bmp
    End Sub

    ''' <summary>
    ''' Asks the licence server; without a licence shows the licence dialog and ends the program (exit code 1).
    ''' </summary>
    Public Sub CheckLicensStatus(ByVal owner As Form, ByVal dlg As Form)
        If clsLicensServer.IsLicensed() Then Return
        dlg.StartPosition = FormStartPosition.CenterScreen
        dlg.ShowDialog()
        Environment.Exit(1)
    End Sub
End Class
