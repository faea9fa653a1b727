''' <summary>
''' Declares five enumerations whose members take implicit values counting up from zero, so each
''' member's number depends only on its position in the list.
''' </summary>
Public Enum enumDiagramTyp
    eingen
    eTvarkraft
    emoment
    eNedbojning
    eKraft
    eas
    eas2
    easv
    elengd
    emax
    emin
    ez
End Enum

''' <summary>
''' Here eL20 is 0, eL50 is 1 and eL100 is 2, so the digits in a name are not its stored value.
''' </summary>
Public Enum eLivslangsklass
    eL20
    eL50
    eL100
End Enum

Public Enum eExponeringsklass
    eX0
    eXC1
    eXC2
    eXC3
    eXC4
    eXS1
    eXS2
    eXS3
    eXD1
    eXD2
    eXD3
End Enum

Public Enum enumEcNad
    eStd
    eSweden_EKS9
    eSweden_EKS10
    eSweden_EKS11
    eNorway
    eDenmark
End Enum

Public Enum enumDesignsituation
    Persistanttransientsituations
    Accidental
    SLS
End Enum
