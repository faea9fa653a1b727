''' <summary>
''' Declares enumerations for drawing output and text alignment, each numbered implicitly from zero.
''' A member's value therefore shifts if members are inserted or reordered, and a
''' default-initialized variable holds the first member.
''' </summary>
Public Enum enumDXF_PappersFormat
    eDXF_A4S
    eDXF_A4L
    eDXF_A3
    eDXF_A2
    eDXF_A1
    eDXF_A0
    eDXF_Modell_Ram_20m
    eDXF_Modell_Ram_50m
    eDXF_Modell_Ram_100m
    eDXF_Modell_Ram_200m
End Enum

''' <summary>
''' The three Modellfil members take 0 to 2, so eDXF_1_10 is 3, not 10.
''' </summary>
Public Enum enumDXF_Skala
    eDXF_1_10_Modellfil
    eDXF_1_50_Modellfil
    eDXF_1_100_Modellfil
    eDXF_1_10
    eDXF_1_20
    eDXF_1_30
    eDXF_1_40
    eDXF_1_50
    eDXF_1_60
    eDXF_1_70
    eDXF_1_80
    eDXF_1_90
    eDXF_1_100
End Enum

''' <summary>
''' Counting from eDXF_Layer_0 = 0 through eDXF_Layer_Armering = 7, eDXF_Layer_8 to eDXF_Layer_10
''' land on 8, 9 and 10, so their names match their values.
''' </summary>
Public Enum enumDXF_Layers
    eDXF_Layer_0
    eDXF_Layer_Geometri
    eDXF_Layer_Text
    eDXF_Layer_Kaplista
    eDXF_Layer_Jigg
    eDXF_Layer_Kontroll
    eDXF_Layer_Haltagning
    eDXF_Layer_Armering

    eDXF_Layer_8
    eDXF_Layer_9
    eDXF_Layer_10
End Enum

Public Enum enumDXF_LineType
    eDXF_LineType_solid
    eDXF_LineType_dashdotted
    eDXF_LineType_dashed
End Enum

Public Enum enumDXF_LineThicknes
    eDXF_LineThicknes_Halv
    eDXF_LineThicknes_hel
    eDXF_LineThicknes_dubbel
End Enum

Public Enum enumHorizontalDxfText
    eDxf_Left
    eDxf_Center
    eDxf_Right
    eDxf_Adjust_Left
    eDxf_Adjust_Right
End Enum

Public Enum enumAlignHorizontalText
    eLeft
    eCenter
    eRight
End Enum

Public Enum enumAlignVerticalText
    eBaseline
    eBottom
    eMiddle
    eTop
End Enum

''' <summary>
''' eDefault takes 0 here, so eLeft is 1, whereas enumAlignHorizontalText.eLeft is 0; a plain cast
''' between the two enums moves alignment by one.
''' </summary>
Public Enum enumAlignZMattLinjeText
    eDefault
    eLeft
    eCenter
    eRight
End Enum
