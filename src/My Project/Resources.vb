Namespace My.Resources

    ''' <summary>Toolbar images: cached 16 x 16 placeholders, a light square with a thin dark border.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        ''' <summary>
        ''' Cache keyed by each property's own name, so every toolbar image is painted once and
        ''' later reads of the same property return the same Bitmap instance.
        ''' </summary>
        Private m_Images As New Dictionary(Of String, Bitmap)

        ''' <summary>
        ''' A hit returns the cached bitmap; a miss paints a new one, stores it and returns it. The
        ''' rectangle is 15 x 15 because DrawRectangle covers width + 1 pixels, so the border lands
        ''' on the outer pixels 0 and 15.
        ''' </summary>
        Private Function Blank(name As String) As Bitmap
            Dim bmp As Bitmap = Nothing
            If Not m_Images.TryGetValue(name, bmp) Then
                bmp = New Bitmap(16, 16)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.WhiteSmoke)
                    g.DrawRectangle(Pens.DimGray, 0, 0, 15, 15)
                End Using
                m_Images(name) = bmp
            End If
            Return bmp
        End Function

        ''' <summary>
        ''' Each property passes its own name as the key, so the four images are separate instances
        ''' although they look alike.
        ''' </summary>
        Friend ReadOnly Property NewFile_6276() As Bitmap
            Get
                Return Blank("NewFile_6276")
            End Get
        End Property

        Friend ReadOnly Property Open_6529() As Bitmap
            Get
                Return Blank("Open_6529")
            End Get
        End Property

        Friend ReadOnly Property Save_6530() As Bitmap
            Get
                Return Blank("Save_6530")
            End Get
        End Property

        Friend ReadOnly Property Print_11009() As Bitmap
            Get
                Return Blank("Print_11009")
            End Get
        End Property
    End Module
End Namespace
