''' <summary>Edits stirrup zone nr of AsSkjuvning.Data and saves it when the values are stored.</summary>
Public Class dlgBygel

    Private m_szDelning As String
    Private m_szTeta As String
    ''' <summary>True when the dialog stored its values.</summary>
    Public ReadOnly Property Sparad As Boolean

    Public Property nr As Integer

    Public Property AsSkjuvning As clsAsShear

    Private Sub dlgBygel_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgBygel_Shown() Handles MyBase.Shown
        _Sparad = False
        ' The main view's paint loads other zones, so zone nr is loaded again.
        AsSkjuvning.Data.Load(nr)
        With AsSkjuvning.Data
            lblNr.Text = "Zone " & (nr + 1).ToString()
            edtLittera.Text = .Littera
            edtxBeg.Text = .xBeg.txt
            edtxEnd.Text = .xEnd.txt
            edtDiameter.Text = (.Diameter.num * 1000).ToString("0")
            edtAntalSkar.Text = .AntalSkar.txt
            edtAlpha.Text = .Alpha.txt
            If .omGeDelning.Value Then
                lblDelning.Text = "Spacing s (mm)"
                edtDelning.Text = .Delning.ToString()
            Else
                lblDelning.Text = "Area Asw (mm²/m)"
                edtDelning.Text = .Area.txt
            End If
            If .omGeCotTeta.Value Then
                lblTeta.Text = "cot θ"
                edtTeta.Text = .Teta.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            Else
                lblTeta.Text = "θ (°)"
                edtTeta.Text = .Teta.ToString(.TetaFormatTal, Globalization.CultureInfo.InvariantCulture)
            End If
            m_szDelning = edtDelning.Text
            m_szTeta = edtTeta.Text
        End With
    End Sub

    Private Sub edtxBeg_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtxBeg.Validating
        edtxBeg.Text = AsSkjuvning.Data.xBeg.Validate(edtxBeg.Text, e.Cancel)
    End Sub

    Private Sub edtxEnd_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtxEnd.Validating
        edtxEnd.Text = AsSkjuvning.Data.xEnd.Validate(edtxEnd.Text, e.Cancel)
    End Sub

    Private Sub edtAntalSkar_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAntalSkar.Validating
        edtAntalSkar.Text = AsSkjuvning.Data.AntalSkar.Validate(edtAntalSkar.Text, e.Cancel)
    End Sub

    Private Sub edtAlpha_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles edtAlpha.Validating
        edtAlpha.Text = AsSkjuvning.Data.Alpha.Validate(edtAlpha.Text, e.Cancel)
    End Sub

    ''' <summary>Writes the boxes to the zone; False when refused. Spacing and θ only when changed.</summary>
    Friend Function Spara() As Boolean
        Dim bCancel As Boolean = False
        AsSkjuvning.Data.Load(nr)
        With AsSkjuvning.Data
            Dim diam As Single = .Diameter.num
            Dim skar As Single = .AntalSkar.num
            .xBeg.Validate(edtxBeg.Text, bCancel)
            .xEnd.Validate(edtxEnd.Text, bCancel)
            .AntalSkar.Validate(edtAntalSkar.Text, bCancel)
            .Alpha.Validate(edtAlpha.Text, bCancel)
            ValidateMm(edtDiameter.Text, .Diameter.MinTal, .Diameter.MaxTal, "0", .Diameter.num, bCancel)
            If bCancel Then Return False
            .Littera = edtLittera.Text
            If .omGeDelning.Value Then
                If edtDelning.Text <> m_szDelning Or diam <> .Diameter.num Or skar <> .AntalSkar.num Then
                    Dim s As New clsHelTal(0, 10000, 0)
                    s.Validate(edtDelning.Text, bCancel)
                    If bCancel Then Return False
                    .Delning = CShort(s.num)
                End If
            ElseIf edtDelning.Text <> m_szDelning Then
                .Area.Validate(edtDelning.Text, bCancel)
                If bCancel Then Return False
            End If
            If edtTeta.Text <> m_szTeta Then
                Dim t As New clsFlyttal(.TetaMinTal, .TetaMaxTal, .TetaFormatTal)
                t.Validate(edtTeta.Text, bCancel)
                If bCancel Then Return False
                .Teta = t.num
            End If
        End With
        Return True
    End Function

    ''' <summary>Only stored values end the dialog (DialogResult OK); zone nr is saved then.</summary>
    Private Sub OKButton_Click() Handles OKButton.Click
        If Spara() Then AsSkjuvning.Data.Save(nr) : _Sparad = True : Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>Closing enables the owner again, whose paint loads the other zones; zone nr, stored or as it was, is loaded after it for the caller's Save.</summary>
    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        AsSkjuvning.Data.Load(nr)
    End Sub
End Class
