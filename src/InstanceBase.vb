''' <summary>
''' Holds the state every game instance shares and runs its own clock. The constructor starts two
''' timers. GmStep moves Position by Speed along Direction, recomputes CenterPosition and calls the
''' overridable StepEvent. ImgStep advances ImageIndex through the current ImageList and calls
''' AnimationEndEvent when the frames wrap. Subclasses set Image and the motion fields and override
''' the three event methods, whose base versions do nothing. GmObject reads Image, ImageIndex,
''' Position and the scale fields to draw, and disposes both timers on destroy.
''' </summary>
Public Class InstanceBase

    Public ObjIndex As GmObject.ObjectIndex
    Public Index As Integer
    Public Position As Point
    Public CenterPosition As Point
    Public Depth As Byte

    Public Image As ImageList
    Public ImageIndex As Integer
    Public ImageSpeed As Double = 1
    Public ImageXScale As Integer = 1
    Public ImageYScale As Integer = 1

    Public Speed As Integer
    Public Direction As Integer

    Public Attack As Boolean

    Public GmStep As Timer
    Public ImgStep As Timer


    Public Sub New(ByVal ObjIndex As GmObject.ObjectIndex, ByVal Index As Integer, ByVal Position As Point, ByVal Depth As Byte)
        Me.ObjIndex = ObjIndex
        Me.Index = Index
        Me.Position = Position
        Me.Depth = Depth
        GmStep = New Timer
        AddHandler GmStep.Tick, AddressOf GMStepEvent
        ' (1/60)*1000 is about 16.67; assigning it to the Integer Interval rounds it to 17 ms.
        GmStep.Interval = (1 / 60) * 1000
        GmStep.Enabled = True

        ImgStep = New Timer
        AddHandler ImgStep.Tick, AddressOf ImgEvent
        ' ImageSpeed still holds its initial 1 here, so this always sets 17 ms; changing
        ' ImageSpeed later does not alter the interval.
        ImgStep.Interval = CInt(17 / ImageSpeed)
        ImgStep.Enabled = True
    End Sub


    ''' <summary>
    ''' Moves Position by Speed towards Direction, keeps CenterPosition at the centre of the current
    ''' frame, then runs the instance's own step.
    ''' </summary>
    Public Sub GMStepEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Position.X += LengthdirX(Me.Speed, Me.Direction)
        Me.Position.Y += LengthdirY(Me.Speed, Me.Direction)
        Me.CenterPosition = New Point(Me.Position.X + Me.Image.ImageSize.Width \ 2, Me.Position.Y + Me.Image.ImageSize.Height \ 2)
        StepEvent()
    End Sub
    ''' <summary>
    ''' Shows the next frame; after the last one it goes back to frame 0 and the animation has ended.
    ''' </summary>
    Public Sub ImgEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ImageIndex < Me.Image.Images.Count - 1 Then
            Me.ImageIndex += 1
        Else
            Me.ImageIndex = 0
            AnimationEndEvent()
        End If
    End Sub


    ''' <summary>
    ''' Dir is in degrees with 0 pointing right; LengthdirY negates because screen Y grows downward,
    ''' so 90 moves up. For Len 2 and Dir 180, X is -2 and Y rounds to 0.
    ''' </summary>
    Public Function LengthdirX(ByVal Len As Integer, ByVal Dir As Integer) As Integer
        Return CInt(Len * Math.Cos(Dir * Math.PI / 180))
    End Function
    Public Function LengthdirY(ByVal Len As Integer, ByVal Dir As Integer) As Integer
        Return CInt(-Len * Math.Sin(Dir * Math.PI / 180))
    End Function
    ''' <summary>
    ''' The spans X..W and X2..W2 overlap only when each starts before the other ends; spans that
    ''' just touch, such as 10..40 and 40..60, do not count.
    ''' </summary>
    Public Function IntersectLine(ByVal X As Integer, ByVal W As Integer, ByVal X2 As Integer, ByVal W2 As Integer) As Boolean
        If W > X2 And X < W2 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Overridable Sub StepEvent()

    End Sub
    Public Overridable Sub AnimationEndEvent()

    End Sub

    Public Overridable Sub MouseGlobalPressedEvent(ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub


End Class
