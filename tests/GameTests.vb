Imports System.Reflection

''' <summary>
''' Each test starts a new game through frmMain's default instance, as the program does. No test runs
''' the message loop: the timers' Tick handlers are called directly, one step or frame at a time.
''' </summary>
Public Class GameTests

    Private Shared Function StartGame() As frmMain
        ' Setting the default instance to Nothing disposes the last test's game.
        Global.WayOfTheSword.My.MyProject.Forms.frmMain = Nothing
        Dim Form As frmMain = Global.WayOfTheSword.My.MyProject.Forms.frmMain
        Form.Show()
        Return Form
    End Function

    ''' <summary>
    ''' Calls the form's MouseUp handler directly, with the form as sender, one click and Y fixed at
    ''' 100; only the button and X change, and tests pick X on either side of the fighter at 194.
    ''' </summary>
    Private Shared Sub Click(ByVal Form As frmMain, ByVal Button As MouseButtons, ByVal X As Integer)
        Form.GmSystem.MouseUp(Form, New MouseEventArgs(Button, 1, X, 100, 0))
    End Sub

    ''' <summary>
    ''' ObjectList(1) holds the live instances: the fighter at 0, then monsters in creation order,
    ''' so tests reach them by position.
    ''' </summary>
    Private Shared Function Instances(ByVal Form As frmMain) As ArrayList
        Return Form.GmSystem.ObjectList(1)
    End Function

    <Fact>
    Public Sub StartPutsTheIdleFighterAtItsPlace()
        ' Clearing the default instance first means this read builds a fresh form, and after Show
        ' the tests expect GmSystem to exist and hold exactly one fighter.
        Dim Form As frmMain = StartGame()
        Assert.NotNull(Form.GmSystem)
        Dim Fighter As ObjCharacter = Assert.IsType(Of ObjCharacter)(Assert.Single(Instances(Form)))
        Assert.Equal(New Point(194, 70), Fighter.Position)
        Assert.Same(Form.imglstCharBasic, Fighter.Image)
    End Sub

    <Fact>
    Public Sub IdleFramesCycleAndWrap()
        Dim Form As frmMain = StartGame()
        Dim Fighter As InstanceBase = Instances(Form)(0)
        ' The idle strip has four frames: each tick adds one and index 3 wraps to 0, so starting
        ' from 0 the sequence is 1, 2, 3, 0, 1.
        For Each Expected As Integer In {1, 2, 3, 0, 1}
            Fighter.ImgEvent(Nothing, EventArgs.Empty)
            Assert.Equal(Expected, Fighter.ImageIndex)
        Next
        Assert.Same(Form.imglstCharBasic, Fighter.Image)
        Assert.False(Fighter.Attack)
    End Sub

    <Fact>
    Public Sub LeftClickAttacksTowardsItsSideUntilTheAttackFramesEnd()
        Dim Form As frmMain = StartGame()
        Dim Fighter As InstanceBase = Instances(Form)(0)
        ' Side 1 clicks at 244, right of the fighter, and -1 at 144, left of it. The tick before
        ' each click moves the frame off 0, so the assert shows the click resets it; the second
        ' pass also shows a click mid-attack still turns the fighter.
        For Each Side As Integer In {1, -1}
            Fighter.ImgEvent(Nothing, EventArgs.Empty)
            Click(Form, MouseButtons.Left, 194 + Side * 50)
            Assert.Equal(Side, Fighter.ImageXScale)
            Assert.Same(Form.imglstCharAttack, Fighter.Image)
            Assert.Equal(0, Fighter.ImageIndex)
            Assert.True(Fighter.Attack)
        Next
        ' An attack lasts eight frames: frame 0 from the click plus seven ticks keep Attack true,
        ' and the eighth tick returns to the basic strip at frame 0.
        For Frame As Integer = 1 To 7
            Fighter.ImgEvent(Nothing, EventArgs.Empty)
            Assert.True(Fighter.Attack)
        Next
        Fighter.ImgEvent(Nothing, EventArgs.Empty)
        Assert.Same(Form.imglstCharBasic, Fighter.Image)
        Assert.Equal(0, Fighter.ImageIndex)
        Assert.False(Fighter.Attack)
    End Sub

    <Fact>
    Public Sub OtherButtonsDoNothing()
        Dim Form As frmMain = StartGame()
        Dim Fighter As InstanceBase = Instances(Form)(0)
        Click(Form, MouseButtons.Right, 10)
        Assert.Equal(1, Fighter.ImageXScale)
        Assert.Same(Form.imglstCharBasic, Fighter.Image)
        Assert.False(Fighter.Attack)
    End Sub

    <Fact>
    Public Sub MonstersArriveAtAnEdgeAndWalkTowardsTheOther()
        Dim Form As frmMain = StartGame()
        ' The form's own timer makes the first monster, at an edge it picks at random.
        GetType(Timer).GetMethod("OnTick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form.timCreate, {EventArgs.Empty})
        Form.GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(0, 120), 1)
        Form.GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(Form.Width, 120), 1)
        ' One fighter plus three monsters: the timer's one and the two made by hand at each edge.
        Assert.Equal(4, Instances(Form).Count)
        For Index As Integer = 1 To 3
            Dim Monster As ObjMonster = Assert.IsType(Of ObjMonster)(Instances(Form)(Index))
            Dim Start As Point = Monster.Position
            Assert.Contains(Start.X, {0, Form.Width})
            Assert.Equal(120, Start.Y)
            ' Ten steps move a monster 20 pixels inward, two per step, towards the edge it did not
            ' start at.
            For StepCount As Integer = 1 To 10
                Monster.GMStepEvent(Nothing, EventArgs.Empty)
            Next
            Assert.Equal(New Point(If(Start.X = 0, 20, Form.Width - 20), 120), Monster.Position)
        Next
        ' Drawing runs once with all four instances present; the test fails only if it throws.
        Form.GmSystem.GUIDraw(Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub StrikeRemovesOnlyTheMonsterOnItsSide()
        Dim Form As frmMain = StartGame()
        Dim Fighter As InstanceBase = Instances(Form)(0)
        Form.GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(240, 120), 1)
        Form.GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(Form.Width, 120), 1)
        Dim Struck As InstanceBase = Instances(Form)(1)
        Dim Later As InstanceBase = Instances(Form)(2)
        Fighter.GMStepEvent(Nothing, EventArgs.Empty)

        ' Facing left, the strike covers 194 to 226 and misses the monster that starts at 240.
        Click(Form, MouseButtons.Left, 100)
        ' The hit is found in the monster's own step event, so the struck monster must step after
        ' each click for the strike to count.
        Struck.GMStepEvent(Nothing, EventArgs.Empty)
        Assert.Same(Struck, Instances(Form)(1))
        Assert.True(Fighter.Attack)

        ' Facing right, it covers 226 to 258 and reaches that monster.
        Click(Form, MouseButtons.Left, 300)
        Struck.GMStepEvent(Nothing, EventArgs.Empty)
        ' Removal shifts later instances down a place and renumbers their Index, so the far
        ' monster moves from 2 to 1. The hit also ends the fighter's attack with no further frame.
        Assert.Equal({Fighter, Later}, Instances(Form).ToArray())
        Assert.Equal(1, Later.Index)
        Assert.False(Fighter.Attack)
    End Sub

    <Fact>
    Public Sub MonsterPastTheFarEdgeIsRemoved()
        Dim Form As frmMain = StartGame()
        Form.GmSystem.InstanceCreate(GmObject.ObjectIndex.ObjMonster, New Point(0, 120), 1)
        Dim Monster As InstanceBase = Instances(Form)(1)
        ' Two pixels short of the right edge: the first two-pixel step lands exactly on Width and
        ' the monster stays; only the next step, past Width, removes it.
        Monster.Position.X = Form.Width - 2
        Monster.GMStepEvent(Nothing, EventArgs.Empty)
        Assert.Equal(2, Instances(Form).Count)
        Monster.GMStepEvent(Nothing, EventArgs.Empty)
        Assert.Single(Instances(Form))
    End Sub
End Class
