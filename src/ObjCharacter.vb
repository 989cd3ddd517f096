''' <summary>
''' A player character that plays its attack animation on every left mouse release, then returns to
''' the basic sprite with Attack cleared when that animation wraps.
''' </summary>
Public Class ObjCharacter
    Inherits InstanceBase

    Public Sub New(ByVal ObjIndex As GmObject.ObjectIndex, ByVal Index As Integer, ByVal Position As Point, ByVal Depth As Byte)
        MyBase.New(ObjIndex, Index, Position, Depth)
        Me.Image = frmMain.imglstCharBasic
    End Sub

    Public Overrides Sub AnimationEndEvent()
        Me.Image = frmMain.imglstCharBasic
        Me.Attack = False
    End Sub

    Public Overrides Sub MouseGlobalPressedEvent(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The sprite faces the click: a release right of the character's left edge keeps it
            ' unflipped, and any other release flips it with ImageXScale -1.
            If e.X > Me.Position.X Then
                ImageXScale = 1
                Me.Image = frmMain.imglstCharAttack
                Me.ImageIndex = 0
                Me.Attack = True
            Else
                ImageXScale = -1
                Me.Image = frmMain.imglstCharAttack
                Me.ImageIndex = 0
                Me.Attack = True
            End If
        End If
    End Sub
End Class
