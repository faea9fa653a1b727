''' <summary>
''' Declares two enumerations numbered from zero in declaration order.
''' </summary>
Public Enum enumControlTyp
    eEditText
    eEdittal
    eEditCombo
    eText
    eTal
End Enum

Public Enum enumDataTyper
    eflyttal
    eheltal
    estrang
End Enum
