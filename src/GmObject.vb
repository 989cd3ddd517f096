''' <summary>
''' Keeps every game instance in 256 depth layers and drives their shared drawing and input. A
''' transparent panel laid over frmMain takes the drawing and mouse releases, and a 17 ms timer
''' calls GUIDraw, which paints every layer into an off-screen bitmap and then copies it to the
''' panel in one draw. InstanceCreate and InstanceDestroy add and remove instances while keeping
''' each instance's Index equal to its slot in its depth's list. MouseUp hands each release to every
''' instance.
''' </summary>
Public Class GmObject
    Private GUIBox As New Panel
    Private GUI As Graphics
    ''' <summary>
    ''' Sized from frmMain once, when the object is created.
    ''' </summary>
    Private GUIBuffer As New Bitmap(frmMain.Width, frmMain.Height)
    Private ReDraw As Timer

    'Declare ObjectList 
    Public ObjectList(0 To 255) As ArrayList


    ''' <summary>
    ''' Chooses the subclass InstanceCreate builds, and is stored in each instance so step code can
    ''' tell characters apart.
    ''' </summary>
    Public Enum ObjectIndex
        ObjCharacter
        ObjMonster
    End Enum

    Public Sub New()
        'Initiate
        GUIBox.Parent = frmMain
        GUIBox.BackColor = Color.Transparent
        GUIBox.Width = frmMain.Width
        GUIBox.Height = frmMain.Height
        GUI = GUIBox.CreateGraphics
        AddHandler GUIBox.MouseUp, AddressOf MouseUp

        'Initiate IO
        ReDraw = New Timer    'GUI
        AddHandler ReDraw.Tick, AddressOf GUIDraw
        ReDraw.Interval = 17
        ReDraw.Enabled = True
    End Sub

    Public Sub GUIDraw(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim BufferGraphic As Graphics = Graphics.FromImage(GUIBuffer)
        BufferGraphic.Clear(frmMain.BackColor)

        ' Depths are drawn in ascending order, so higher depths are painted over lower ones, and
        ' within a depth later-added instances cover earlier ones.
        For Depth As Integer = 0 To ObjectList.GetUpperBound(0)
            If Not IsNothing(ObjectList(Depth)) Then
                For Index As Integer = 0 To ObjectList(Depth).Count - 1
                    With CType(ObjectList(Depth).Item(Index), InstanceBase)
                        Dim Frame As Image = .Image.Images(.ImageIndex)
                        ' An ImageXScale or ImageYScale of -1 mirrors the sprite on that axis. The
                        ' flip is done on a clone, so the ImageList entry is not changed.
                        If .ImageXScale = -1 Or .ImageYScale = -1 Then 'Ha tükröző képet csinálunk, a kép körüli fekete keret elkerüléséért
                            Dim tempImage As Image = Frame.Clone
                            If .ImageXScale = -1 Then
                                tempImage.RotateFlip(RotateFlipType.RotateNoneFlipX)
                            End If
                            If .ImageYScale = -1 Then
                                tempImage.RotateFlip(RotateFlipType.RotateNoneFlipY)
                            End If
                            BufferGraphic.DrawImage(tempImage, .Position)
                            tempImage.Dispose()
                        Else
                            BufferGraphic.DrawImage(Frame, .Position)
                        End If
                        Frame.Dispose()
                    End With
                Next
            End If
        Next
        GUI.DrawImage(GUIBuffer, New Point(0, 0))
        BufferGraphic.Dispose()
    End Sub

    Public Sub InstanceCreate(ByVal ObjIndex As ObjectIndex, ByVal Position As Point, ByVal Depth As Byte)
        Dim Instance As InstanceBase
        Select Case ObjIndex
            Case ObjectIndex.ObjMonster
                If IsNothing(ObjectList(Depth)) Then
                    ObjectList(Depth) = New ArrayList
                End If
                ' The new Index is the list's current Count, which is the slot Add fills below; it
                ' is 0 for an empty list.
                Instance = New ObjMonster(ObjectIndex.ObjMonster, ObjectList(Depth).Count, Position, Depth)
            ' Any value other than ObjMonster builds a character.
            Case Else
                If IsNothing(ObjectList(Depth)) Then
                    ObjectList(Depth) = New ArrayList
                End If
                Instance = New ObjCharacter(ObjectIndex.ObjCharacter, ObjectList(Depth).Count, Position, Depth)
        End Select
        ObjectList(Depth).Add(Instance)
    End Sub
    Public Sub InstanceDestroy(ByVal Index As Integer, ByVal Depth As Byte)
        Dim Instance As InstanceBase = ObjectList(Depth)(Index)
        ' Disposing both timers stops the removed instance's step and animation ticks.
        Instance.GmStep.Dispose()
        Instance.ImgStep.Dispose()
        ObjectList(Depth).RemoveAt(Index)
        ' Each later instance moves down one slot, so its Index drops by one: removing 1 from
        ' slots 0 to 3 turns the old 2 and 3 into 1 and 2.
        For ActIndex As Integer = Index To ObjectList(Depth).Count - 1
            Instance = CType(ObjectList(Depth).Item(ActIndex), InstanceBase)
            Instance.Index -= 1
        Next
    End Sub
    Public Sub MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        For Depth As Integer = 0 To ObjectList.GetUpperBound(0)
            If Not IsNothing(ObjectList(Depth)) Then
                For Index As Integer = 0 To ObjectList(Depth).Count - 1
                    Dim Instance As InstanceBase = CType(ObjectList(Depth)(Index), InstanceBase)
                    Instance.MouseGlobalPressedEvent(e)
                Next
            End If
        Next
    End Sub
End Class
