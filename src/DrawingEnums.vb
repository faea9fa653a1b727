''' <summary>Pen width: efin 1, etjock 2, egrov 4 drawing units.</summary>
Public Enum enumLinjeTjocklek
    efin
    etjock
    egrov
End Enum

''' <summary>Main view: exz elevation, exy plan.</summary>
Public Enum enumShowGraphic
    exz
    exy
End Enum
