''' <summary>
''' Caches crack results in a dictionary keyed by line, number and curve. Callers go through
''' DataAccess, which packs the three integers into a structure key and sends the eight result
''' values to Load or Save, depending on the command string. Structure keys compare field by field,
''' so two keys with the same line, number and curve address one entry. After clear empties the
''' cache, every LOAD misses until values are saved again.
''' </summary>
Public Class clsRsprikBuffer

    Protected Structure RsprikBufferKey
        Dim Line As Int32
        Dim Number As Int32
        Dim Kurva As Int32
    End Structure

    ''' <summary>
    ''' Holds one cached result. Load and Save copy all eight fields, so a field added here must
    ''' also be added to PopulateOutValues and CreateValueElement.
    ''' </summary>
    Protected Structure RsprikBufferValue
        Dim k1 As Single
        Dim kt As Single
        Dim SRM As Single
        Dim MSPRIK As Single
        Dim SST As Single
        Dim esmecm As Single
        Dim WK As Single
        Dim eStatusCodewk As enumSLSStatusCode
    End Structure

    Private buffer As Dictionary(Of RsprikBufferKey, RsprikBufferValue)

    Public Sub New()
        buffer = New Dictionary(Of RsprikBufferKey, RsprikBufferValue)()
    End Sub

    Public Sub clear()
        buffer.Clear()
    End Sub


    ''' <summary>
    ''' "LOAD" fills the ByRef outputs and returns True on a hit. "SAVE" stores them and returns
    ''' True. Any other string returns False and leaves both the buffer and the outputs untouched.
    ''' The three key parameters are ByRef but are never changed, and the Boolean result comes back
    ''' boxed as Object.
    ''' </summary>
    Public Function DataAccess(ByRef lLinje As Int32, _
                               ByRef NUMMER As Int32, _
                               ByRef KURVA As Int32, _
                               ByRef k1 As Single, _
                               ByRef kt As Single, _
                               ByRef SRM As Single, _
                               ByRef MSPRIK As Single, _
                               ByRef SST As Single, _
                               ByRef esmecm As Single, _
                               ByRef wk As Single, _
                               ByRef eStatusCodewk As enumSLSStatusCode, _
                               ByRef COMND As String) As Object

        Dim key As RsprikBufferKey

        key = New RsprikBufferKey()
        key.Line = lLinje
        key.Number = NUMMER
        key.Kurva = KURVA

        If COMND = "LOAD" Then
            Return Load(key, k1, kt, SRM, MSPRIK, SST, esmecm, wk, eStatusCodewk)
        Else
            If COMND = "SAVE" Then
                Return Save(key, k1, kt, SRM, MSPRIK, SST, esmecm, wk, eStatusCodewk)
            Else
                Return False
            End If
        End If

    End Function

    Private Function Load(ByRef key As RsprikBufferKey, _
                          ByRef k1 As Single, _
                          ByRef kt As Single, _
                          ByRef SRM As Single, _
                          ByRef MSPRIK As Single, _
                          ByRef SST As Single, _
                          ByRef esmecm As Single, _
                          ByRef WK As Single, _
                          ByRef eStatusCodewk As enumSLSStatusCode) As Boolean

        If buffer.ContainsKey(key) Then

            Dim v As RsprikBufferValue = buffer(key)
            PopulateOutValues(k1, kt, SRM, MSPRIK, SST, esmecm, WK, eStatusCodewk, v)
            Return True

        End If

        ' On a miss, every output is set to zero and the status to Ok. Callers must use the False
        ' return, not the values, to tell a miss from a stored all-zero result.
        k1 = 0.0F
        kt = 0.0F
        SRM = 0.0F
        MSPRIK = 0.0F
        SST = 0.0F
        esmecm = 0.0F
        WK = 0.0F
        eStatusCodewk = enumSLSStatusCode.Ok

        Return False

    End Function

    Private Function Save(ByRef key As RsprikBufferKey, _
                          ByRef k1 As Single, _
                          ByRef kt As Single, _
                          ByRef SRM As Single, _
                          ByRef MSPRIK As Single, _
                          ByRef SST As Single, _
                          ByRef esmecm As Single, _
                          ByRef WK As Single, _
                          ByRef eStatusCodewk As enumSLSStatusCode) As Boolean

        Dim v As RsprikBufferValue = CreateValueElement(k1, kt, SRM, MSPRIK, SST, esmecm, WK, eStatusCodewk)

        ' Saving under an existing key replaces its values, so the last SAVE for a given line,
        ' number and curve wins.
        If (buffer.ContainsKey(key)) Then
            buffer(key) = v
        Else
            buffer.Add(key, v)
        End If

        Return True

    End Function

    Private Sub PopulateOutValues(ByRef k1 As Single, _
                          ByRef kt As Single, _
                          ByRef SRM As Single, _
                          ByRef MSPRIK As Single, _
                          ByRef SST As Single, _
                          ByRef esmecm As Single, _
                          ByRef WK As Single, _
                          ByRef eStatusCodewk As enumSLSStatusCode, _
                          ByRef values As RsprikBufferValue)

        k1 = values.k1
        kt = values.kt
        SRM = values.SRM
        MSPRIK = values.MSPRIK
        SST = values.SST
        esmecm = values.esmecm
        WK = values.WK
        eStatusCodewk = values.eStatusCodewk

    End Sub

    Private Function CreateValueElement(ByRef k1 As Single, _
                         ByRef kt As Single, _
                         ByRef SRM As Single, _
                         ByRef MSPRIK As Single, _
                         ByRef SST As Single, _
                         ByRef esmecm As Single, _
                         ByRef WK As Single, _
                         ByRef eStatusCodewk As enumSLSStatusCode) As RsprikBufferValue

        Dim v As New RsprikBufferValue()

        v.k1 = k1
        v.kt = kt
        v.SRM = SRM
        v.MSPRIK = MSPRIK
        v.SST = SST
        v.esmecm = esmecm
        v.WK = WK
        v.eStatusCodewk = eStatusCodewk

        Return v

    End Function

End Class
