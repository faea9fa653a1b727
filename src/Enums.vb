''' <summary>
''' Declares general-purpose enumerations with implicit zero-based values. Any unassigned variable
''' of one of these types holds its first member, value 0.
''' </summary>
Public Enum enumFarg
    eBlack
    eBrown
    eBlue
    eGreen
    eCyan
    eRed
    eMagenta
    eYellow
    eWhite
    eGrey
    eLGrey
    eSand
    eLera
    eBeige
    ''' <summary>
    ''' Counting from eBlack = 0, e110 is 14 and eUtnGrd140 is 25, so the number in a name is not
    ''' its value.
    ''' </summary>
    e110
    e100
    e90
    e80
    e70
    e60
    e50
    e40
    e30
    e20
    e10
    eUtnGrd140
    eUtnGrd120
    eUtnGrd110
    eUtnGrd100
    eUtnGrd95
    eUtnGrd90
    eUtnGrd80
    eUtnGrd70
    eTransparent
    eOrangeRed
    eDeepPink
End Enum

Public Enum enumFatigueForces
    eBendingReinforcment
    eBendingConcrete
    eCyclicBend
    eShear
End Enum

Public Enum enumAsvFmStatusCode
    OK
    VrdcOK
    LTB
End Enum

Public Enum enumEncoding
    eUTF8
    eASCII
End Enum

''' <summary>
''' None is 3, so an uninitialized field of this type reads as rb8 (0), not None.
''' </summary>
Public Enum enumForceRowReduction
    rb8
    SupportEdge
    FE_ElementEdge
    None
End Enum

Public Enum enumDialogStatus
    eBreak
    ePrevious
    eNext
End Enum

Public Enum enumEnvelope
    min
    max
End Enum


Public Enum enumGraphics
    ePaintMain_std
    ePaintMain_xy
    eMomentGraph
    eBendingDemand
    eBendingSpecification
    eShearCurves
    eShearDemand
    eFatigueSst
    eSection
    eShowSection
    eBendingAmount_min
    eBendingAmount_max
    eShearAmount
    ePrinter
End Enum
