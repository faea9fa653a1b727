''' <summary>Program start and shared globals.</summary>
Public Module basSynolorApp
    ''' <summary>The application object.</summary>
    Public synolorApp As clscaeApp

    ''' <summary>Upper limit of section forces [kN, kNm].</summary>
    Public Const max_kraft As Single = 999999.0F

    ''' <summary>Offers the line selector; False: one line only.</summary>
    Public bOptionLinjer As Boolean = False

    ''' <summary>Resolves System.Resources.Extensions beside the exe for hosts without synolor.exe.config.</summary>
    Sub New()
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveResourcesExtensions
    End Sub

    Private Function ResolveResourcesExtensions(sender As Object, args As ResolveEventArgs) As Reflection.Assembly
        If Not args.Name.StartsWith("System.Resources.Extensions,", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim path As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(basSynolorApp).Assembly.Location), "System.Resources.Extensions.dll")
        If Not File.Exists(path) Then Return Nothing
        Return Reflection.Assembly.LoadFrom(path)
    End Function

    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        synolorApp = New clscaeApp()
        Application.Run(frmMain)
    End Sub

    ''' <summary>Cotangent of an angle in degrees.</summary>
    Public Function cot(deg As Double) As Double
        Return 1.0 / Math.Tan(deg * Math.PI / 180.0)
    End Function

    ''' <summary>VB6-style arccot in degrees, Atn(x) + 2*Atn(1) (90..180 for x &gt; 0): 180 - acot(cot(t)) = t.</summary>
    Public Function acot(x As Double) As Double
        Return (Math.Atan(x) + Math.PI / 2.0) * 180.0 / Math.PI
    End Function

    ''' <summary>Linear interpolation; y1 when x1 = x2.</summary>
    Public Function YIntp(x1 As Single, y1 As Single, x2 As Single, y2 As Single, x As Single) As Single
        If x1 = x2 Then Return y1
        Return y1 + (y2 - y1) * (x - x1) / (x2 - x1)
    End Function
End Module
