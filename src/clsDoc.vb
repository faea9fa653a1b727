Imports System.Globalization
Imports System.Text

''' <summary>
''' The report writer (synolorApp.Doc): text lines on pages, paginated while writing so that a table's heading
''' is written again after a page break. The print preview draws the pages.
''' </summary>
Public Class clsDoc

    Public Enum enumStil
        Normal = 0
        Rub = 1
        [Sub] = 2
    End Enum

    ''' <summary>One report line and its style.</summary>
    Public Structure DocRad
        Public Text As String
        Public Stil As enumStil
    End Structure

    Public LinesPerPage As Integer = 60
    Public Pages As New List(Of List(Of DocRad))

    Private m_TableDepth As Integer
    Private m_HeadingDue As Boolean

    Public Sub New()
        Clear()
    End Sub

    Public Sub Clear()
        Pages.Clear()
        Pages.Add(New List(Of DocRad))
        m_TableDepth = 0
        m_HeadingDue = False
    End Sub

    Private ReadOnly Property CurrentPage As List(Of DocRad)
        Get
            Return Pages(Pages.Count - 1)
        End Get
    End Property

    Private ReadOnly Property LinesLeft As Integer
        Get
            Return LinesPerPage - CurrentPage.Count
        End Get
    End Property

    Private Sub NewPage()
        Pages.Add(New List(Of DocRad))
        m_HeadingDue = (m_TableDepth > 0)
    End Sub

    Private Sub AddLine(ByVal s As String, ByVal stil As enumStil)
        If LinesLeft <= 0 Then NewPage()
        If s = "" AndAlso CurrentPage.Count = 0 Then Exit Sub
        CurrentPage.Add(New DocRad With {.Text = s, .Stil = stil})
    End Sub

    ''' <summary>A main heading (bold, larger) and a blank line; starts a new page when fewer than 4 lines are left.</summary>
    Public Sub AddRub(ByVal s As String)
        If LinesLeft < 4 Then NewPage()
        AddLine(s, enumStil.Rub)
        AddLine("", enumStil.Normal)
    End Sub

    Public Sub AddRows(ByVal n As Integer)
        For i As Integer = 1 To n
            AddLine("", enumStil.Normal)
        Next
    End Sub

    ''' <summary>One line; a text ending in "@" is a caption: the "@" and the dots before it are dropped, and it is bold.</summary>
    Public Sub AddText(ByVal s As String)
        If s Is Nothing Then s = ""
        If s.EndsWith("@") Then
            AddLine(s.Substring(0, s.Length - 1).TrimEnd("."c, " "c), enumStil.Sub)
        Else
            AddLine(s, enumStil.Normal)
        End If
    End Sub

    Public Sub BeginTable(ByVal nKeep As Integer)
        If LinesLeft < nKeep Then NewPage()
        m_TableDepth += 1
        m_HeadingDue = True
    End Sub

    Public Sub EndTable()
        m_TableDepth = Math.Max(0, m_TableDepth - 1)
        m_HeadingDue = False
    End Sub

    Public Sub MakeNewPage()
        If CurrentPage.Count > 0 Then NewPage()
    End Sub

    ''' <summary>True on a table's first row and on the first row after a page break inside it: the caller writes the heading.</summary>
    Public Function PrintHeading(ByVal nRows As Integer) As Boolean
        Dim need As Integer = nRows + If(m_HeadingDue, 4, 0)
        If LinesLeft < need Then NewPage()
        PrintHeading = m_HeadingDue
        m_HeadingDue = False
    End Function

    ''' <summary>
    ''' One line written Fortran-style: A (text), Iw, Fw.d (right-aligned, w stars when too wide), nX (skip n), Tn (to column n).
    ''' Writes overwrite what stands in the line, so a value can replace a placeholder.
    ''' </summary>
    Public Sub AddWrite(ByVal fmt() As String, ByVal ParamArray v() As Object)
        Dim buf As New StringBuilder
        Dim pos As Integer = 1
        Dim iv As Integer = 0
        For Each code As String In fmt
            Dim c As String = code.Trim().ToUpperInvariant()
            Dim s As String = Nothing
            If c.StartsWith("T") Then
                pos = CInt(c.Substring(1))
            ElseIf c.EndsWith("X") Then
                pos += If(c.Length > 1, CInt(c.Substring(0, c.Length - 1)), 1)
            ElseIf c.StartsWith("A") OrElse c.StartsWith("I") OrElse c.StartsWith("F") Then
                If iv > v.Length - 1 Then Exit For
                Dim val As Object = v(iv)
                iv += 1
                If c.StartsWith("A") Then
                    s = If(val Is Nothing, "", val.ToString())
                    If c.Length > 1 Then s = s.PadRight(CInt(c.Substring(1))).Substring(0, CInt(c.Substring(1)))
                ElseIf c.StartsWith("I") Then
                    Dim w As Integer = CInt(c.Substring(1))
                    s = CLng(CDbl(val)).ToString(CultureInfo.InvariantCulture)
                    s = If(s.Length > w, New String("*"c, w), s.PadLeft(w))
                Else
                    Dim wd() As String = c.Substring(1).Split("."c)
                    Dim w As Integer = CInt(wd(0))
                    Dim d As Double = CDbl(val)
                    s = d.ToString("F" & If(wd.Length > 1, wd(1), "0"), CultureInfo.InvariantCulture)
                    If Double.IsNaN(d) OrElse Double.IsInfinity(d) OrElse s.Length > w Then s = New String("*"c, w) Else s = s.PadLeft(w)
                End If
            Else
                Throw New ArgumentException("Unknown format code " & code)
            End If
            If s IsNot Nothing Then
                If buf.Length < pos - 1 + s.Length Then buf.Append(" "c, pos - 1 + s.Length - buf.Length)
                buf.Remove(pos - 1, s.Length).Insert(pos - 1, s)
                pos += s.Length
            End If
        Next
        AddLine(buf.ToString().TrimEnd(), enumStil.Normal)
    End Sub

End Class
