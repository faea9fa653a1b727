''' <summary>The FE result XML, kept beside the input file; Input is Nothing in manual mode.</summary>
Public Class clsReadBrigadeFile
    Public Property FileName As String = ""
    Public Property Input As Input
    ''' <summary>Lines that have the result in the file.</summary>
    Public HasULSBending, HasULSShear, HasSLS, HasFatigue As New List(Of Integer)
    ''' <summary>
    ''' The order matters: index k selects bending list 3+k and shear list 6+k, matching Perm, Var
    ''' and Cyclic in the holders array.
    ''' </summary>
    Private Shared ReadOnly FatTypes As String() = {"Fat_Perm", "Fat_Var", "Fat_Cyclic"}

    ''' <summary>Back to manual mode.</summary>
    Public Sub Clear()
        Input = Nothing
        FileName = ""
        HasULSBending.Clear()
        HasULSShear.Clear()
        HasSLS.Clear()
        HasFatigue.Clear()
    End Sub

    ''' <summary>"" for a usable file, else why it is refused.</summary>
    Public Shared Function CheckInput(inp As Input, maxSections As Integer) As String
        If inp Is Nothing OrElse inp.Lines Is Nothing OrElse inp.Lines.Length = 0 Then Return "The file holds no lines of sections."
        Dim n As Integer = SectionCount(inp.Lines(0))
        For l = 0 To inp.Lines.Length - 1
            Dim k As Integer = SectionCount(inp.Lines(l))
            If k < 2 Then Return "Line " & (l + 1) & " has fewer than two sections."
            If k <> n Then Return "All lines must have the same number of sections (line 1: " & n & ", line " & (l + 1) & ": " & k & ")."
        Next
        If n > maxSections Then Return "The lines have " & n & " sections; at most " & maxSections & " are allowed."
        Return ""
    End Function

    Private Shared Function SectionCount(line As BrigadeLine) As Integer
        If line.Sections Is Nothing Then Return 0
        Return line.Sections.Length
    End Function

    ''' <summary>Reads the file into the model and recalculates.</summary>
    Public Function ReadSectionForceFile(c As clsConcreteDesigner, szFileName As String) As Boolean
        If Not ReadAndDistribute(c, szFileName) Then Return False
        ' Reached only when reading and distributing succeeded.
        c.CheckModifierad(True)
        Return True
    End Function

    Private Function ReadAndDistribute(c As clsConcreteDesigner, szFileName As String) As Boolean
        Dim szFel As String
        ' Exceptions from reading, checking or distributing all end in the same message as a
        ' refused file; FileName changes only on success.
        Try
            Dim inp As Input = clsBrigadeReaderHelper.GetInputObject(szFileName)
            szFel = CheckInput(inp, c.NoOfSections.MaxTal)
            If szFel = "" Then
                Distribute(c, inp)
                FileName = szFileName
                Return True
            End If
        Catch ex As Exception
            szFel = ex.Message
        End Try
        MsgBox("The section force file " & szFileName & " was not read:" & vbCrLf & szFel, MsgBoxStyle.Exclamation)
        Return False
    End Function

    Private Sub Distribute(c As clsConcreteDesigner, inp As Input)
        ' Input is set before distribution, and the line names then replace clsLines' shared names
        ' for every user of them.
        Input = inp
        HasULSBending.Clear()
        HasULSShear.Clear()
        HasSLS.Clear()
        HasFatigue.Clear()
        Dim names As New List(Of String)
        For l = 0 To inp.Lines.Length - 1
            ' Unnamed lines get "Line n", where n is 1-based.
            names.Add(If(String.IsNullOrEmpty(inp.Lines(l).Name), "Line " & (l + 1), inp.Lines(l).Name))
        Next
        clsLines.Init(names)

        ' ULS, SLS_K, SLS_QP, fatigue bending Perm/Var/Cyclic, fatigue shear.
        Dim holders As clsSectionForce_bas() = {c.ULSBending.Force, c.SLSCrackControl.Force, c.SLSCrackWidth.Force,
            c.Fatigue.PermBending, c.Fatigue.VarBending, c.Fatigue.CyclicBending,
            c.Fatigue.PermShear, c.Fatigue.VarShear, c.Fatigue.CyclicShear}
        ' Every holder, the shear holder too, is cleared and has SetAndGetIndataParam set to False
        ' before any section is added.
        For Each h In holders
            h.Clear()
            h.SetAndGetIndataParam = False
        Next
        c.ULSShear.Force.Clear()
        c.ULSShear.Force.SetAndGetIndataParam = False

        For l = 0 To inp.Lines.Length - 1
            ' Ascending: Count keeps the last section added.
            For s = 0 To inp.Lines(l).Sections.Length - 1
                Dim lists(8) As List(Of clsSectionForce_bas.structSectionForce_NMV)
                For i = 0 To 8
                    lists(i) = New List(Of clsSectionForce_bas.structSectionForce_NMV)
                Next
                Dim ulsV As New List(Of clsSectionShearForce_bas.structSectionForce_NMVV)
                Dim results As BrigadeResult() = inp.Lines(l).Sections(s).Results
                ' A section without results still gets default entries below.
                If results Is Nothing Then results = {}
                For Each r In results
                    ' Other result types are ignored. ULS shear goes to the NMVV list through
                    ' CreateStruct_V, while fatigue shear uses CreateStruct into the NMV lists.
                    Select Case r.Type
                        Case "ULS"
                            AddM(r, lists(0))
                            If r.Vmax IsNot Nothing AndAlso r.Vmin IsNot Nothing Then clsBrigadeReaderHelper.CreateStruct_V(r.Vmax, r.Vmin, ulsV)
                        Case "SLS_K"
                            AddM(r, lists(1))
                        Case "SLS_QP"
                            AddM(r, lists(2))
                        Case "Fat_Perm", "Fat_Var", "Fat_Cyclic"
                            Dim k As Integer = Array.IndexOf(FatTypes, r.Type)
                            AddM(r, lists(3 + k))
                            If r.Vmax IsNot Nothing AndAlso r.Vmin IsNot Nothing Then clsBrigadeReaderHelper.CreateStruct(r.Vmax, r.Vmin, lists(6 + k))
                    End Select
                Next
                ' A line is flagged when any of its sections has the result.
                Flag(HasULSBending, l, lists(0).Count > 0)
                Flag(HasULSShear, l, ulsV.Count > 0)
                Flag(HasSLS, l, lists(1).Count + lists(2).Count > 0)
                Flag(HasFatigue, l, lists(3).Count + lists(4).Count + lists(5).Count + lists(6).Count + lists(7).Count + lists(8).Count > 0)
                For i = 0 To 8
                    ' An empty list gets one default struct, so every holder gets an AddMax call
                    ' for every pair of line and section.
                    If lists(i).Count = 0 Then lists(i).Add(New clsSectionForce_bas.structSectionForce_NMV)
                    holders(i).AddMax(l, s, lists(i))
                Next
                If ulsV.Count = 0 Then ulsV.Add(New clsSectionShearForce_bas.structSectionForce_NMVV)
                c.ULSShear.Force.AddMax(l, s, ulsV)
            Next
        Next

        With c.Geometry.Shapes
            ' Geometry from an earlier file is dropped before the new one is built.
            .List.Clear()
            .NodeRepresentations.Clear()
            If inp.Nodes IsNot Nothing Then
                For Each n In inp.Nodes
                    ' Keyed by label, so a repeated label keeps the last node.
                    .NodeRepresentations(n.Label) = New structNodeCoord With {.xcoord = n.X, .Ycoord = n.Y, .zcoord = n.Z}
                Next
            End If
            If inp.Elements IsNot Nothing Then
                For Each e In inp.Elements
                    ' Only these two element types become shapes; all other elements are skipped.
                    If e.Type = "S4R" OrElse e.Type = "SR4" Then
                        Dim nodes As New List(Of Integer)
                        For Each szNode In {e.Node1, e.Node2, e.Node3, e.Node4}
                            ' Missing nodes are left out, so a shape can have fewer than four;
                            ' CInt throws on text that is no number, which ReadAndDistribute
                            ' catches.
                            If szNode IsNot Nothing Then nodes.Add(CInt(szNode))
                        Next
                        ' Id is the shape's index in List.
                        Dim k As Integer = .List.Count
                        .List.Add(New StructShape With {.Nodes = nodes, .Display = True, .Color = enumFarg.eGrey, .Id = k})
                    End If
                Next
            End If
        End With
    End Sub

    Private Shared Sub AddM(r As BrigadeResult, list As List(Of clsSectionForce_bas.structSectionForce_NMV))
        ' Adds entries only when both Mmax and Mmin are present.
        If r.Mmax IsNot Nothing AndAlso r.Mmin IsNot Nothing Then clsBrigadeReaderHelper.CreateStruct(r.Mmax, r.Mmin, list)
    End Sub

    Private Shared Sub Flag(lines As List(Of Integer), line As Integer, bHas As Boolean)
        If bHas AndAlso Not lines.Contains(line) Then lines.Add(line)
    End Sub

    Private Shared Function SiblingXml() As String
        Dim szInput As String = synolorApp.CurrentInputFile
        If String.IsNullOrEmpty(szInput) Then Return ""
        ' Same folder and name with the extension ".xml", e.g. "name.ext" becomes "name.xml"; ""
        ' when no input file is set.
        Return Path.ChangeExtension(szInput, ".xml")
    End Function

    ''' <summary>Writes Input beside the input file.</summary>
    Public Sub SaveBrigadeFile(c As clsConcreteDesigner, bSaveAs As Boolean)
        Dim szTarget As String = SiblingXml()
        If Input Is Nothing OrElse szTarget = "" Then Exit Sub
        ' Writes on Save As, when the target is missing, or when the file read has another path
        ' (compared case-insensitively); a save back to the file already read is skipped. Manual
        ' mode writes nothing.
        If bSaveAs OrElse Not File.Exists(szTarget) OrElse Not String.Equals(szTarget, FileName, StringComparison.OrdinalIgnoreCase) Then
            Try
                clsBrigadeReaderHelper.WriteInputObject(szTarget, Input)
                ' FileName follows the written file only on success; a failure shows a message and
                ' keeps the old name.
                FileName = szTarget
            Catch ex As Exception
                MsgBox("The section force file " & szTarget & " was not written:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>On File > Open: the sibling .xml, else manual mode.</summary>
    Public Sub GetIndataParam(c As clsConcreteDesigner)
        Dim szXml As String = SiblingXml()
        ' A sibling that exists but fails to read shows ReadAndDistribute's message, and the code
        ' then falls through to manual mode.
        If szXml <> "" AndAlso File.Exists(szXml) AndAlso ReadAndDistribute(c, szXml) Then Exit Sub
        Clear()
        ' Manual mode keeps one default line and no geometry.
        clsLines.Init({"Line 1"})
        c.Geometry.Shapes.List.Clear()
        c.Geometry.Shapes.NodeRepresentations.Clear()
    End Sub
End Class
