''' <summary>
''' Describes one shear-reinforcement choice over a section range, using one of three alternatives:
''' an Aso value, a beta factor or a ki factor. The private Alternative property converts the enum
''' to the letters stored in the input parameters. SetIndataParam and GetIndataParam move the active
''' value and the section range to and from one (id, rowid) row. Modifierad also reports a change of
''' alternative.
''' </summary>
Public Class clsShearDim
    Public SectionFrom As clsHelTal
    Public SectionToo As clsHelTal
    Public beta As clsFlyttal
    Public Property eAlternative As enumShearDim
    Public ki As clsFlyttal
    Public Aso As clsFlyttal
    Private m_eOldAlternative As enumShearDim

    ''' <summary>
    ''' Any letter other than "A" or "B", including an empty string, selects ki.
    ''' </summary>
    Private Property Alternative
        '
        '   Values are: A, B, K.
        '
        Get
            Select Case Me.eAlternative
                Case enumShearDim.eAso
                    Alternative = "A"
                Case enumShearDim.eBeta
                    Alternative = "B"
                Case Else
                    Alternative = "K"
            End Select
        End Get
        Set(value)
            Select Case value
                Case "A"
                    Me.eAlternative = enumShearDim.eAso
                Case "B"
                    Me.eAlternative = enumShearDim.eBeta
                Case Else
                    Me.eAlternative = enumShearDim.eKi
            End Select
        End Set
    End Property

    ''' <summary>
    ''' beta is limited to 0 to 1 and ki to -1 to 1; both sections to 0 to 9999. The alternative
    ''' starts as Aso, and the old value is set to match so a new object does not report a switch.
    ''' </summary>
    Public Sub New()
        Me.SectionFrom = New clsHelTal(0, 9999, 0)
        Me.SectionToo = New clsHelTal(0, 9999, 0)
        Me.beta = New clsFlyttal(0, 1, "0.00", 1)
        Me.ki = New clsFlyttal(-1, 1, "0.00", 1)
        Me.eAlternative = enumShearDim.eAso
        m_eOldAlternative = Me.eAlternative
        Me.Aso = New clsFlyttal
        Me.Aso.MinTal = 0
        Me.Aso.MaxTal = 1
        Me.Aso.base = 6
        Me.Aso.FormatTal = "0"
    End Sub

    ''' <summary>
    ''' Builds "from-to/name=value", adding " mm2" for Aso, using the text of the active
    ''' alternative's field only.
    ''' </summary>
    Public Function Beskrivning() As String

        Select Case Me.eAlternative
            Case enumShearDim.eAso
                Beskrivning = Me.SectionFrom.txt & "-" & Me.SectionToo.txt & "/" & "Aso=" & Me.Aso.txt & " mm2"
            Case enumShearDim.eBeta
                Beskrivning = Me.SectionFrom.txt & "-" & Me.SectionToo.txt & "/" & "beta=" & Me.beta.txt
            Case Else
                Beskrivning = Me.SectionFrom.txt & "-" & Me.SectionToo.txt & "/" & "ki=" & Me.ki.txt
        End Select

    End Function

    ''' <summary>
    ''' All three values and a switch of the alternative count as changes, whichever alternative is active.
    ''' </summary>
    Public Function Modifierad() As Boolean
        Modifierad = SectionToo.Modifierad Or SectionFrom.Modifierad Or beta.Modifierad Or ki.Modifierad Or Aso.Modifierad Or m_eOldAlternative <> eAlternative
        ' Remembers the current alternative, so a switch is reported by one call only.
        m_eOldAlternative = eAlternative
    End Function
    ''' <summary>
    ''' Writes the type letter, the value of the active alternative only, and both section numbers
    ''' to the row (id, rowid). The inactive alternatives' values are not stored.
    ''' </summary>
    Public Sub SetIndataParam(ByVal id As Integer, ByVal rowid As Integer)

        Dim Value As Single

        Select Case Me.eAlternative
            Case enumShearDim.eAso
                Value = Me.Aso.num
            Case enumShearDim.eBeta
                Value = Me.beta.num
            Case Else
                Value = Me.ki.num
        End Select

        synolorApp.InputParam.SetIndataParamText(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_type, CStr(Me.Alternative), id, rowid)
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_value, Value, id, rowid)
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_from, Me.SectionFrom.num, id, rowid)
        synolorApp.InputParam.SetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_too, Me.SectionToo.num, id, rowid)

    End Sub
    Public Sub GetIndataParam(ByVal id As Integer, ByVal rowid As Integer)

        Dim Value As Single


        ' Alternative is read before the value because the Select below uses it to decide which
        ' field receives the value.
        Me.Alternative = synolorApp.InputParam.GetIndataParamText(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_type, id, rowid)
        Value = synolorApp.InputParam.GetIndataParamSingle(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_value, id, rowid)

        Select Case Me.eAlternative
            Case enumShearDim.eAso
                Me.Aso.num = Value
            Case enumShearDim.eBeta
                Me.beta.num = Value
            Case Else
                Me.ki.num = Value
        End Select

        Me.SectionFrom.num = synolorApp.InputParam.GetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_from, id, rowid)
        Me.SectionToo.num = synolorApp.InputParam.GetIndataParamInteger(enumInPar.ecdb_Reinforcement_sheardim_rad_kol_too, id, rowid)

    End Sub

End Class
