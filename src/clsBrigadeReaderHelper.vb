''' <summary>
''' Moves data between an imported analysis model and the program's own structures. The CreateStruct
''' overloads each pack one pair of maximum and minimum force records into a new section-force
''' structure and append it to the caller's list. GetInputObject and WriteInputObject read and write
''' an Input object as XML, retrying a failed read with "N/A" replaced by 0. The element helpers
''' work on four-node elements: GetConnectedNodes pairs edge nodes that share an element,
''' CalculateDirectionData gives an element's unit normal and centre, and the node direction helpers
''' store a normal per node and count how many elements refer to it.
''' </summary>
Public Class clsBrigadeReaderHelper

    ''' <summary>
    ''' Each call appends exactly one structure: the max record fills NEdmax, MEdmax and VEdmax, the
    ''' min record the matching min fields, and any other field keeps its default value.
    ''' </summary>
    Public Shared Sub CreateStruct(ByRef mmax As Mmax, ByRef mmin As Mmin, ByRef structs As List(Of clsSectionForce_bas.structSectionForce_NMV))

        Dim cs As clsSectionForce_bas.structSectionForce_NMV

        With mmax
            cs.NEdmax = .N
            cs.MEdmax = .M
            cs.VEdmax = .V
        End With

        With mmin
            cs.NEdmin = .N
            cs.MEdmin = .M
            cs.VEdmin = .V
        End With

        structs.Add(cs)
    End Sub

    ''' <summary>
    ''' Same packing as the overload above, for the pair of records typed Vmax and Vmin.
    ''' </summary>
    Public Shared Sub CreateStruct(ByRef vmax As Vmax, ByRef vmin As Vmin, ByRef structs As List(Of clsSectionForce_bas.structSectionForce_NMV))
        Dim cs As clsSectionForce_bas.structSectionForce_NMV

        With vmax
            cs.NEdmax = .N
            cs.MEdmax = .M
            cs.VEdmax = .V
        End With

        With vmin
            cs.NEdmin = .N
            cs.MEdmin = .M
            cs.VEdmin = .V
        End With

        structs.Add(cs)
    End Sub

    ''' <summary>
    ''' Like the previous overload, but into the NMVV structure, which also takes Vp from each
    ''' record.
    ''' </summary>
    Public Shared Sub CreateStruct_V(ByRef vmax As Vmax, ByRef vmin As Vmin, ByRef structs As List(Of clsSectionShearForce_bas.structSectionForce_NMVV))
        Dim cs As clsSectionShearForce_bas.structSectionForce_NMVV

        With vmax
            cs.NEdmax = .N
            cs.MEdmax = .M
            cs.VEdmax = .V
            cs.VpEdmax = .Vp
        End With

        With vmin
            cs.NEdmin = .N
            cs.MEdmin = .M
            cs.VEdmin = .V
            cs.VpEdmin = .Vp
        End With

        structs.Add(cs)
    End Sub

    ''' <summary>
    ''' Reads an XML file and returns an Input object.
    ''' </summary>
    ''' <param name="FileName">Name of XML file.</param>
    ''' <returns>The deserialized Input object.</returns>
    ''' <remarks>In case it fails to deserialise the xml-file, every N/A in the file
    ''' is replaced with 0 (zero) in a temp file, which is deserialized instead of the original file.</remarks>
    Public Shared Function GetInputObject(ByRef FileName As String) As Input
        Dim input As New Input()
        ' One serializer serves both the first attempt and the fallback.
        Dim xmlSerializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Input))

        Try
            Using fileStream As New IO.FileStream(FileName, IO.FileMode.Open)
                Dim reader As Xml.XmlReader = Xml.XmlReader.Create(fileStream)
                input = CType(xmlSerializer.Deserialize(reader), Input)
            End Using

            Return input
        Catch ex As Exception
            Dim tempFileName As String = IO.Path.GetTempFileName()
            ' As a fallback, the file is read as UTF-8, XML's default, unless a byte order mark
            ' says otherwise. Every "N/A" in the whole text, tags included, becomes "0" before a
            ' second attempt from a temp file, which is deleted afterwards. A failure in that
            ' attempt is not caught and reaches the caller.
            Dim xmlFileAsUnicodeString As String = My.Computer.FileSystem.ReadAllText(FileName)
            xmlFileAsUnicodeString = Replace(xmlFileAsUnicodeString, "N/A", "0")
            My.Computer.FileSystem.WriteAllText(tempFileName, xmlFileAsUnicodeString, False)

            Try
                Using fileStream As New IO.FileStream(tempFileName, IO.FileMode.Open)
                    Dim reader As Xml.XmlReader = Xml.XmlReader.Create(fileStream)
                    input = CType(xmlSerializer.Deserialize(reader), Input)
                End Using
            Finally
                IO.File.Delete(tempFileName)
            End Try

            Return input
        End Try
    End Function

    ''' <summary>
    ''' The serializer is built from source's runtime type, and StreamWriter with False overwrites
    ''' an existing file. Any failure propagates, so True is returned only after a complete write.
    ''' </summary>
    Public Shared Function WriteInputObject(ByRef targetFileName As String, ByRef source As Input) As Boolean
        Dim xmlSer As New System.Xml.Serialization.XmlSerializer(source.GetType())

        Using textWriter As New IO.StreamWriter(targetFileName, False)
            xmlSer.Serialize(textWriter, source)
        End Using

        Return True
    End Function

    ''' <summary>
    ''' The edge node numbers are gathered first; then, for each SR4 or S4R element, its nodes that
    ''' are edge nodes are taken in Node1 to Node4 order.
    ''' </summary>
    Public Shared Function GetConnectedNodes(ByRef edgeNodes As IEnumerable(Of KeyValuePair(Of String, NodeDirection)), ByRef elements As Element()) As Dictionary(Of String, String)
        Dim connectedNodes As New Dictionary(Of String, String)
        Dim s As New List(Of String)

        Dim kvp As KeyValuePair(Of String, NodeDirection)

        For Each kvp In edgeNodes
            s.Add(kvp.Value.NodeNumber)
        Next

        For Each e As Element In elements
            Dim inc As New List(Of String)
            If e.Type = "SR4" Or e.Type = "S4R" Then
                If s.Contains(e.Node1) Then inc.Add(e.Node1)
                If s.Contains(e.Node2) Then inc.Add(e.Node2)
                If s.Contains(e.Node3) Then inc.Add(e.Node3)
                If s.Contains(e.Node4) Then inc.Add(e.Node4)
                ' Only the first two matches form a pair, keyed by the numerically smaller one:
                ' CSng puts "7" below "12", which a string comparison would not. A pair whose key
                ' is already present makes Dictionary.Add throw.
                If inc.Count > 1 Then
                    If CSng(inc(0)) > CSng(inc(1)) Then
                        connectedNodes.Add(inc(1), inc(0))
                    Else
                        connectedNodes.Add(inc(0), inc(1))
                    End If
                End If

            End If
        Next

        Return connectedNodes
    End Function

    ''' <summary>
    ''' The label must already be a key of target, or the indexer throws. The result is what the
    ''' last Add that ran returned, False only if that node was already in the set.
    ''' </summary>
    Private Shared Function AddEdgeElementReferenceNodes(ByRef candidate As Element, ByRef target As Dictionary(Of String, HashSet(Of String)))
        Dim success As Boolean = True
        If Not IsNothing(candidate.Node1) Then success = target(candidate.Label).Add(candidate.Node1)
        If Not IsNothing(candidate.Node2) Then success = target(candidate.Label).Add(candidate.Node2)
        If Not IsNothing(candidate.Node3) Then success = target(candidate.Label).Add(candidate.Node3)
        If Not IsNothing(candidate.Node4) Then success = target(candidate.Label).Add(candidate.Node4)

        Return success
    End Function

    ''' <summary>
    ''' The normal is the cross product of the edges from Node1 to Node2 and from Node1 to Node3, so
    ''' Node4 only enters the centre and reversing the node order flips the sign. Nodes at (0,0,0),
    ''' (1,0,0) and (0,1,0) give (0, 0, 1).
    ''' </summary>
    Public Shared Sub CalculateDirectionData(ByRef e As Element, ByRef brigadeNodeRepresentations As Dictionary(Of Int32, structNodeCoord), ByRef NodeDir As StructNodeDirection)
        Dim Xa As Double = brigadeNodeRepresentations(e.Node1).XCoord
        Dim Ya As Double = brigadeNodeRepresentations(e.Node1).YCoord
        Dim Za As Double = brigadeNodeRepresentations(e.Node1).ZCoord

        Dim Xb As Double = brigadeNodeRepresentations(e.Node2).XCoord
        Dim Yb As Double = brigadeNodeRepresentations(e.Node2).YCoord
        Dim Zb As Double = brigadeNodeRepresentations(e.Node2).ZCoord

        Dim Xc As Double = brigadeNodeRepresentations(e.Node3).XCoord
        Dim Yc As Double = brigadeNodeRepresentations(e.Node3).YCoord
        Dim Zc As Double = brigadeNodeRepresentations(e.Node3).ZCoord

        Dim Xd As Double = brigadeNodeRepresentations(e.Node4).XCoord
        Dim Yd As Double = brigadeNodeRepresentations(e.Node4).YCoord
        Dim Zd As Double = brigadeNodeRepresentations(e.Node4).ZCoord

        NodeDir.A = (Yb - Ya) * (Zc - Za) - (Yc - Ya) * (Zb - Za)
        NodeDir.B = (Zb - Za) * (Xc - Xa) - (Zc - Za) * (Xb - Xa)
        NodeDir.C = (Xb - Xa) * (Yc - Ya) - (Xc - Xa) * (Yb - Ya)

        ' Three collinear nodes give NormR 0, and the divisions below then give NaN components.
        Dim NormR As Double = Math.Sqrt(NodeDir.A ^ 2 + NodeDir.B ^ 2 + NodeDir.C ^ 2)

        'Finalise normal direction
        NodeDir.A = NodeDir.A / NormR
        NodeDir.B = NodeDir.B / NormR
        NodeDir.C = NodeDir.C / NormR

        'Calculate origo
        NodeDir.x = (Xa + Xb + Xc + Xd) / 4
        NodeDir.y = (Ya + Yb + Yc + Yd) / 4
        NodeDir.z = (Za + Zb + Zc + Zd) / 4
    End Sub

    ''' <summary>
    ''' Passes the same element normal to each of the four nodes and returns the collection it was
    ''' given.
    ''' </summary>
    Private Shared Function CalculateAndPopulateNodeDirectionList(ByRef Collection As Dictionary(Of String, NodeDirection), _
                                                      e As Element, _
                                                      ByRef A As Double, _
                                                      ByRef B As Double, _
                                                      ByRef C As Double) As IEnumerable

        AddSingleNodeDirection(e.Node1, Collection, A, B, C)
        AddSingleNodeDirection(e.Node2, Collection, A, B, C)
        AddSingleNodeDirection(e.Node3, Collection, A, B, C)
        AddSingleNodeDirection(e.Node4, Collection, A, B, C)

        Return Collection
    End Function

    Private Shared Sub AddSingleNodeDirection(ByRef nodeNumber As String, _
                                                     ByRef Collection As Dictionary(Of String, NodeDirection), _
                                                     ByRef A As Double, _
                                                     ByRef B As Double, _
                                                     ByRef C As Double)
        ' A node already recorded keeps the normal of the first element that added it; later
        ' elements only raise its reference count. The entry is read, changed and stored back,
        ' which updates it whether NodeDirection is a structure or a class.
        If Collection.ContainsKey(nodeNumber) Then
            Dim tempNodeDirection As NodeDirection = Collection(nodeNumber)
            tempNodeDirection.TimesReferencedInElement += 1

            Collection(nodeNumber) = tempNodeDirection
        Else
            Dim tempAllDirections As New NodeDirection

            tempAllDirections.A = A
            tempAllDirections.B = B
            tempAllDirections.C = C
            tempAllDirections.NodeNumber = nodeNumber
            tempAllDirections.TimesReferencedInElement = 1

            'Insert elem in collection
            Collection.Add(nodeNumber, tempAllDirections)
        End If
    End Sub

End Class
