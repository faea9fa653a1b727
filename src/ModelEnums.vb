''' <summary>Bar edge: eok top (0, the default), euk bottom, ebyg stirrups.</summary>
Public Enum enumKant
    eok
    euk
    ebyg
End Enum

''' <summary>Load type of a clsSectionForce_bas holder.</summary>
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

''' <summary>Active value of a clsShearDim row.</summary>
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
