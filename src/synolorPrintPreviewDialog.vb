Imports System.Drawing.Printing

''' <summary>
''' Print preview of the report: the text pages of synolorApp.Doc, then one page per diagram in the
''' Graphics print list. Printing from the preview goes to the chosen printer.
''' </summary>
Public Class synolorPrintPreviewDialog
    Inherits PrintPreviewDialog

    ''' <summary>
    ''' The fonts are built in `PreViewReport` and used by `PrintPage`.
    ''' </summary>
    Private m_font As Font
    Private m_fontBold As Font
    Private m_fontRub As Font
    ''' <summary>
    ''' Counts pages printed in the current pass. It is reset by `BeginPrint`.
    ''' </summary>
    Private m_page As Integer

    ''' <summary>
    ''' Writes the report at iFontSize points and shows it.
    ''' </summary>
    Public Sub PreViewReport(ByVal owner As Form, ByVal iFontSize As Integer)
        Dim doc As New PrintDocument
        Try
            ' Margins are in hundredths of an inch.
            doc.DefaultPageSettings.Margins = New Margins(50, 50, 60, 60)
            m_font = New Font(FontFamily.GenericMonospace, iFontSize)
            m_fontBold = New Font(m_font, FontStyle.Bold)
            m_fontRub = New Font(FontFamily.GenericMonospace, iFontSize + 2, FontStyle.Bold)
            Dim ps As PageSettings = doc.DefaultPageSettings
            ' `LinesPerPage` is the printable height divided by the line height at 100 units per
            ' inch, minus 2. For example, 1100 − 120 = 980 and a 15-unit line give floor(65.3) − 2
            ' = 63 lines.
            Dim hojd As Integer = ps.Bounds.Height - ps.Margins.Top - ps.Margins.Bottom
            synolorApp.Doc.LinesPerPage = CInt(Math.Floor(hojd / m_font.GetHeight(100))) - 2
            ' The document is cleared and rewritten after `LinesPerPage` is set, so the report is
            ' split into pages of that size.
            synolorApp.Doc.Clear()
            synolorApp.Construction.WriteReport()
        Catch ex As InvalidPrinterException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        ' `BeginPrint` runs for each pass, both preview rendering and real printing, so each pass
        ' starts at page 0.
        AddHandler doc.BeginPrint, Sub(s, e) m_page = 0
        AddHandler doc.PrintPage, AddressOf PrintPage
        Me.Document = doc
        ' Mono's preview shows its print button but does not print: the first button of its tool bar prints here.
        For Each tb As ToolBar In Me.Controls.OfType(Of ToolBar)()
            ' Removing before adding keeps one handler even if the same dialog shows another
            ' report.
            RemoveHandler tb.MouseUp, AddressOf ToolBar_MouseUp
            AddHandler tb.MouseUp, AddressOf ToolBar_MouseUp
        Next
        ' The preview opens over its owner, maximized.
        Me.StartPosition = FormStartPosition.Manual
        Me.Bounds = owner.Bounds
        Me.WindowState = FormWindowState.Maximized
        Try
            Me.ShowDialog(owner)
        Catch ex As InvalidPrinterException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' Puts `Diagram` back for the main view however the preview ends.
            synolorApp.Construction.Graphics.Diagram = enumGraphics.ePaintMain_std
        End Try
    End Sub

    ''' <summary>
    ''' Text as filled outlines in page units (1/100 inch): Mono's printer draws DrawString 100/72 too large.
    ''' </summary>
    Private Shared Sub Skriv(ByVal g As Graphics, ByVal s As String, ByVal f As Font, ByVal x As Single, ByVal y As Single)
        ' `AddString` takes the size in world units, here hundredths of an inch, so points are
        ' scaled by 100/72. For example, 10 pt becomes 13.89.
        Using gp As New Drawing2D.GraphicsPath
            gp.AddString(s, f.FontFamily, f.Style, f.SizeInPoints * 100 / 72, New PointF(x, y), StringFormat.GenericDefault)
            g.FillPath(Brushes.Black, gp)
        End Using
    End Sub

    Private Sub ToolBar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only a release inside the first button prints. `StandardPrintController` prints without
        ' a progress dialog.
        If DirectCast(sender, ToolBar).Buttons(0).Rectangle.Contains(e.Location) Then
            Me.Document.PrintController = New StandardPrintController
            Me.Document.Print()
        End If
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Pages run through the text pages first, then the diagrams. For example, 3 text pages and
        ' 2 diagrams give 5 pages, and pages 3 and 4 draw diagrams 0 and 1.
        Dim textPages As Integer = synolorApp.Doc.Pages.Count
        Dim diagrams As List(Of Integer) = synolorApp.Construction.Graphics.PageNumbers
        Dim nDiagrams As Integer = If(diagrams Is Nothing, 0, diagrams.Count)
        Dim total As Integer = textPages + nDiagrams
        Dim mb As Rectangle = e.MarginBounds
        If m_page < textPages Then
            Dim y As Single = mb.Top
            For Each rad As clsDoc.DocRad In synolorApp.Doc.Pages(m_page)
                ' Headings use the larger bold font, normal lines the regular font, and every
                ' other style bold.
                Dim f As Font = If(rad.Stil = clsDoc.enumStil.Rub, m_fontRub, If(rad.Stil = clsDoc.enumStil.Normal, m_font, m_fontBold))
                Skriv(e.Graphics, rad.Text, f, mb.Left, y)
                ' Lines advance by the font height at 100 units per inch, matching the page units.
                y += f.GetHeight(100)
            Next
        Else
            Dim objs As New List(Of clsDrawObject)
            With synolorApp.Construction.Graphics
                ' `pageNumber` chooses which diagram `Create` draws, sized to the margin box.
                .pageNumber = diagrams(m_page - textPages)
                .Create(mb.Width, mb.Height, objs)
            End With
            ' The transform moves the diagram to the margin origin. It is restored so the footer
            ' is drawn in page coordinates.
            Dim state As Drawing2D.GraphicsState = e.Graphics.Save()
            e.Graphics.TranslateTransform(mb.Left, mb.Top)
            For Each drw As clsDrawObject In objs
                drw.Plot(e.Graphics, False, True)
            Next
            e.Graphics.Restore(state)
        End If
        m_page += 1
        ' `m_page` is incremented before the footer, so it reads 1-based, as in "Page 1 (5)".
        Skriv(e.Graphics, "Page " & m_page & " (" & total & ")", m_font, mb.Left, mb.Bottom + 10)
        ' Stops once every text and diagram page is out.
        e.HasMorePages = m_page < total
    End Sub

End Class
