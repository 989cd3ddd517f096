''' <summary>
''' A monster that walks sideways and removes itself when a character's attack reaches it, or when
''' it leaves the form. Each step it scans every depth for characters through frmMain.GmSystem, then
''' checks the edges.
''' </summary>
Public Class ObjMonster
    Inherits InstanceBase

    ''' <summary>
    ''' A monster takes one of the five monster sprites at random and walks towards the far edge: one
    ''' made on the left half walks right, one made on the right half walks left.
    ''' </summary>
    Public Sub New(ByVal ObjIndex As GmObject.ObjectIndex, ByVal Index As Integer, ByVal Position As Point, ByVal Depth As Byte)
        MyBase.New(ObjIndex, Index, Position, Depth)
        Dim Images() As ImageList = {frmMain.imgMonster1, frmMain.imgMonster2, frmMain.imgMonster3, frmMain.imgMonster4, frmMain.imgMonster5}
        ' Rnd returns a value below 1, so Int(Rnd() * 5) is 0 to 4.
        Me.Image = Images(CInt(Int(Rnd() * Images.Length)))
        Me.Speed = 2
        If Position.X < frmMain.Width / 2 Then
            Me.Direction = 0
        Else
            Me.Direction = 180
        End If
    End Sub

    Public Overrides Sub StepEvent()
        For Depth As Integer = 0 To frmMain.GmSystem.ObjectList.GetUpperBound(0)
            If Not IsNothing(frmMain.GmSystem.ObjectList(Depth)) Then
                Dim Index As Integer = 0
                While Index < frmMain.GmSystem.ObjectList(Depth).Count
                    Dim Instance As InstanceBase = CType(frmMain.GmSystem.ObjectList(Depth)(Index), InstanceBase)
                    If Instance.ObjIndex = GmObject.ObjectIndex.ObjCharacter Then
                        Dim X As Integer = Me.Position.X
                        Dim W As Integer = Me.Position.X + Me.Image.ImageSize.Width
                        Dim X2 As Integer
                        Dim W2 As Integer
                        ' A character's hit zone is the half of its frame on the side it faces:
                        ' from its centre to the right edge when unflipped, from the left edge to
                        ' its centre when flipped.
                        If Instance.ImageXScale = 1 Then
                            X2 = Instance.CenterPosition.X
                            W2 = CInt(Instance.CenterPosition.X + (Instance.Image.ImageSize.Width / 2))
                        Else
                            X2 = CInt(Instance.CenterPosition.X - (Instance.Image.ImageSize.Width / 2))
                            W2 = Instance.CenterPosition.X
                        End If

                        ' Clearing Attack lets one swing remove at most one monster. Leaving at
                        ' once matters because InstanceDestroy has already shifted this list and
                        ' disposed this monster's timers.
                        If Instance.Attack AndAlso Me.IntersectLine(X, W, X2, W2) Then
                            frmMain.GmSystem.InstanceDestroy(Me.Index, Me.Depth)
                            Instance.Attack = False
                            Exit Sub
                        End If
                    End If
                    Index += 1
                End While
            End If
        Next

        If Me.Position.X > frmMain.Width Or Me.Position.X + Me.Image.ImageSize.Width < 0 Then
            ' The loop variables are out of scope here, so Index and Depth are this monster's own
            ' fields. It is removed once it starts beyond the right edge or lies fully past the
            ' left edge.
            frmMain.GmSystem.InstanceDestroy(Index, Depth)
        End If
    End Sub

End Class
