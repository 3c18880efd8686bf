Partial Class BugZapperForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BugZapperForm))
        Me.GameLoopTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Dude2Pics = New System.Windows.Forms.ImageList(Me.components)
        Me.Dude1Pics = New System.Windows.Forms.ImageList(Me.components)
        Me.Bug1Pics = New System.Windows.Forms.ImageList(Me.components)
        Me.Bug2Pics = New System.Windows.Forms.ImageList(Me.components)
        Me.IntroTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GameOverTimer = New System.Windows.Forms.Timer(Me.components)
        '
        'GameLoopTimer
        '
        Me.GameLoopTimer.Interval = 40
        '
        'Dude2Pics
        '
        Me.Dude2Pics.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.Dude2Pics.ImageSize = New System.Drawing.Size(74, 135)
        Me.Dude2Pics.ImageStream = CType(resources.GetObject("Dude2Pics.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Dude2Pics.TransparentColor = System.Drawing.Color.Transparent
        '
        'Dude1Pics
        '
        Me.Dude1Pics.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.Dude1Pics.ImageSize = New System.Drawing.Size(74, 135)
        Me.Dude1Pics.ImageStream = CType(resources.GetObject("Dude1Pics.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Dude1Pics.TransparentColor = System.Drawing.Color.Transparent
        '
        'Bug1Pics
        '
        Me.Bug1Pics.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.Bug1Pics.ImageSize = New System.Drawing.Size(60, 150)
        Me.Bug1Pics.ImageStream = CType(resources.GetObject("Bug1Pics.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Bug1Pics.TransparentColor = System.Drawing.Color.Transparent
        '
        'Bug2Pics
        '
        Me.Bug2Pics.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.Bug2Pics.ImageSize = New System.Drawing.Size(60, 150)
        Me.Bug2Pics.ImageStream = CType(resources.GetObject("Bug2Pics.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Bug2Pics.TransparentColor = System.Drawing.Color.Transparent
        '
        'IntroTimer
        '
        Me.IntroTimer.Enabled = True
        Me.IntroTimer.Interval = 40
        '
        'GameOverTimer
        '
        Me.GameOverTimer.Interval = 40
        '
        'BugZapperForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Firebrick
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BugZapperForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen

    End Sub

    Friend WithEvents Bug2Pics As System.Windows.Forms.ImageList
    Friend WithEvents GameOverTimer As System.Windows.Forms.Timer
    Friend WithEvents Bug1Pics As System.Windows.Forms.ImageList
    Friend WithEvents GameLoopTimer As System.Windows.Forms.Timer
    Friend WithEvents Dude2Pics As System.Windows.Forms.ImageList
    Friend WithEvents Dude1Pics As System.Windows.Forms.ImageList
    Friend WithEvents IntroTimer As System.Windows.Forms.Timer

End Class
