''' <summary>Language of the user interface.</summary>
Public Enum enumLanguage
    En = 0
    Sv = 1
End Enum

''' <summary>Shows forms and dialogs; guide state and licence check.</summary>
Public Class clsfrm
    ''' <summary>The current language.</summary>
    Public Shared Property CurrentLanguage As enumLanguage = enumLanguage.En

    Private m_bGuide As Boolean
    ''' <summary>The bitmap last put on the clipboard; under Mono 6.8 another program cannot paste it.</summary>
    Private Shared m_ClipBitmap As Bitmap

    Public Function ShowDlgModal(owner As Form, dlg As Form) As DialogResult
        dlg.StartPosition = FormStartPosition.CenterParent
        Return dlg.ShowDialog(owner)
    End Function

    ''' <summary>Shows a diagram modally, then repaints the owner.</summary>
    Public Sub ShowDiagram(owner As Form, frm As Form)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(owner)
        owner.Invalidate(True)
    End Sub

    ''' <summary>Shows dlg modally just below-right of the click, inside the screen.</summary>
    Public Sub ShowDlgMouse(owner As Form, ctl As Control, dlg As Form, x As Integer, y As Integer)
        Dim p As Point = ctl.PointToScreen(New Point(x + 8, y + 8))
        Dim wa As Rectangle = Screen.FromControl(owner).WorkingArea
        p.X = Math.Max(wa.Left, Math.Min(p.X, wa.Right - dlg.Width))
        p.Y = Math.Max(wa.Top, Math.Min(p.Y, wa.Bottom - dlg.Height))
        dlg.StartPosition = FormStartPosition.Manual
        dlg.Location = p
        dlg.ShowDialog(owner)
    End Sub

    ''' <summary>Caption: product and input file; status bar: force file and licence.</summary>
    Public Sub SetCaptionAndStatusBar(frm As Form, bar As StatusStrip, szFileName As String)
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

    ''' <summary>80 % of the working area (at least 800 x 600), centred.</summary>
    Public Sub MeGetSize(frm As Form)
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

    ''' <summary>Guide: Next and Back; otherwise Close only.</summary>
    Public Sub SetOkAndBackaButton(btnOK As Button, btnBacka As Button, Optional btnAvbryt As Button = Nothing)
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

    ''' <summary>Copies the picture box as drawn to the clipboard.</summary>
    Public Sub CopyToClipboard(pict As PictureBox, n As Integer)
        Dim w As Integer = pict.ClientSize.Width
        Dim h As Integer = pict.ClientSize.Height
        If w <= 0 Or h <= 0 Then Return
        Dim bmp As New Bitmap(w, h)
        pict.DrawToBitmap(bmp, New Rectangle(0, 0, w, h))
        Clipboard.SetImage(bmp)
        If m_ClipBitmap IsNot Nothing Then m_ClipBitmap.Dispose()
        m_ClipBitmap = bmp
    End Sub

    ''' <summary>Without a licence: shows the licence dialog and exits (code 1).</summary>
    Public Sub CheckLicensStatus(owner As Form, dlg As Form)
        If clsLicensServer.IsLicensed() Then Return
        dlg.StartPosition = FormStartPosition.CenterScreen
        dlg.ShowDialog()
        Environment.Exit(1)
    End Sub
End Class
