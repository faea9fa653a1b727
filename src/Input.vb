Imports System.Xml.Serialization

''' <summary>Root of the FE result XML (kN, kNm, m; invariant culture).</summary>
Public Class Input
    <XmlArrayItem("Node")> Public Nodes As BrigadeNode() = {}
    <XmlArrayItem("Element")> Public Elements As Element() = {}
    <XmlArrayItem("Line")> Public Lines As BrigadeLine() = {}
End Class

''' <summary>An FE node; integer label.</summary>
Public Class BrigadeNode
    <XmlAttribute> Public Label As Integer
    <XmlAttribute> Public X, Y, Z As Double
End Class

''' <summary>A shell element (S4R or SR4) by node labels.</summary>
Public Class Element
    <XmlAttribute> Public Label, Type, Node1, Node2, Node3, Node4 As String
End Class

Public Class BrigadeLine
    <XmlAttribute> Public Name As String
    <XmlElement("Section")> Public Sections As BrigadeSection() = {}
End Class

''' <summary>A section of a line (m).</summary>
Public Class BrigadeSection
    <XmlAttribute> Public Scrd, X, Y, Z As Single
    <XmlAttribute> Public Support As Boolean
    <XmlElement("Result")> Public Results As BrigadeResult() = {}
End Class

''' <summary>Type: ULS, SLS_K, SLS_QP, Fat_Perm, Fat_Var or Fat_Cyclic.</summary>
Public Class BrigadeResult
    <XmlAttribute> Public Type, Combination As String
    Public Mmax As Mmax
    Public Mmin As Mmin
    Public Vmax As Vmax
    Public Vmin As Vmin
End Class

''' <summary>Forces with the largest moment.</summary>
Public Class Mmax
    <XmlAttribute> Public M, N, V As Single
End Class

''' <summary>Forces with the smallest moment.</summary>
Public Class Mmin
    <XmlAttribute> Public M, N, V As Single
End Class

''' <summary>Forces with the largest shear.</summary>
Public Class Vmax
    <XmlAttribute> Public M, N, V, Vp As Single
End Class

''' <summary>Forces with the smallest shear.</summary>
Public Class Vmin
    <XmlAttribute> Public M, N, V, Vp As Single
End Class

Public Structure structNodeCoord
    Dim xcoord, Ycoord, zcoord As Double
End Structure
