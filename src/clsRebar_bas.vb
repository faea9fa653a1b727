Imports System.Math

Public Class clsRebar_bas

    Public id As Integer
    Public fi As Single
    Public Area As Single
    Public eRebarStatusCode As enumRebarStatusCode
    Private Designsituation As New clsDesignsituation

    ''' <summary>
    ''' Design yield strength in MPa; it keeps this default until Table runs, which happens whenever
    ''' Desc is assigned.
    ''' </summary>
    Public fyd As Single = 435
    Public fyk As Single
    Public d As Single 'Avstånd till STRÄCK från centrum av tvärsnittet.

    Public Es As Single = 200000

    Private meSectionSide As enumSectionSide
    ''' <summary>
    ''' Conversion factor of 1,000,000 between m² and mm².
    ''' </summary>
    Private Const m2mm2 = 1000 ^ 2
    Protected mDesc As String


    Public Property Desc() As String
        Get
            Return mDesc
        End Get
        Set(ByVal Value As String)
            ' Table must run after mDesc is stored, because it reads mDesc to set fyk and fyd.
            mDesc = Value
            Table()
        End Set
    End Property


    ''' <summary>
    ''' Area is held in m² and this property converts on the fly, so 314 mm² is stored as 0.000314.
    ''' </summary>
    Public Property Areamm2() As Single
        Get
            Return Area * m2mm2
        End Get
        Set(ByVal Value As Single)
            Area = Value / m2mm2
        End Set
    End Property


    ''' <summary>
    ''' Grade names not listed leave fyk at its previous value. fyd is then fyk divided by gammaS;
    ''' for example, B500B in a design situation other than SLS or Accidental gives 500 / 1.15 ≈
    ''' 434.8 MPa.
    ''' </summary>
    Sub Table()

        'EC2
        Dim factor As Single
        Dim gammaS As Single
        Select Case mDesc
            Case "K500C-T"
                fyk = 500
                factor = 0.1
            Case "K500AB-W"
                fyk = 500
                factor = 0.1
            Case "K600B-T"
                fyk = 600
                factor = 0.1
            Case "SS260S"
                fyk = 260
                factor = 0.1
            Case "B500B" 'Sverige
                fyk = 500
                factor = 0.1
            Case "K500" 'Sverige
                fyk = 500
                factor = 0.1
            Case "KS600S" 'Finland
                fyk = 600
                factor = 0.1
            Case "NS500" 'Norge
                fyk = 500
                factor = 0.1
            Case "NPS500"
                fyk = 500
                factor = 0.1
            Case "KS40"
                fyk = 400
                factor = 0.1
            Case "KS40S"
                fyk = 400
                factor = 0.1
            Case "S420a"
                fyk = 420
                factor = 0.1
        End Select

        Select Case Designsituation.Value
            Case enumDesignsituation.SLS
                gammaS = 1!
            Case enumDesignsituation.Accidental
                gammaS = 1!
            Case Else
                gammaS = 1.15!
        End Select

        fyd = fyk / gammaS

    End Sub

    ''' <summary>
    ''' S-N curve through 162.5 MPa at 1,000,000 cycles, using slope k1 below that point and k2
    ''' above it. For example, 100,000 cycles gives 162.5 · 10^0.2 ≈ 257.5, which divided by 1.15 is
    ''' ≈ 223.9. Zero cycles makes Log10 return minus infinity, so the cap at 500 applies and the
    ''' result is ≈ 434.8.
    ''' </summary>
    Function DeltaFst(ByRef fSpanCykler As Single) As Single
        Dim N0 As Single = 1000000.0
        Dim k1 As Single = 0.2
        Dim k2 As Single = 0.1111111111
        ' Hållfasthetsminskning 
        If fSpanCykler < N0 Then
            DeltaFst = 10 ^ (Log10(162.5) + k1 * (Log10(N0) - Log10(fSpanCykler)))
        Else
            DeltaFst = 10 ^ (Log10(162.5) - k2 * (Log10(fSpanCykler) - Log10(N0)))
        End If
        DeltaFst = Min(DeltaFst, 500.0!)
        DeltaFst /= 1.15
        Return DeltaFst
    End Function

    ''' <summary>Värdet Kappa1 från EKS eller BKR</summary>
    Function Kappa1() As Single
        ' S420a is tested first because its leading "S" would otherwise fall through to 1.6.
        If mDesc = "S420a" Then Return 0.8
        ' Only the first letter decides the result, so KS600S gives 0.8, NS500 gives 1.2 and
        ' SS260S gives 1.6.
        Select Case Left(mDesc, 1)
            Case "K", "B"
                Return 0.8
            Case "P"
                Return 1.2
            Case "N"
                Return 1.2
            Case Else
                Return 1.6
        End Select
    End Function

    ''' <summary>
    ''' Returns a Swedish message for a status code, and any code not listed, including the default
    ''' value, maps to "Ok".
    ''' </summary>
    Public Shared Function RebarStatusCode(ByVal e As enumRebarStatusCode) As String
        Select Case e
            Case enumRebarStatusCode.ColumnInstable
                Return "Pelaren instabil"
            Case enumRebarStatusCode.InternalError
                Return "Internt beräkningsfel"
            Case enumRebarStatusCode.SectionError
                Return "Tvärsnittets utformning felaktigt"
            Case enumRebarStatusCode.ToManyLayers
                Return "För många lager armering"
            Case Else
                Return "Ok"
        End Select
    End Function
End Class
