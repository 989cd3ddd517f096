<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imgMonster1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstCharBasic = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstCharAttack = New System.Windows.Forms.ImageList(Me.components)
        Me.timCreate = New System.Windows.Forms.Timer(Me.components)
        Me.imgMonster2 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgMonster3 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgMonster4 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgMonster5 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imgMonster1
        '
        Me.imgMonster1.ImageStream = CType(resources.GetObject("imgMonster1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMonster1.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMonster1.Images.SetKeyName(0, "apple.png")
        '
        'imglstCharBasic
        '
        Me.imglstCharBasic.ImageStream = CType(resources.GetObject("imglstCharBasic.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstCharBasic.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstCharBasic.Images.SetKeyName(0, "Character_0_0.png")
        Me.imglstCharBasic.Images.SetKeyName(1, "Character_0_1.png")
        Me.imglstCharBasic.Images.SetKeyName(2, "Character_0_2.png")
        Me.imglstCharBasic.Images.SetKeyName(3, "Character_0_3.png")
        '
        'imglstCharAttack
        '
        Me.imglstCharAttack.ImageStream = CType(resources.GetObject("imglstCharAttack.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstCharAttack.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstCharAttack.Images.SetKeyName(0, "Character_1_0.png")
        Me.imglstCharAttack.Images.SetKeyName(1, "Character_1_1.png")
        Me.imglstCharAttack.Images.SetKeyName(2, "Character_1_2.png")
        Me.imglstCharAttack.Images.SetKeyName(3, "Character_1_3.png")
        Me.imglstCharAttack.Images.SetKeyName(4, "Character_1_4.png")
        Me.imglstCharAttack.Images.SetKeyName(5, "Character_1_5.png")
        Me.imglstCharAttack.Images.SetKeyName(6, "Character_1_6.png")
        Me.imglstCharAttack.Images.SetKeyName(7, "Character_1_7.png")
        '
        'timCreate
        '
        Me.timCreate.Enabled = True
        Me.timCreate.Interval = 1000
        '
        'imgMonster2
        '
        Me.imgMonster2.ImageStream = CType(resources.GetObject("imgMonster2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMonster2.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMonster2.Images.SetKeyName(0, "banana.png")
        '
        'imgMonster3
        '
        Me.imgMonster3.ImageStream = CType(resources.GetObject("imgMonster3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMonster3.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMonster3.Images.SetKeyName(0, "ghost.png")
        '
        'imgMonster4
        '
        Me.imgMonster4.ImageStream = CType(resources.GetObject("imgMonster4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMonster4.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMonster4.Images.SetKeyName(0, "rock.png")
        '
        'imgMonster5
        '
        Me.imgMonster5.ImageStream = CType(resources.GetObject("imgMonster5.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgMonster5.TransparentColor = System.Drawing.Color.Transparent
        Me.imgMonster5.Images.SetKeyName(0, "bomb.png")
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 362)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Way Of The Sword"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgMonster1 As System.Windows.Forms.ImageList
    Friend WithEvents imglstCharBasic As System.Windows.Forms.ImageList
    Friend WithEvents imglstCharAttack As System.Windows.Forms.ImageList
    Friend WithEvents timCreate As System.Windows.Forms.Timer
    Friend WithEvents imgMonster2 As System.Windows.Forms.ImageList
    Friend WithEvents imgMonster3 As System.Windows.Forms.ImageList
    Friend WithEvents imgMonster4 As System.Windows.Forms.ImageList
    Friend WithEvents imgMonster5 As System.Windows.Forms.ImageList

End Class
