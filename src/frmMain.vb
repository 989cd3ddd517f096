''' <summary>
''' Starts the game: on load it creates the GmObject and one character at depth 1, and each
''' timCreate tick spawns a monster at the left or right edge, chosen with equal chance by
''' Random.Next(0, 2).
''' </summary>
Public Class frmMain
    'Declare GmSystem
    Public GmSystem As GmObject

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Initiate GmSystem and
        GmSystem = New GmObject
        GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjCharacter, New Point(194, 70), 1)
    End Sub

    Private Sub timCreate_Tick(sender As Object, e As EventArgs) Handles timCreate.Tick
        Randomize()
        Dim randnum As New Random
        If randnum.Next(0, 2) = 0 Then
            GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(0, 120), 1)
        Else
            GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(Me.Width, 120), 1)
        End If
    End Sub
End Class
