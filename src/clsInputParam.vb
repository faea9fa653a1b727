Imports System.Globalization
Imports System.Text

''' <summary>The values of the input file, keyed by (enumInPar, id, row) and kept as invariant text, so integer and single getters read every setter. File: UTF-8, first line "#synolor-input 1", then "Name TAB id TAB row TAB value" per key.</summary>
Public Class clsInputParam
    Private Const szHeader As String = "#synolor-input 1"
    ''' <summary>
    ''' One string per key, so a value set as Single can be read as Integer and the reverse; the
    ''' tuple key compares (e, id, row) by value.
    ''' </summary>
    Private m_Values As New Dictionary(Of (enumInPar, Integer, Integer), String)

    Public Sub SetIndataParamSingle(e As enumInPar, value As Single, id As Integer, row As Integer)
        ' "R" writes text that reads back to the same Single.
        m_Values((e, id, row)) = value.ToString("R", CultureInfo.InvariantCulture)
    End Sub

    Public Function GetIndataParamSingle(e As enumInPar, id As Integer, row As Integer) As Single
        Return CSng(GetDouble(e, id, row))
    End Function

    Public Sub SetIndataParamInteger(e As enumInPar, value As Integer, id As Integer, row As Integer)
        m_Values((e, id, row)) = value.ToString(CultureInfo.InvariantCulture)
    End Sub

    Public Function GetIndataParamInteger(e As enumInPar, id As Integer, row As Integer) As Integer
        ' CInt rounds to the nearest even number, so a stored "2.5" reads 2 and "3.5" reads 4; a
        ' missing key or text that is no number reads 0.
        Return CInt(GetDouble(e, id, row))
    End Function

    Public Sub SetIndataParamText(e As enumInPar, value As String, id As Integer, row As Integer)
        ' Nothing is stored as "", and the key still counts as defined.
        m_Values((e, id, row)) = If(value, "")
    End Sub

    Public Function GetIndataParamText(e As enumInPar, id As Integer, row As Integer) As String
        Dim s As String = Nothing
        If m_Values.TryGetValue((e, id, row), s) Then Return s
        ' A missing key reads "", the same as a key holding "", so GetOmIndataDefinierat is what
        ' tells them apart.
        Return ""
    End Function

    Public Function GetOmIndataDefinierat(e As enumInPar, id As Integer, row As Integer) As Boolean
        Return m_Values.ContainsKey((e, id, row))
    End Function

    Public Sub Clear()
        m_Values.Clear()
    End Sub

    ''' <summary>Replaces the store with the file's keys.</summary>
    Public Function Load(path As String) As Boolean
        Dim lines() As String = File.ReadAllLines(path, Encoding.UTF8)
        ' The store is left untouched when the file is empty or the header does not match.
        If lines.Length = 0 OrElse lines(0).Trim() <> szHeader Then Return False
        m_Values.Clear()
        For Each line As String In lines
            ' Skips the header and any other line starting with "#".
            If line.StartsWith("#") Then Continue For
            Dim f() As String = line.Split(ControlChars.Tab)
            ' Each line needs four tab-separated fields, a known enum name, and an integer id and
            ' row; otherwise Parse or the field index throws out of Load.
            Dim e As enumInPar = CType([Enum].Parse(GetType(enumInPar), f(0)), enumInPar)
            m_Values((e, Integer.Parse(f(1), CultureInfo.InvariantCulture), Integer.Parse(f(2), CultureInfo.InvariantCulture))) = Unescape(f(3))
        Next
        Return True
    End Function

    Public Function Save(path As String) As Boolean
        Dim sb As New StringBuilder()
        sb.Append(szHeader).Append(vbLf)
        ' Sorted by name (ordinal), then id, then row, so the same values always write the same
        ' file.
        For Each kv In m_Values.OrderBy(Function(k) k.Key.Item1.ToString(), StringComparer.Ordinal).ThenBy(Function(k) k.Key.Item2).ThenBy(Function(k) k.Key.Item3)
            sb.Append(kv.Key.Item1.ToString()).Append(ControlChars.Tab)
            sb.Append(kv.Key.Item2.ToString(CultureInfo.InvariantCulture)).Append(ControlChars.Tab)
            sb.Append(kv.Key.Item3.ToString(CultureInfo.InvariantCulture)).Append(ControlChars.Tab)
            sb.Append(Escape(kv.Value)).Append(vbLf)
        Next
        ' UTF-8 without a byte-order mark, which Load reads back as UTF-8.
        File.WriteAllText(path, sb.ToString(), New UTF8Encoding(False))
        Return True
    End Function

    Private Function GetDouble(e As enumInPar, id As Integer, row As Integer) As Double
        Dim s As String = Nothing
        Dim v As Double
        If m_Values.TryGetValue((e, id, row), s) AndAlso Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return v
        Return 0
    End Function

    Private Shared Function Escape(s As String) As String
        ' Backslash is doubled first so the escapes added after it stay distinct, e.g. a tab
        ' becomes \t while a literal \t becomes \\t.
        Return s.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Private Shared Function Unescape(s As String) As String
        Dim sb As New StringBuilder()
        Dim i As Integer = 0
        While i < s.Length
            Dim c As Char = s(i)
            ' A backslash followed by any other character yields that character, so \\ gives \; a
            ' lone backslash at the end is kept.
            If c = "\"c AndAlso i + 1 < s.Length Then
                i += 1
                Select Case s(i)
                    Case "t"c : sb.Append(ControlChars.Tab)
                    Case "n"c : sb.Append(ControlChars.Lf)
                    Case "r"c : sb.Append(ControlChars.Cr)
                    Case Else : sb.Append(s(i))
                End Select
            Else
                sb.Append(c)
            End If
            i += 1
        End While
        Return sb.ToString()
    End Function
End Class
