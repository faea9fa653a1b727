''' <summary>
''' Declares value-type records whose fields are public through Dim. Assigning one copies all its
''' fields. Each Dim line with several names gives every name the type that follows.
''' </summary>
Public Structure TypeBar
    Dim xkrd, zkrd, fi As Single
End Structure

Public Structure BufferKey
    Dim Line As Integer
    Dim Section As Integer
End Structure

Public Structure StructNodeDirection
    Dim A, B, C, x, y, z As Double
    Dim Element As String
End Structure

Public Structure NodeDirection
    Dim A, B, C As Double
    Dim NodeNumber As String
    Dim TimesReferencedInElement As Integer
End Structure


Public Structure StructShape
    Dim A, B, C, x, y, z As Single
    ''' <summary>
    ''' In a new StructShape the list fields are Nothing until assigned, and a copy shares the same
    ''' list objects.
    ''' </summary>
    Dim Nodes As List(Of Integer)
    Dim Display As Boolean
    Dim Lines As List(Of Integer)
    Dim CornerNodes As List(Of Integer)
    Dim Color As enumFarg
    Dim ColorDesc As String
    Dim Id As Integer
End Structure
