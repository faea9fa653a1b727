''' <summary>Edits stirrup zone nr of AsSkjuvning.Data; the caller saves it under nr.</summary>
Public Class dlgBygel

    Private m_szDelning As String
    Private m_szTeta As String

    Public Property nr As Integer

    Public Property AsSkjuvning As clsAsShear

    ''' <summary>Reads a number typed in a box ("," or "."); False with a message when it is not a number or lies outside min..max. Used for the fields that are not clsFlyttal.</summary>
    Friend Shared Function LasTal(szText As String, min As Double, max As Double, ByRef v As Double) As Boolean
        If Double.TryParse(szText.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) AndAlso v >= min - 0.0000001 AndAlso v <= max + 0.0000001 Then
            Return True
        End If
        MsgBox("The value must be between " & min.ToString(Globalization.CultureInfo.InvariantCulture) & " and " & max.ToString(Globalization.CultureInfo.InvariantCulture), MsgBoxStyle.Exclamation)
        Return False
    End Function

    Private Sub dlgBygel_Load() Handles MyBase.Load
        OKButton.Text = synolorApp.frm.OKButtonCaptionStang()
    End Sub

    Private Sub dlgBygel_Shown() Handles MyBase.Shown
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
        Dim v As Double
        AsSkjuvning.Data.Load(nr)
        With AsSkjuvning.Data
            Dim diam As Single = .Diameter.num
            Dim skar As Single = .AntalSkar.num
            .xBeg.Validate(edtxBeg.Text, bCancel)
            .xEnd.Validate(edtxEnd.Text, bCancel)
            .AntalSkar.Validate(edtAntalSkar.Text, bCancel)
            .Alpha.Validate(edtAlpha.Text, bCancel)
            If bCancel Then Return False
            If .xEnd.num <= .xBeg.num Then
                MsgBox("The zone must end after its start.", MsgBoxStyle.Exclamation)
                Return False
            End If
            If Not LasTal(edtDiameter.Text, .Diameter.MinTal * 1000, .Diameter.MaxTal * 1000, v) Then Return False
            .Diameter.num = CSng(v / 1000)
            .Littera = edtLittera.Text
            If .omGeDelning.Value Then
                If edtDelning.Text <> m_szDelning Or diam <> .Diameter.num Or skar <> .AntalSkar.num Then
                    If Not LasTal(edtDelning.Text, 0, 10000, v) Then Return False
                    .Delning = CShort(Math.Round(v))
                End If
            ElseIf edtDelning.Text <> m_szDelning Then
                .Area.Validate(edtDelning.Text, bCancel)
                If bCancel Then Return False
            End If
            If edtTeta.Text <> m_szTeta Then
                If Not LasTal(edtTeta.Text, .TetaMinTal, .TetaMaxTal, v) Then Return False
                .Teta = CSng(v)
            End If
        End With
        Return True
    End Function

    Private Sub OKButton_Click() Handles OKButton.Click
        If Spara() Then
            Me.Hide()
        Else
            Me.DialogResult = DialogResult.None
        End If
    End Sub
End Class
