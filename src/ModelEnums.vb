''' <summary>
''' Edge of a bar: eok = top (ök), euk = bottom (uk), ebyg = stirrups. eok is 0, so a never-set
''' enumKant reads as top.
''' </summary>
Public Enum enumKant
    eok
    euk
    ebyg
End Enum

''' <summary>
''' Load type of a clsSectionForce_bas holder.
''' </summary>
Public Enum enumSectionForceType
    ULSBending
    SLSCrackControl
    SLSCrackWidth
    ClassABend
    ClassDABend
    ClassBBend
    ClassDBBend
    FatPermBend
    FatPermShear
    FatVarBend
    FatVarShear
    FatCyclicBend
    FatCyclicShear
End Enum

Public Enum enumSectionShearForceType
    ULSShear
End Enum

''' <summary>
''' Which value of a clsShearDim row is active: Aso, beta or ki.
''' </summary>
Public Enum enumShearDim
    eAso
    eBeta
    eKi
End Enum

Public Enum enumViewGeometry
    xy
    xz
    yz
End Enum

Public Enum enumViewReinforcement
    Bending
    Shear
End Enum
