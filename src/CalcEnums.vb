''' <summary>Curve of Fatigue.GetPunkterSst.</summary>
Public Enum enumKurvaSst
    eSst1
    eSst2
    eDeltaSst
    eMaxDeltaFst
End Enum

''' <summary>Status of an SLS result; Ok first (a buffer miss resets to it).</summary>
Public Enum enumSLSStatusCode
    Ok
    Uncracked
    NoSolution
    StressExceeded
    SectionError
    ToManyLayers
End Enum

''' <summary>Status of a ULS bending result; Ok = 0.</summary>
Public Enum enumRebarStatusCode
    Ok
    SectionError
    ColumnInstable
    ToManyLayers
    InternalError
End Enum

''' <summary>Side of the section a rebar belongs to.</summary>
Public Enum enumSectionSide
    eTop
    eBottom
    eStirrup
End Enum
