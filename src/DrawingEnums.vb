''' <summary>
''' Pen width of a drawn object: efin 1, etjock 2, egrov 4 drawing units.
''' </summary>
Public Enum enumLinjeTjocklek
    efin
    etjock
    egrov
End Enum

''' <summary>
''' Which main view is drawn: exz the beam elevation (0), exy the plan view (1).
''' </summary>
Public Enum enumShowGraphic
    exz
    exy
End Enum
