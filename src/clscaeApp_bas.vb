''' <summary>Base of the application object: forms, input file, report and info.</summary>
Public Class clscaeApp_bas
    Public frm As New clsfrm
    Public InputParam As New clsInputParam
    Public Doc As New clsDoc
    Public Info As New clsInfo

    Private m_CurrentInputFile As String = ""

    ''' <summary>Path of the open input file; "" when none.</summary>
    Public ReadOnly Property CurrentInputFile As String
        Get
            Return m_CurrentInputFile
        End Get
    End Property

    Private Const szFilter As String = "synolor input (*.syn)|*.syn|All files (*.*)|*.*"

    ''' <summary>Asks for an input file and reads it.</summary>
    Public Sub OpenInputfile()
        Using dlg As New OpenFileDialog()
            dlg.Filter = szFilter
            If dlg.ShowDialog() <> DialogResult.OK Then Return
            ReadInputfile(dlg.FileName)
        End Using
    End Sub

    ''' <summary>Reads an input file; a message when it cannot be read.</summary>
    Public Function ReadInputfile(szFileName As String) As Boolean
        Dim bOk As Boolean = False
        Try
            bOk = InputParam.Load(szFileName)
        Catch ex As Exception
        End Try
        If Not bOk Then
            MsgBox(If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Filen kunde inte läsas: ", "The file could not be read: ") & szFileName,
                   MsgBoxStyle.Exclamation, Application.ProductName)
            Return False
        End If
        ' Set before GetIndataParam, which reads the force file beside the input file.
        m_CurrentInputFile = szFileName
        DirectCast(Me, clscaeApp).Construction.GetIndataParam()
        Return True
    End Function

    ''' <summary>Saves to the open file, or asks for a name.</summary>
    Public Sub SaveInputfile()
        If m_CurrentInputFile = "" Then
            SaveAsInputfile(Nothing)
        Else
            WriteInputfile(m_CurrentInputFile)
        End If
    End Sub

    ''' <summary>Saves under szFileName; Nothing or "" asks for the name. False on Cancel or failure.</summary>
    Public Function SaveAsInputfile(szFileName As String) As Boolean
        If String.IsNullOrEmpty(szFileName) Then
            Using dlg As New SaveFileDialog()
                dlg.Filter = szFilter
                dlg.DefaultExt = "syn"
                dlg.OverwritePrompt = True
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                szFileName = dlg.FileName
            End Using
        End If
        If Not WriteInputfile(szFileName) Then Return False
        m_CurrentInputFile = szFileName
        Return True
    End Function

    ''' <summary>Clears the store, then writes the construction to the file.</summary>
    Private Function WriteInputfile(szFileName As String) As Boolean
        Try
            InputParam.Clear()
            DirectCast(Me, clscaeApp).Construction.SetIndataParam()
            Return InputParam.Save(szFileName)
        Catch ex As Exception
            MsgBox(If(clsfrm.CurrentLanguage = enumLanguage.Sv, "Filen kunde inte sparas: ", "The file could not be saved: ") & szFileName & vbCrLf & ex.Message,
                   MsgBoxStyle.Exclamation, Application.ProductName)
            Return False
        End Try
    End Function

    ''' <summary>Asks for a file to write; "" on Cancel.</summary>
    Public Function stdfrmFileNameGet(szTitle As String, szFilter As String) As String
        Using dlg As New SaveFileDialog()
            dlg.Title = szTitle
            dlg.Filter = szFilter
            dlg.OverwritePrompt = True
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function
End Class
