Imports System.Xml.Serialization

''' <summary>
''' Root of the XML result file of the FE program: nodes, shell elements and lines of sections
''' with their results (kN, kNm, m; invariant culture).
''' </summary>
<XmlRoot("Input")> Public Class Input
    <XmlArray("Nodes"), XmlArrayItem("Node")> Public Nodes As BrigadeNode() = {}
    <XmlArray("Elements"), XmlArrayItem("Element")> Public Elements As Element() = {}
    <XmlArray("Lines"), XmlArrayItem("Line")> Public Lines As BrigadeLine() = {}
End Class

''' <summary>
''' A node of the FE model; the label must be an integer.
''' </summary>
Public Class BrigadeNode
    <XmlAttribute> Public Label As Integer
    <XmlAttribute> Public X, Y, Z As Double
End Class

''' <summary>
''' A shell element (Type S4R or SR4) by its node labels; unused nodes stay Nothing.
''' </summary>
Public Class Element
    <XmlAttribute> Public Label, Type, Node1, Node2, Node3, Node4 As String
End Class

''' <summary>
''' A result line (girder or slab strip) with its sections.
''' </summary>
Public Class BrigadeLine
    <XmlAttribute> Public Name As String
    <XmlElement("Section")> Public Sections As BrigadeSection() = {}
End Class

''' <summary>
''' A section of a line: curve coordinate, plan coordinates (m), support flag and results.
''' </summary>
Public Class BrigadeSection
    <XmlAttribute> Public Scrd, X, Y, Z As Single
    <XmlAttribute> Public Support As Boolean
    <XmlElement("Result")> Public Results As BrigadeResult() = {}
End Class

''' <summary>
''' Results of one load combination: Type is ULS, SLS_K, SLS_QP, Fat_Perm, Fat_Var or Fat_Cyclic.
''' </summary>
Public Class BrigadeResult
    <XmlAttribute> Public Type As String
    <XmlAttribute> Public Combination As String
    Public Mmax As Mmax
    Public Mmin As Mmin
    Public Vmax As Vmax
    Public Vmin As Vmin
End Class

''' <summary>
''' Forces concurrent with the largest moment (kNm, kN).
''' </summary>
Public Class Mmax
    <XmlAttribute> Public M, N, V As Single
End Class

''' <summary>
''' Forces concurrent with the smallest moment (kNm, kN).
''' </summary>
Public Class Mmin
    <XmlAttribute> Public M, N, V As Single
End Class

''' <summary>
''' Forces concurrent with the largest shear force (kNm, kN).
''' </summary>
Public Class Vmax
    <XmlAttribute> Public M, N, V, Vp As Single
End Class

''' <summary>
''' Forces concurrent with the smallest shear force (kNm, kN).
''' </summary>
Public Class Vmin
    <XmlAttribute> Public M, N, V, Vp As Single
End Class

''' <summary>
''' Coordinates of a node in memory (clsShapes.NodeRepresentations).
''' </summary>
Public Structure structNodeCoord
    Dim xcoord, Ycoord, zcoord As Double
End Structure
