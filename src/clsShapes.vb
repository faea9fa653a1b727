''' <summary>
''' Draws shape outlines projected onto the xy, xz or yz plane chosen by ViewGeometry. Each shape
''' lists node ids that are resolved through NodeRepresentations. Scale measures the displayed
''' nodes, returns a fitting scale and stores the paper offsets that centre the drawing. Draw then
''' turns each displayed shape into a closed polyline object using those offsets, so Scale has to
''' run first.
''' </summary>
Public Class clsShapes
    Public List As New Generic.List(Of StructShape)
    ''' <summary>
    ''' Node id to coordinates. Every node of a displayed shape must be present, or the lookups in
    ''' Scale and Draw throw KeyNotFoundException.
    ''' </summary>
    Public NodeRepresentations As New Generic.Dictionary(Of Int32, structNodeCoord)
    Public Property xstartpaper As Single
    Public Property zstartpaper As Single
    Public Property ViewGeometry As enumViewGeometry = enumViewGeometry.xy
    Public Property ViewReinforcement As enumViewReinforcement = enumViewReinforcement.Bending

    ''' <summary>
    ''' Takes the bounding box of all displayed nodes in the chosen plane, fits it into the window
    ''' with a 10% margin and centres it. Example: x from 0 to 10, z from 0 to 5, window 400 by 300
    ''' gives min(40, 60) * 0.9 = 36.
    ''' </summary>
    Public Function Scale(ByVal xwindow As Integer, ByVal zwindow As Integer) As Single

        Dim Max_X As Single = -99999
        Dim Min_X As Single = 99999
        Dim Max_Z As Single = -99999
        Dim Min_Z As Single = 99999


        For Each Shape As StructShape In List

            If Shape.Display = True Then

                For Each Node As Int32 In Shape.Nodes

                    Select Case ViewGeometry

                        Case enumViewGeometry.xy

                            Max_X = Math.Max(NodeRepresentations(Node).xcoord, Max_X)
                            Min_X = Math.Min(NodeRepresentations(Node).xcoord, Min_X)
                            Max_Z = Math.Max(NodeRepresentations(Node).Ycoord, Max_Z)
                            Min_Z = Math.Min(NodeRepresentations(Node).Ycoord, Min_Z)

                        Case enumViewGeometry.xz

                            Max_X = Math.Max(NodeRepresentations(Node).xcoord, Max_X)
                            Min_X = Math.Min(NodeRepresentations(Node).xcoord, Min_X)
                            Max_Z = Math.Max(NodeRepresentations(Node).zcoord, Max_Z)
                            Min_Z = Math.Min(NodeRepresentations(Node).zcoord, Min_Z)

                        Case enumViewGeometry.yz

                            Max_X = Math.Max(NodeRepresentations(Node).Ycoord, Max_X)
                            Min_X = Math.Min(NodeRepresentations(Node).Ycoord, Min_X)
                            Max_Z = Math.Max(NodeRepresentations(Node).zcoord, Max_Z)
                            Min_Z = Math.Min(NodeRepresentations(Node).zcoord, Min_Z)

                    End Select

                Next

            End If

        Next

        ' A zero extent in one direction gives an infinite ratio under floating-point division, so
        ' the other direction decides the scale.
        Scale = Math.Min((xwindow / (Max_X - Min_X)), (zwindow / (Max_Z - Min_Z))) * 0.9

        ' Continuing the example: xstartpaper = 200 - 5 * 36 = 20 and zstartpaper = 150 - 2.5 * 36
        ' = 60, which puts the box's centre at the window centre.
        Me.xstartpaper = xwindow / 2 - ((Max_X - Min_X) / 2 + Min_X) * Scale
        Me.zstartpaper = zwindow / 2 - ((Max_Z - Min_Z) / 2 + Min_Z) * Scale

        Return Scale

    End Function

    ''' <summary>
    ''' Produces one thick polyline per displayed shape in the shape's colour, offset by xstart and
    ''' zstart plus the offsets stored by Scale, and appends it to drawObjects. xyscale is passed
    ''' straight to PolyLinje.
    ''' </summary>
    Public Sub Draw(ByVal xwindow As Integer, ByVal zwindow As Integer, ByVal xstart As Integer, ByVal zstart As Integer, ByVal xyscale As Single, ByVal drawObjects As Generic.List(Of clsDrawObject))

        Dim dcRitObject As clsDrawObject
        Dim xList As New Generic.List(Of Single)
        Dim yList As New Generic.List(Of Single)

        For Each Shape As StructShape In List
            If Shape.Display = True Then

                xList.Clear()
                yList.Clear()

                For Each Node As Int32 In Shape.Nodes

                    Select Case ViewGeometry

                        Case enumViewGeometry.xy

                            xList.Add(NodeRepresentations(Node).xcoord)
                            yList.Add(NodeRepresentations(Node).Ycoord)

                        Case enumViewGeometry.xz
                            xList.Add(NodeRepresentations(Node).xcoord)
                            yList.Add(NodeRepresentations(Node).zcoord)

                        Case enumViewGeometry.yz
                            xList.Add(NodeRepresentations(Node).Ycoord)
                            yList.Add(NodeRepresentations(Node).zcoord)

                    End Select

                Next

                'Closing shapes

                xList.Add(xList(0))
                ' Repeating the first point in both lists closes the outline. A displayed shape
                ' with no nodes makes the index 0 lookup throw.
                yList.Add(yList(0))

                dcRitObject = New clsDrawObject

                dcRitObject.xwindow = xwindow

                dcRitObject.xstartpaper = xstart + xstartpaper
                dcRitObject.zstartpaper = zstart + zstartpaper

                dcRitObject.LineColour = Shape.Color
                dcRitObject.LinjeTjocklek = enumLinjeTjocklek.etjock
                dcRitObject.PolyLinje(xyscale, xList, yList)

                drawObjects.Add(dcRitObject)
            End If

        Next


    End Sub

    ''' <summary>
    ''' Maps indices 0 to 13 to colours, with 2 and 13 both blue; any other index gives black. The
    ''' function has no declared return type, so callers receive Object.
    ''' </summary>
    Public Shared Function ColorMap(ByVal no As Int32)
        Select Case no
            Case 0
                Return enumFarg.eBlack
            Case 1
                Return enumFarg.eBrown
            Case 2
                Return enumFarg.eBlue
            Case 3
                Return enumFarg.eGreen
            Case 4
                Return enumFarg.eCyan
            Case 5
                Return enumFarg.eRed
            Case 6
                Return enumFarg.eMagenta
            Case 7
                Return enumFarg.eYellow
            Case 8
                Return enumFarg.eWhite
            Case 9
                Return enumFarg.eGrey
            Case 10
                Return enumFarg.eLGrey
            Case 11
                Return enumFarg.eSand
            Case 12
                Return enumFarg.eLera
            Case 13
                Return enumFarg.eBlue
            Case Else
                Return enumFarg.eBlack
        End Select

    End Function


End Class
