' Declares three enumerations inside a #Region, which only groups them for editor outlining and
' does not change compiled code.
#Region "Beräkningsammansättning"


Public Enum enumColumnHeaderLines
    e1lineoftext
    e2linesoftext
    e3linesoftext
End Enum


Public Enum enumFatBendBuffer
    eFatNN106
    eFatNN112_ok
    eFatNN112_uk
    eFat_687
End Enum

''' <summary>
''' OK and NOK members alternate, so every OK member has an even value.
''' </summary>
Public Enum enumFatStatus
    Status_Fat_NN106_OK
    Status_Fat_NN106_NOK
    Status_Fat_687_OK
    Status_Fat_687_NOK
    Status_Fat_NN112_OK
    Status_Fat_NN112_NOK
    Status_FatShear_687_OK
    Status_FatShear_687_NOK
    Status_FatShearRes_OK
    Status_FatShearRes_NOK
End Enum


#End Region
