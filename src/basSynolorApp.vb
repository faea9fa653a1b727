''' <summary>
''' Start of the program and the globals shared by every part.
''' </summary>
Public Module basSynolorApp
    ''' <summary>
    ''' The application object. Created in Main; tests create their own.
    ''' </summary>
    Public synolorApp As clscaeApp

    ''' <summary>
    ''' Upper limit of section forces [kN, kNm].
    ''' </summary>
    Public Const max_kraft As Single = 999999.0F

    ''' <summary>
    ''' Offers the line selector in dlgKrafterSkjuv. False: ULS shear input is stored for one line only.
    ''' </summary>
    Public bOptionLinjer As Boolean = False

    ''' <summary>
    ''' The forms' resources name their reader as System.Resources.Extensions 4.0.0.0; synolor.exe.config redirects
    ''' that to the version beside the exe. Hosts without that config (the test runner) get the same here.
    ''' </summary>
    Sub New()
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveResourcesExtensions
    End Sub

    Private Function ResolveResourcesExtensions(ByVal sender As Object, ByVal args As ResolveEventArgs) As Reflection.Assembly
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
        ' The default instance, so other forms reach the same main window.
        Application.Run(frmMain)
    End Sub

    Public Function pi() As Double
        Return Math.PI
    End Function

    ''' <summary>
    ''' Cotangent of an angle given in degrees.
    ''' </summary>
    Public Function cot(ByVal deg As Double) As Double
        Return 1.0 / Math.Tan(deg * Math.PI / 180.0)
    End Function

    ''' <summary>
    ''' VB6-style arccotangent, Atn(x) + 2*Atn(1), returned in degrees (range 90 to 180 for x &gt; 0).
    ''' So 180 - acot(cot(t)) gives t back (cot 34 = 1.4826, acot = 146, 180 - 146 = 34), as clsAsShearBuffer uses it.
    ''' A textbook arccot is 90 - Atan(x)*180/pi.
    ''' </summary>
    Public Function acot(ByVal x As Double) As Double
        Return (Math.Atan(x) + Math.PI / 2.0) * 180.0 / Math.PI
    End Function

    ''' <summary>
    ''' Linear interpolation of y at x between (x1, y1) and (x2, y2); y1 when x1 = x2. No clamping.
    ''' </summary>
    Public Function YIntp(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x As Single) As Single
        If x1 = x2 Then Return y1
        Return y1 + (y2 - y1) * (x - x1) / (x2 - x1)
    End Function
End Module
