Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MasterFader = New System.Windows.Forms.PictureBox
        Me.Fader1 = New System.Windows.Forms.PictureBox
        Me.Fader2 = New System.Windows.Forms.PictureBox
        Me.Fader3 = New System.Windows.Forms.PictureBox
        Me.Fader4 = New System.Windows.Forms.PictureBox
        Me.Fader5 = New System.Windows.Forms.PictureBox
        Me.Fader6 = New System.Windows.Forms.PictureBox
        Me.Fader7 = New System.Windows.Forms.PictureBox
        Me.Fader8 = New System.Windows.Forms.PictureBox
        Me.Fader9 = New System.Windows.Forms.PictureBox
        Me.Fader10 = New System.Windows.Forms.PictureBox
        Me.Fader11 = New System.Windows.Forms.PictureBox
        Me.Fader12 = New System.Windows.Forms.PictureBox
        Me.Fader13 = New System.Windows.Forms.PictureBox
        Me.Fader14 = New System.Windows.Forms.PictureBox
        Me.Fader15 = New System.Windows.Forms.PictureBox
        Me.StatusWindow = New System.Windows.Forms.Label
        Me.Key1 = New System.Windows.Forms.Label
        Me.Key2 = New System.Windows.Forms.Label
        Me.Key3 = New System.Windows.Forms.Label
        Me.Key4 = New System.Windows.Forms.Label
        Me.Key5 = New System.Windows.Forms.Label
        Me.Key6 = New System.Windows.Forms.Label
        Me.Key7 = New System.Windows.Forms.Label
        Me.Key8 = New System.Windows.Forms.Label
        Me.Key9 = New System.Windows.Forms.Label
        Me.Key0 = New System.Windows.Forms.Label
        Me.KeyYes = New System.Windows.Forms.Label
        Me.KeyNo = New System.Windows.Forms.Label
        Me.KeyNext = New System.Windows.Forms.Label
        Me.KeyPrev = New System.Windows.Forms.Label
        Me.KeySave = New System.Windows.Forms.Label
        Me.KeyDelete = New System.Windows.Forms.Label
        Me.KeyRecall = New System.Windows.Forms.Label
        Me.KeyTime = New System.Windows.Forms.Label
        Me.KeyEnter = New System.Windows.Forms.Label
        Me.Status1 = New System.Windows.Forms.Label
        Me.ChannelStatus = New System.Windows.Forms.Label
        Me.Status2 = New System.Windows.Forms.Label
        Me.Status3 = New System.Windows.Forms.Label
        Me.Status4 = New System.Windows.Forms.Label
        Me.Status5 = New System.Windows.Forms.Label
        Me.Status6 = New System.Windows.Forms.Label
        Me.Status7 = New System.Windows.Forms.Label
        Me.Status8 = New System.Windows.Forms.Label
        Me.Status9 = New System.Windows.Forms.Label
        Me.Status10 = New System.Windows.Forms.Label
        Me.Status11 = New System.Windows.Forms.Label
        Me.Status12 = New System.Windows.Forms.Label
        Me.Status13 = New System.Windows.Forms.Label
        Me.Status14 = New System.Windows.Forms.Label
        Me.Status15 = New System.Windows.Forms.Label
        Me.MasterLabel = New System.Windows.Forms.Label
        Me.StatusM = New System.Windows.Forms.Label
        Me.StatusCQ = New System.Windows.Forms.Label
        Me.StatusPQ = New System.Windows.Forms.Label
        Me.StatusNQ = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.KeyExit = New System.Windows.Forms.Label
        Me.StatusDMX = New System.Windows.Forms.Label
        Me.StatusSeq = New System.Windows.Forms.Label
        Me.KeyBlack = New System.Windows.Forms.Label
        Me.CHLabelM = New System.Windows.Forms.Label
        Me.CHLabel1 = New System.Windows.Forms.Label
        Me.CHLabel2 = New System.Windows.Forms.Label
        Me.CHLabel3 = New System.Windows.Forms.Label
        Me.CHLabel4 = New System.Windows.Forms.Label
        Me.CHLabel5 = New System.Windows.Forms.Label
        Me.CHLabel6 = New System.Windows.Forms.Label
        Me.CHLabel7 = New System.Windows.Forms.Label
        Me.CHLabel8 = New System.Windows.Forms.Label
        Me.CHLabel10 = New System.Windows.Forms.Label
        Me.CHLabel9 = New System.Windows.Forms.Label
        Me.CHLabel11 = New System.Windows.Forms.Label
        Me.CHLabel12 = New System.Windows.Forms.Label
        Me.CHLabel13 = New System.Windows.Forms.Label
        Me.CHLabel14 = New System.Windows.Forms.Label
        Me.CHLabel15 = New System.Windows.Forms.Label
        Me.KeyLabel = New System.Windows.Forms.Label
        Me.lblChanNumM = New System.Windows.Forms.Label
        Me.lblChanNum1 = New System.Windows.Forms.Label
        Me.lblChanNum2 = New System.Windows.Forms.Label
        Me.lblChanNum3 = New System.Windows.Forms.Label
        Me.lblChanNum4 = New System.Windows.Forms.Label
        Me.lblChanNum5 = New System.Windows.Forms.Label
        Me.lblChanNum6 = New System.Windows.Forms.Label
        Me.lblChanNum7 = New System.Windows.Forms.Label
        Me.lblChanNum8 = New System.Windows.Forms.Label
        Me.lblChanNum9 = New System.Windows.Forms.Label
        Me.lblChanNum10 = New System.Windows.Forms.Label
        Me.lblChanNum11 = New System.Windows.Forms.Label
        Me.lblChanNum12 = New System.Windows.Forms.Label
        Me.lblChanNum13 = New System.Windows.Forms.Label
        Me.lblChanNum14 = New System.Windows.Forms.Label
        Me.lblChanNum15 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.StatusTime = New System.Windows.Forms.Label
        Me.KeyMenu = New System.Windows.Forms.Label
        CType(Me.MasterFader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fader15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MasterFader
        '
        Me.MasterFader.BackgroundImage = CType(resources.GetObject("MasterFader.BackgroundImage"), System.Drawing.Image)
        Me.MasterFader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.MasterFader.Location = New System.Drawing.Point(44, 634)
        Me.MasterFader.Name = "MasterFader"
        Me.MasterFader.Size = New System.Drawing.Size(29, 64)
        Me.MasterFader.TabIndex = 0
        Me.MasterFader.TabStop = False
        '
        'Fader1
        '
        Me.Fader1.BackgroundImage = CType(resources.GetObject("Fader1.BackgroundImage"), System.Drawing.Image)
        Me.Fader1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader1.Location = New System.Drawing.Point(104, 634)
        Me.Fader1.Name = "Fader1"
        Me.Fader1.Size = New System.Drawing.Size(29, 64)
        Me.Fader1.TabIndex = 1
        Me.Fader1.TabStop = False
        '
        'Fader2
        '
        Me.Fader2.BackgroundImage = CType(resources.GetObject("Fader2.BackgroundImage"), System.Drawing.Image)
        Me.Fader2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader2.Location = New System.Drawing.Point(163, 634)
        Me.Fader2.Name = "Fader2"
        Me.Fader2.Size = New System.Drawing.Size(29, 64)
        Me.Fader2.TabIndex = 2
        Me.Fader2.TabStop = False
        '
        'Fader3
        '
        Me.Fader3.BackgroundImage = CType(resources.GetObject("Fader3.BackgroundImage"), System.Drawing.Image)
        Me.Fader3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader3.Location = New System.Drawing.Point(224, 634)
        Me.Fader3.Name = "Fader3"
        Me.Fader3.Size = New System.Drawing.Size(29, 64)
        Me.Fader3.TabIndex = 3
        Me.Fader3.TabStop = False
        '
        'Fader4
        '
        Me.Fader4.BackgroundImage = CType(resources.GetObject("Fader4.BackgroundImage"), System.Drawing.Image)
        Me.Fader4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader4.Location = New System.Drawing.Point(285, 634)
        Me.Fader4.Name = "Fader4"
        Me.Fader4.Size = New System.Drawing.Size(29, 64)
        Me.Fader4.TabIndex = 4
        Me.Fader4.TabStop = False
        '
        'Fader5
        '
        Me.Fader5.BackgroundImage = CType(resources.GetObject("Fader5.BackgroundImage"), System.Drawing.Image)
        Me.Fader5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader5.Location = New System.Drawing.Point(345, 634)
        Me.Fader5.Name = "Fader5"
        Me.Fader5.Size = New System.Drawing.Size(29, 64)
        Me.Fader5.TabIndex = 5
        Me.Fader5.TabStop = False
        '
        'Fader6
        '
        Me.Fader6.BackgroundImage = CType(resources.GetObject("Fader6.BackgroundImage"), System.Drawing.Image)
        Me.Fader6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader6.Location = New System.Drawing.Point(403, 634)
        Me.Fader6.Name = "Fader6"
        Me.Fader6.Size = New System.Drawing.Size(29, 64)
        Me.Fader6.TabIndex = 6
        Me.Fader6.TabStop = False
        '
        'Fader7
        '
        Me.Fader7.BackgroundImage = CType(resources.GetObject("Fader7.BackgroundImage"), System.Drawing.Image)
        Me.Fader7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader7.Location = New System.Drawing.Point(466, 634)
        Me.Fader7.Name = "Fader7"
        Me.Fader7.Size = New System.Drawing.Size(29, 64)
        Me.Fader7.TabIndex = 7
        Me.Fader7.TabStop = False
        '
        'Fader8
        '
        Me.Fader8.BackgroundImage = CType(resources.GetObject("Fader8.BackgroundImage"), System.Drawing.Image)
        Me.Fader8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader8.Location = New System.Drawing.Point(526, 634)
        Me.Fader8.Name = "Fader8"
        Me.Fader8.Size = New System.Drawing.Size(29, 64)
        Me.Fader8.TabIndex = 8
        Me.Fader8.TabStop = False
        '
        'Fader9
        '
        Me.Fader9.BackgroundImage = CType(resources.GetObject("Fader9.BackgroundImage"), System.Drawing.Image)
        Me.Fader9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader9.Location = New System.Drawing.Point(585, 634)
        Me.Fader9.Name = "Fader9"
        Me.Fader9.Size = New System.Drawing.Size(29, 64)
        Me.Fader9.TabIndex = 9
        Me.Fader9.TabStop = False
        '
        'Fader10
        '
        Me.Fader10.BackgroundImage = CType(resources.GetObject("Fader10.BackgroundImage"), System.Drawing.Image)
        Me.Fader10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader10.Location = New System.Drawing.Point(645, 634)
        Me.Fader10.Name = "Fader10"
        Me.Fader10.Size = New System.Drawing.Size(29, 64)
        Me.Fader10.TabIndex = 10
        Me.Fader10.TabStop = False
        '
        'Fader11
        '
        Me.Fader11.BackgroundImage = CType(resources.GetObject("Fader11.BackgroundImage"), System.Drawing.Image)
        Me.Fader11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader11.Location = New System.Drawing.Point(706, 634)
        Me.Fader11.Name = "Fader11"
        Me.Fader11.Size = New System.Drawing.Size(29, 64)
        Me.Fader11.TabIndex = 11
        Me.Fader11.TabStop = False
        '
        'Fader12
        '
        Me.Fader12.BackgroundImage = CType(resources.GetObject("Fader12.BackgroundImage"), System.Drawing.Image)
        Me.Fader12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader12.Location = New System.Drawing.Point(766, 634)
        Me.Fader12.Name = "Fader12"
        Me.Fader12.Size = New System.Drawing.Size(29, 64)
        Me.Fader12.TabIndex = 12
        Me.Fader12.TabStop = False
        '
        'Fader13
        '
        Me.Fader13.BackgroundImage = CType(resources.GetObject("Fader13.BackgroundImage"), System.Drawing.Image)
        Me.Fader13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader13.Location = New System.Drawing.Point(826, 634)
        Me.Fader13.Name = "Fader13"
        Me.Fader13.Size = New System.Drawing.Size(29, 64)
        Me.Fader13.TabIndex = 13
        Me.Fader13.TabStop = False
        '
        'Fader14
        '
        Me.Fader14.BackgroundImage = CType(resources.GetObject("Fader14.BackgroundImage"), System.Drawing.Image)
        Me.Fader14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader14.Location = New System.Drawing.Point(887, 634)
        Me.Fader14.Name = "Fader14"
        Me.Fader14.Size = New System.Drawing.Size(29, 64)
        Me.Fader14.TabIndex = 14
        Me.Fader14.TabStop = False
        '
        'Fader15
        '
        Me.Fader15.BackColor = System.Drawing.SystemColors.Control
        Me.Fader15.BackgroundImage = CType(resources.GetObject("Fader15.BackgroundImage"), System.Drawing.Image)
        Me.Fader15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Fader15.Location = New System.Drawing.Point(942, 634)
        Me.Fader15.Name = "Fader15"
        Me.Fader15.Size = New System.Drawing.Size(29, 64)
        Me.Fader15.TabIndex = 15
        Me.Fader15.TabStop = False
        '
        'StatusWindow
        '
        Me.StatusWindow.BackColor = System.Drawing.Color.Black
        Me.StatusWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusWindow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusWindow.Location = New System.Drawing.Point(556, 57)
        Me.StatusWindow.Name = "StatusWindow"
        Me.StatusWindow.Size = New System.Drawing.Size(415, 43)
        Me.StatusWindow.TabIndex = 16
        '
        'Key1
        '
        Me.Key1.BackColor = System.Drawing.Color.Transparent
        Me.Key1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key1.ForeColor = System.Drawing.Color.White
        Me.Key1.Location = New System.Drawing.Point(59, 60)
        Me.Key1.Name = "Key1"
        Me.Key1.Size = New System.Drawing.Size(38, 38)
        Me.Key1.TabIndex = 17
        Me.Key1.Text = "1"
        Me.Key1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key2
        '
        Me.Key2.BackColor = System.Drawing.Color.Transparent
        Me.Key2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key2.ForeColor = System.Drawing.Color.White
        Me.Key2.Location = New System.Drawing.Point(101, 61)
        Me.Key2.Name = "Key2"
        Me.Key2.Size = New System.Drawing.Size(37, 39)
        Me.Key2.TabIndex = 18
        Me.Key2.Text = "2"
        Me.Key2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key3
        '
        Me.Key3.BackColor = System.Drawing.Color.Transparent
        Me.Key3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key3.ForeColor = System.Drawing.Color.White
        Me.Key3.Location = New System.Drawing.Point(139, 60)
        Me.Key3.Name = "Key3"
        Me.Key3.Size = New System.Drawing.Size(39, 38)
        Me.Key3.TabIndex = 19
        Me.Key3.Text = "3"
        Me.Key3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key4
        '
        Me.Key4.BackColor = System.Drawing.Color.Transparent
        Me.Key4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key4.ForeColor = System.Drawing.Color.White
        Me.Key4.Location = New System.Drawing.Point(60, 104)
        Me.Key4.Name = "Key4"
        Me.Key4.Size = New System.Drawing.Size(35, 35)
        Me.Key4.TabIndex = 20
        Me.Key4.Text = "4"
        Me.Key4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key5
        '
        Me.Key5.BackColor = System.Drawing.Color.Transparent
        Me.Key5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key5.ForeColor = System.Drawing.Color.White
        Me.Key5.Location = New System.Drawing.Point(101, 102)
        Me.Key5.Name = "Key5"
        Me.Key5.Size = New System.Drawing.Size(34, 37)
        Me.Key5.TabIndex = 21
        Me.Key5.Text = "5"
        Me.Key5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key6
        '
        Me.Key6.BackColor = System.Drawing.Color.Transparent
        Me.Key6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key6.ForeColor = System.Drawing.Color.White
        Me.Key6.Location = New System.Drawing.Point(139, 101)
        Me.Key6.Name = "Key6"
        Me.Key6.Size = New System.Drawing.Size(37, 39)
        Me.Key6.TabIndex = 22
        Me.Key6.Text = "6"
        Me.Key6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key7
        '
        Me.Key7.BackColor = System.Drawing.Color.Transparent
        Me.Key7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key7.ForeColor = System.Drawing.Color.White
        Me.Key7.Location = New System.Drawing.Point(60, 143)
        Me.Key7.Name = "Key7"
        Me.Key7.Size = New System.Drawing.Size(36, 38)
        Me.Key7.TabIndex = 23
        Me.Key7.Text = "7"
        Me.Key7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key8
        '
        Me.Key8.BackColor = System.Drawing.Color.Transparent
        Me.Key8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key8.ForeColor = System.Drawing.Color.White
        Me.Key8.Location = New System.Drawing.Point(100, 143)
        Me.Key8.Name = "Key8"
        Me.Key8.Size = New System.Drawing.Size(38, 38)
        Me.Key8.TabIndex = 24
        Me.Key8.Text = "8"
        Me.Key8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key9
        '
        Me.Key9.BackColor = System.Drawing.Color.Transparent
        Me.Key9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key9.ForeColor = System.Drawing.Color.White
        Me.Key9.Location = New System.Drawing.Point(140, 143)
        Me.Key9.Name = "Key9"
        Me.Key9.Size = New System.Drawing.Size(37, 38)
        Me.Key9.TabIndex = 25
        Me.Key9.Text = "9"
        Me.Key9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Key0
        '
        Me.Key0.BackColor = System.Drawing.Color.Transparent
        Me.Key0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Key0.ForeColor = System.Drawing.Color.White
        Me.Key0.Location = New System.Drawing.Point(101, 187)
        Me.Key0.Name = "Key0"
        Me.Key0.Size = New System.Drawing.Size(35, 33)
        Me.Key0.TabIndex = 26
        Me.Key0.Text = "0"
        Me.Key0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyYes
        '
        Me.KeyYes.BackColor = System.Drawing.Color.Transparent
        Me.KeyYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyYes.ForeColor = System.Drawing.Color.White
        Me.KeyYes.Location = New System.Drawing.Point(59, 220)
        Me.KeyYes.Name = "KeyYes"
        Me.KeyYes.Size = New System.Drawing.Size(40, 39)
        Me.KeyYes.TabIndex = 27
        Me.KeyYes.Text = "Yes"
        Me.KeyYes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyNo
        '
        Me.KeyNo.BackColor = System.Drawing.Color.Transparent
        Me.KeyNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyNo.ForeColor = System.Drawing.Color.White
        Me.KeyNo.Location = New System.Drawing.Point(140, 221)
        Me.KeyNo.Name = "KeyNo"
        Me.KeyNo.Size = New System.Drawing.Size(37, 39)
        Me.KeyNo.TabIndex = 28
        Me.KeyNo.Text = "No"
        Me.KeyNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyNext
        '
        Me.KeyNext.BackColor = System.Drawing.Color.Transparent
        Me.KeyNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyNext.ForeColor = System.Drawing.Color.White
        Me.KeyNext.Location = New System.Drawing.Point(332, 313)
        Me.KeyNext.Name = "KeyNext"
        Me.KeyNext.Size = New System.Drawing.Size(72, 38)
        Me.KeyNext.TabIndex = 29
        Me.KeyNext.Text = "Next Q"
        Me.KeyNext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyPrev
        '
        Me.KeyPrev.BackColor = System.Drawing.Color.Transparent
        Me.KeyPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPrev.ForeColor = System.Drawing.Color.White
        Me.KeyPrev.Location = New System.Drawing.Point(86, 311)
        Me.KeyPrev.Name = "KeyPrev"
        Me.KeyPrev.Size = New System.Drawing.Size(70, 39)
        Me.KeyPrev.TabIndex = 30
        Me.KeyPrev.Text = "Prev Q"
        Me.KeyPrev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeySave
        '
        Me.KeySave.BackColor = System.Drawing.Color.Transparent
        Me.KeySave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeySave.ForeColor = System.Drawing.Color.White
        Me.KeySave.Location = New System.Drawing.Point(264, 58)
        Me.KeySave.Name = "KeySave"
        Me.KeySave.Size = New System.Drawing.Size(68, 38)
        Me.KeySave.TabIndex = 31
        Me.KeySave.Text = "Save"
        Me.KeySave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyDelete
        '
        Me.KeyDelete.BackColor = System.Drawing.Color.Transparent
        Me.KeyDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyDelete.ForeColor = System.Drawing.Color.White
        Me.KeyDelete.Location = New System.Drawing.Point(264, 100)
        Me.KeyDelete.Name = "KeyDelete"
        Me.KeyDelete.Size = New System.Drawing.Size(70, 37)
        Me.KeyDelete.TabIndex = 32
        Me.KeyDelete.Text = "Delete"
        Me.KeyDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyRecall
        '
        Me.KeyRecall.BackColor = System.Drawing.Color.Transparent
        Me.KeyRecall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyRecall.ForeColor = System.Drawing.Color.White
        Me.KeyRecall.Location = New System.Drawing.Point(262, 220)
        Me.KeyRecall.Name = "KeyRecall"
        Me.KeyRecall.Size = New System.Drawing.Size(72, 38)
        Me.KeyRecall.TabIndex = 33
        Me.KeyRecall.Text = "Recall"
        Me.KeyRecall.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyTime
        '
        Me.KeyTime.BackColor = System.Drawing.Color.Transparent
        Me.KeyTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyTime.ForeColor = System.Drawing.Color.White
        Me.KeyTime.Location = New System.Drawing.Point(264, 143)
        Me.KeyTime.Name = "KeyTime"
        Me.KeyTime.Size = New System.Drawing.Size(70, 37)
        Me.KeyTime.TabIndex = 34
        Me.KeyTime.Text = "Time"
        Me.KeyTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyEnter
        '
        Me.KeyEnter.BackColor = System.Drawing.Color.Transparent
        Me.KeyEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyEnter.ForeColor = System.Drawing.Color.White
        Me.KeyEnter.Location = New System.Drawing.Point(87, 263)
        Me.KeyEnter.Name = "KeyEnter"
        Me.KeyEnter.Size = New System.Drawing.Size(71, 42)
        Me.KeyEnter.TabIndex = 35
        Me.KeyEnter.Text = "Enter"
        Me.KeyEnter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Status1
        '
        Me.Status1.AutoSize = True
        Me.Status1.BackColor = System.Drawing.Color.Black
        Me.Status1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status1.Location = New System.Drawing.Point(591, 293)
        Me.Status1.Name = "Status1"
        Me.Status1.Size = New System.Drawing.Size(29, 20)
        Me.Status1.TabIndex = 36
        Me.Status1.Text = "00"
        '
        'ChannelStatus
        '
        Me.ChannelStatus.AutoSize = True
        Me.ChannelStatus.BackColor = System.Drawing.Color.Black
        Me.ChannelStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChannelStatus.ForeColor = System.Drawing.Color.Silver
        Me.ChannelStatus.Location = New System.Drawing.Point(591, 273)
        Me.ChannelStatus.Name = "ChannelStatus"
        Me.ChannelStatus.Size = New System.Drawing.Size(379, 20)
        Me.ChannelStatus.TabIndex = 37
        Me.ChannelStatus.Text = "01 02 03 04 05 06 07 08 09 10 11 12 13 14 15"
        '
        'Status2
        '
        Me.Status2.AutoSize = True
        Me.Status2.BackColor = System.Drawing.Color.Black
        Me.Status2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status2.Location = New System.Drawing.Point(616, 293)
        Me.Status2.Name = "Status2"
        Me.Status2.Size = New System.Drawing.Size(29, 20)
        Me.Status2.TabIndex = 38
        Me.Status2.Text = "00"
        '
        'Status3
        '
        Me.Status3.AutoSize = True
        Me.Status3.BackColor = System.Drawing.Color.Black
        Me.Status3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status3.Location = New System.Drawing.Point(641, 293)
        Me.Status3.Name = "Status3"
        Me.Status3.Size = New System.Drawing.Size(29, 20)
        Me.Status3.TabIndex = 39
        Me.Status3.Text = "00"
        '
        'Status4
        '
        Me.Status4.AutoSize = True
        Me.Status4.BackColor = System.Drawing.Color.Black
        Me.Status4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status4.Location = New System.Drawing.Point(666, 293)
        Me.Status4.Name = "Status4"
        Me.Status4.Size = New System.Drawing.Size(29, 20)
        Me.Status4.TabIndex = 40
        Me.Status4.Text = "00"
        '
        'Status5
        '
        Me.Status5.AutoSize = True
        Me.Status5.BackColor = System.Drawing.Color.Black
        Me.Status5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status5.Location = New System.Drawing.Point(691, 293)
        Me.Status5.Name = "Status5"
        Me.Status5.Size = New System.Drawing.Size(29, 20)
        Me.Status5.TabIndex = 41
        Me.Status5.Text = "00"
        '
        'Status6
        '
        Me.Status6.AutoSize = True
        Me.Status6.BackColor = System.Drawing.Color.Black
        Me.Status6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status6.Location = New System.Drawing.Point(716, 293)
        Me.Status6.Name = "Status6"
        Me.Status6.Size = New System.Drawing.Size(29, 20)
        Me.Status6.TabIndex = 42
        Me.Status6.Text = "00"
        '
        'Status7
        '
        Me.Status7.AutoSize = True
        Me.Status7.BackColor = System.Drawing.Color.Black
        Me.Status7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status7.Location = New System.Drawing.Point(741, 293)
        Me.Status7.Name = "Status7"
        Me.Status7.Size = New System.Drawing.Size(29, 20)
        Me.Status7.TabIndex = 43
        Me.Status7.Text = "00"
        '
        'Status8
        '
        Me.Status8.AutoSize = True
        Me.Status8.BackColor = System.Drawing.Color.Black
        Me.Status8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status8.Location = New System.Drawing.Point(766, 293)
        Me.Status8.Name = "Status8"
        Me.Status8.Size = New System.Drawing.Size(29, 20)
        Me.Status8.TabIndex = 44
        Me.Status8.Text = "00"
        '
        'Status9
        '
        Me.Status9.AutoSize = True
        Me.Status9.BackColor = System.Drawing.Color.Black
        Me.Status9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status9.Location = New System.Drawing.Point(791, 293)
        Me.Status9.Name = "Status9"
        Me.Status9.Size = New System.Drawing.Size(29, 20)
        Me.Status9.TabIndex = 45
        Me.Status9.Text = "00"
        '
        'Status10
        '
        Me.Status10.AutoSize = True
        Me.Status10.BackColor = System.Drawing.Color.Black
        Me.Status10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status10.Location = New System.Drawing.Point(817, 293)
        Me.Status10.Name = "Status10"
        Me.Status10.Size = New System.Drawing.Size(29, 20)
        Me.Status10.TabIndex = 46
        Me.Status10.Text = "00"
        '
        'Status11
        '
        Me.Status11.AutoSize = True
        Me.Status11.BackColor = System.Drawing.Color.Black
        Me.Status11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status11.Location = New System.Drawing.Point(841, 293)
        Me.Status11.Name = "Status11"
        Me.Status11.Size = New System.Drawing.Size(29, 20)
        Me.Status11.TabIndex = 47
        Me.Status11.Text = "00"
        '
        'Status12
        '
        Me.Status12.AutoSize = True
        Me.Status12.BackColor = System.Drawing.Color.Black
        Me.Status12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status12.Location = New System.Drawing.Point(866, 293)
        Me.Status12.Name = "Status12"
        Me.Status12.Size = New System.Drawing.Size(29, 20)
        Me.Status12.TabIndex = 48
        Me.Status12.Text = "00"
        '
        'Status13
        '
        Me.Status13.AutoSize = True
        Me.Status13.BackColor = System.Drawing.Color.Black
        Me.Status13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status13.Location = New System.Drawing.Point(892, 293)
        Me.Status13.Name = "Status13"
        Me.Status13.Size = New System.Drawing.Size(29, 20)
        Me.Status13.TabIndex = 49
        Me.Status13.Text = "00"
        '
        'Status14
        '
        Me.Status14.AutoSize = True
        Me.Status14.BackColor = System.Drawing.Color.Black
        Me.Status14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status14.Location = New System.Drawing.Point(917, 293)
        Me.Status14.Name = "Status14"
        Me.Status14.Size = New System.Drawing.Size(29, 20)
        Me.Status14.TabIndex = 50
        Me.Status14.Text = "00"
        '
        'Status15
        '
        Me.Status15.AutoSize = True
        Me.Status15.BackColor = System.Drawing.Color.Black
        Me.Status15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Status15.Location = New System.Drawing.Point(942, 293)
        Me.Status15.Name = "Status15"
        Me.Status15.Size = New System.Drawing.Size(29, 20)
        Me.Status15.TabIndex = 51
        Me.Status15.Text = "00"
        '
        'MasterLabel
        '
        Me.MasterLabel.AutoSize = True
        Me.MasterLabel.BackColor = System.Drawing.Color.Black
        Me.MasterLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasterLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.MasterLabel.Location = New System.Drawing.Point(566, 273)
        Me.MasterLabel.Name = "MasterLabel"
        Me.MasterLabel.Size = New System.Drawing.Size(23, 20)
        Me.MasterLabel.TabIndex = 52
        Me.MasterLabel.Text = "M"
        '
        'StatusM
        '
        Me.StatusM.AutoSize = True
        Me.StatusM.BackColor = System.Drawing.Color.Black
        Me.StatusM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusM.ForeColor = System.Drawing.Color.Red
        Me.StatusM.Location = New System.Drawing.Point(563, 293)
        Me.StatusM.Name = "StatusM"
        Me.StatusM.Size = New System.Drawing.Size(30, 20)
        Me.StatusM.TabIndex = 53
        Me.StatusM.Text = "FL"
        '
        'StatusCQ
        '
        Me.StatusCQ.BackColor = System.Drawing.Color.Black
        Me.StatusCQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusCQ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusCQ.Location = New System.Drawing.Point(753, 243)
        Me.StatusCQ.Name = "StatusCQ"
        Me.StatusCQ.Size = New System.Drawing.Size(76, 23)
        Me.StatusCQ.TabIndex = 54
        '
        'StatusPQ
        '
        Me.StatusPQ.BackColor = System.Drawing.Color.Black
        Me.StatusPQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusPQ.ForeColor = System.Drawing.Color.Silver
        Me.StatusPQ.Location = New System.Drawing.Point(650, 243)
        Me.StatusPQ.Name = "StatusPQ"
        Me.StatusPQ.Size = New System.Drawing.Size(62, 23)
        Me.StatusPQ.TabIndex = 55
        '
        'StatusNQ
        '
        Me.StatusNQ.BackColor = System.Drawing.Color.Black
        Me.StatusNQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusNQ.ForeColor = System.Drawing.Color.Silver
        Me.StatusNQ.Location = New System.Drawing.Point(917, 243)
        Me.StatusNQ.Name = "StatusNQ"
        Me.StatusNQ.Size = New System.Drawing.Size(54, 23)
        Me.StatusNQ.TabIndex = 56
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(566, 243)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 23)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Prev Cue:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(710, 243)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 23)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Cue:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(832, 243)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 23)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Next Cue:"
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 2000
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1
        '
        'KeyExit
        '
        Me.KeyExit.BackColor = System.Drawing.Color.Transparent
        Me.KeyExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyExit.ForeColor = System.Drawing.Color.White
        Me.KeyExit.Location = New System.Drawing.Point(392, 99)
        Me.KeyExit.Name = "KeyExit"
        Me.KeyExit.Size = New System.Drawing.Size(68, 38)
        Me.KeyExit.TabIndex = 60
        Me.KeyExit.Text = "Exit"
        Me.KeyExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusDMX
        '
        Me.StatusDMX.BackColor = System.Drawing.Color.Black
        Me.StatusDMX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusDMX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusDMX.Location = New System.Drawing.Point(661, 221)
        Me.StatusDMX.Name = "StatusDMX"
        Me.StatusDMX.Size = New System.Drawing.Size(300, 23)
        Me.StatusDMX.TabIndex = 61
        Me.StatusDMX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StatusSeq
        '
        Me.StatusSeq.BackColor = System.Drawing.Color.Black
        Me.StatusSeq.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusSeq.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusSeq.Location = New System.Drawing.Point(556, 100)
        Me.StatusSeq.Name = "StatusSeq"
        Me.StatusSeq.Size = New System.Drawing.Size(415, 111)
        Me.StatusSeq.TabIndex = 62
        '
        'KeyBlack
        '
        Me.KeyBlack.BackColor = System.Drawing.Color.Transparent
        Me.KeyBlack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyBlack.ForeColor = System.Drawing.Color.White
        Me.KeyBlack.Location = New System.Drawing.Point(392, 142)
        Me.KeyBlack.Name = "KeyBlack"
        Me.KeyBlack.Size = New System.Drawing.Size(68, 38)
        Me.KeyBlack.TabIndex = 63
        Me.KeyBlack.Text = "Black"
        Me.KeyBlack.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabelM
        '
        Me.CHLabelM.BackColor = System.Drawing.Color.Transparent
        Me.CHLabelM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabelM.Location = New System.Drawing.Point(25, 728)
        Me.CHLabelM.Name = "CHLabelM"
        Me.CHLabelM.Size = New System.Drawing.Size(59, 31)
        Me.CHLabelM.TabIndex = 64
        Me.CHLabelM.Text = "Master Label"
        Me.CHLabelM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel1
        '
        Me.CHLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel1.Location = New System.Drawing.Point(89, 728)
        Me.CHLabel1.Name = "CHLabel1"
        Me.CHLabel1.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel1.TabIndex = 65
        Me.CHLabel1.Text = "Ch 1  Label"
        Me.CHLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel2
        '
        Me.CHLabel2.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel2.Location = New System.Drawing.Point(150, 728)
        Me.CHLabel2.Name = "CHLabel2"
        Me.CHLabel2.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel2.TabIndex = 66
        Me.CHLabel2.Text = "Ch 2  Label"
        Me.CHLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel3
        '
        Me.CHLabel3.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel3.Location = New System.Drawing.Point(210, 728)
        Me.CHLabel3.Name = "CHLabel3"
        Me.CHLabel3.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel3.TabIndex = 67
        Me.CHLabel3.Text = "Ch 3  Label"
        Me.CHLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel4
        '
        Me.CHLabel4.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel4.Location = New System.Drawing.Point(272, 728)
        Me.CHLabel4.Name = "CHLabel4"
        Me.CHLabel4.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel4.TabIndex = 68
        Me.CHLabel4.Text = "Ch 4  Label"
        Me.CHLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel5
        '
        Me.CHLabel5.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel5.Location = New System.Drawing.Point(330, 728)
        Me.CHLabel5.Name = "CHLabel5"
        Me.CHLabel5.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel5.TabIndex = 69
        Me.CHLabel5.Text = "Ch 5  Label"
        Me.CHLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel6
        '
        Me.CHLabel6.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel6.Location = New System.Drawing.Point(389, 728)
        Me.CHLabel6.Name = "CHLabel6"
        Me.CHLabel6.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel6.TabIndex = 70
        Me.CHLabel6.Text = "Ch 6  Label"
        Me.CHLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel7
        '
        Me.CHLabel7.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel7.Location = New System.Drawing.Point(451, 728)
        Me.CHLabel7.Name = "CHLabel7"
        Me.CHLabel7.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel7.TabIndex = 71
        Me.CHLabel7.Text = "Ch 7  Label"
        Me.CHLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel8
        '
        Me.CHLabel8.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel8.Location = New System.Drawing.Point(511, 728)
        Me.CHLabel8.Name = "CHLabel8"
        Me.CHLabel8.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel8.TabIndex = 72
        Me.CHLabel8.Text = "Ch 8  Label"
        Me.CHLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel10
        '
        Me.CHLabel10.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel10.Location = New System.Drawing.Point(632, 729)
        Me.CHLabel10.Name = "CHLabel10"
        Me.CHLabel10.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel10.TabIndex = 73
        Me.CHLabel10.Text = "Ch 10  Label"
        Me.CHLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel9
        '
        Me.CHLabel9.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel9.Location = New System.Drawing.Point(571, 728)
        Me.CHLabel9.Name = "CHLabel9"
        Me.CHLabel9.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel9.TabIndex = 74
        Me.CHLabel9.Text = "Ch 9  Label"
        Me.CHLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel11
        '
        Me.CHLabel11.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel11.Location = New System.Drawing.Point(691, 728)
        Me.CHLabel11.Name = "CHLabel11"
        Me.CHLabel11.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel11.TabIndex = 75
        Me.CHLabel11.Text = "Ch 11  Label"
        Me.CHLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel12
        '
        Me.CHLabel12.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel12.Location = New System.Drawing.Point(750, 728)
        Me.CHLabel12.Name = "CHLabel12"
        Me.CHLabel12.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel12.TabIndex = 76
        Me.CHLabel12.Text = "Ch 12  Label"
        Me.CHLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel13
        '
        Me.CHLabel13.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel13.Location = New System.Drawing.Point(811, 728)
        Me.CHLabel13.Name = "CHLabel13"
        Me.CHLabel13.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel13.TabIndex = 77
        Me.CHLabel13.Text = "Ch 13  Label"
        Me.CHLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel14
        '
        Me.CHLabel14.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel14.Location = New System.Drawing.Point(872, 728)
        Me.CHLabel14.Name = "CHLabel14"
        Me.CHLabel14.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel14.TabIndex = 78
        Me.CHLabel14.Text = "Ch 14  Label"
        Me.CHLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CHLabel15
        '
        Me.CHLabel15.BackColor = System.Drawing.Color.Transparent
        Me.CHLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHLabel15.Location = New System.Drawing.Point(933, 728)
        Me.CHLabel15.Name = "CHLabel15"
        Me.CHLabel15.Size = New System.Drawing.Size(59, 31)
        Me.CHLabel15.TabIndex = 79
        Me.CHLabel15.Text = "Ch 15  Label"
        Me.CHLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyLabel
        '
        Me.KeyLabel.BackColor = System.Drawing.Color.Transparent
        Me.KeyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyLabel.ForeColor = System.Drawing.Color.White
        Me.KeyLabel.Location = New System.Drawing.Point(393, 55)
        Me.KeyLabel.Name = "KeyLabel"
        Me.KeyLabel.Size = New System.Drawing.Size(68, 38)
        Me.KeyLabel.TabIndex = 80
        Me.KeyLabel.Text = "Label"
        Me.KeyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNumM
        '
        Me.lblChanNumM.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNumM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNumM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNumM.Location = New System.Drawing.Point(45, 700)
        Me.lblChanNumM.Name = "lblChanNumM"
        Me.lblChanNumM.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNumM.TabIndex = 81
        Me.lblChanNumM.Text = "M"
        Me.lblChanNumM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum1
        '
        Me.lblChanNum1.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum1.Location = New System.Drawing.Point(105, 700)
        Me.lblChanNum1.Name = "lblChanNum1"
        Me.lblChanNum1.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum1.TabIndex = 82
        Me.lblChanNum1.Text = "1"
        Me.lblChanNum1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum2
        '
        Me.lblChanNum2.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum2.Location = New System.Drawing.Point(165, 700)
        Me.lblChanNum2.Name = "lblChanNum2"
        Me.lblChanNum2.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum2.TabIndex = 83
        Me.lblChanNum2.Text = "2"
        Me.lblChanNum2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum3
        '
        Me.lblChanNum3.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum3.Location = New System.Drawing.Point(227, 701)
        Me.lblChanNum3.Name = "lblChanNum3"
        Me.lblChanNum3.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum3.TabIndex = 84
        Me.lblChanNum3.Text = "3"
        Me.lblChanNum3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum4
        '
        Me.lblChanNum4.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum4.Location = New System.Drawing.Point(287, 701)
        Me.lblChanNum4.Name = "lblChanNum4"
        Me.lblChanNum4.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum4.TabIndex = 85
        Me.lblChanNum4.Text = "4"
        Me.lblChanNum4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum5
        '
        Me.lblChanNum5.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum5.Location = New System.Drawing.Point(347, 701)
        Me.lblChanNum5.Name = "lblChanNum5"
        Me.lblChanNum5.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum5.TabIndex = 86
        Me.lblChanNum5.Text = "5"
        Me.lblChanNum5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum6
        '
        Me.lblChanNum6.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum6.Location = New System.Drawing.Point(405, 700)
        Me.lblChanNum6.Name = "lblChanNum6"
        Me.lblChanNum6.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum6.TabIndex = 87
        Me.lblChanNum6.Text = "6"
        Me.lblChanNum6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum7
        '
        Me.lblChanNum7.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum7.Location = New System.Drawing.Point(468, 699)
        Me.lblChanNum7.Name = "lblChanNum7"
        Me.lblChanNum7.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum7.TabIndex = 88
        Me.lblChanNum7.Text = "7"
        Me.lblChanNum7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum8
        '
        Me.lblChanNum8.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum8.Location = New System.Drawing.Point(529, 699)
        Me.lblChanNum8.Name = "lblChanNum8"
        Me.lblChanNum8.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum8.TabIndex = 89
        Me.lblChanNum8.Text = "8"
        Me.lblChanNum8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum9
        '
        Me.lblChanNum9.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum9.Location = New System.Drawing.Point(588, 700)
        Me.lblChanNum9.Name = "lblChanNum9"
        Me.lblChanNum9.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum9.TabIndex = 90
        Me.lblChanNum9.Text = "9"
        Me.lblChanNum9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum10
        '
        Me.lblChanNum10.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum10.Location = New System.Drawing.Point(647, 700)
        Me.lblChanNum10.Name = "lblChanNum10"
        Me.lblChanNum10.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum10.TabIndex = 91
        Me.lblChanNum10.Text = "10"
        Me.lblChanNum10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum11
        '
        Me.lblChanNum11.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum11.Location = New System.Drawing.Point(709, 700)
        Me.lblChanNum11.Name = "lblChanNum11"
        Me.lblChanNum11.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum11.TabIndex = 92
        Me.lblChanNum11.Text = "11"
        Me.lblChanNum11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum12
        '
        Me.lblChanNum12.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum12.Location = New System.Drawing.Point(768, 700)
        Me.lblChanNum12.Name = "lblChanNum12"
        Me.lblChanNum12.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum12.TabIndex = 93
        Me.lblChanNum12.Text = "12"
        Me.lblChanNum12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum13
        '
        Me.lblChanNum13.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum13.Location = New System.Drawing.Point(828, 700)
        Me.lblChanNum13.Name = "lblChanNum13"
        Me.lblChanNum13.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum13.TabIndex = 94
        Me.lblChanNum13.Text = "13"
        Me.lblChanNum13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum14
        '
        Me.lblChanNum14.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum14.Location = New System.Drawing.Point(889, 701)
        Me.lblChanNum14.Name = "lblChanNum14"
        Me.lblChanNum14.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum14.TabIndex = 95
        Me.lblChanNum14.Text = "14"
        Me.lblChanNum14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChanNum15
        '
        Me.lblChanNum15.BackColor = System.Drawing.Color.Transparent
        Me.lblChanNum15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanNum15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblChanNum15.Location = New System.Drawing.Point(944, 700)
        Me.lblChanNum15.Name = "lblChanNum15"
        Me.lblChanNum15.Size = New System.Drawing.Size(24, 22)
        Me.lblChanNum15.TabIndex = 96
        Me.lblChanNum15.Text = "15"
        Me.lblChanNum15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(563, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(55, 23)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "Time:"
        '
        'StatusTime
        '
        Me.StatusTime.BackColor = System.Drawing.Color.Black
        Me.StatusTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusTime.ForeColor = System.Drawing.Color.Silver
        Me.StatusTime.Location = New System.Drawing.Point(616, 220)
        Me.StatusTime.Name = "StatusTime"
        Me.StatusTime.Size = New System.Drawing.Size(54, 23)
        Me.StatusTime.TabIndex = 97
        '
        'KeyMenu
        '
        Me.KeyMenu.BackColor = System.Drawing.Color.Transparent
        Me.KeyMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyMenu.ForeColor = System.Drawing.Color.White
        Me.KeyMenu.Location = New System.Drawing.Point(390, 220)
        Me.KeyMenu.Name = "KeyMenu"
        Me.KeyMenu.Size = New System.Drawing.Size(72, 38)
        Me.KeyMenu.TabIndex = 99
        Me.KeyMenu.Text = "Menu"
        Me.KeyMenu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.KeyMenu)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusTime)
        Me.Controls.Add(Me.lblChanNum15)
        Me.Controls.Add(Me.lblChanNum14)
        Me.Controls.Add(Me.lblChanNum13)
        Me.Controls.Add(Me.lblChanNum12)
        Me.Controls.Add(Me.lblChanNum11)
        Me.Controls.Add(Me.lblChanNum10)
        Me.Controls.Add(Me.lblChanNum9)
        Me.Controls.Add(Me.lblChanNum8)
        Me.Controls.Add(Me.lblChanNum7)
        Me.Controls.Add(Me.lblChanNum6)
        Me.Controls.Add(Me.lblChanNum5)
        Me.Controls.Add(Me.lblChanNum4)
        Me.Controls.Add(Me.lblChanNum3)
        Me.Controls.Add(Me.lblChanNum2)
        Me.Controls.Add(Me.lblChanNum1)
        Me.Controls.Add(Me.lblChanNumM)
        Me.Controls.Add(Me.KeyLabel)
        Me.Controls.Add(Me.CHLabel15)
        Me.Controls.Add(Me.CHLabel14)
        Me.Controls.Add(Me.CHLabel13)
        Me.Controls.Add(Me.CHLabel12)
        Me.Controls.Add(Me.CHLabel11)
        Me.Controls.Add(Me.CHLabel9)
        Me.Controls.Add(Me.CHLabel10)
        Me.Controls.Add(Me.CHLabel8)
        Me.Controls.Add(Me.CHLabel7)
        Me.Controls.Add(Me.CHLabel6)
        Me.Controls.Add(Me.CHLabel5)
        Me.Controls.Add(Me.CHLabel4)
        Me.Controls.Add(Me.CHLabel3)
        Me.Controls.Add(Me.CHLabel2)
        Me.Controls.Add(Me.CHLabel1)
        Me.Controls.Add(Me.CHLabelM)
        Me.Controls.Add(Me.KeyBlack)
        Me.Controls.Add(Me.StatusSeq)
        Me.Controls.Add(Me.StatusDMX)
        Me.Controls.Add(Me.KeyExit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.StatusNQ)
        Me.Controls.Add(Me.StatusPQ)
        Me.Controls.Add(Me.StatusCQ)
        Me.Controls.Add(Me.StatusM)
        Me.Controls.Add(Me.MasterLabel)
        Me.Controls.Add(Me.Status15)
        Me.Controls.Add(Me.Status14)
        Me.Controls.Add(Me.Status13)
        Me.Controls.Add(Me.Status12)
        Me.Controls.Add(Me.Status11)
        Me.Controls.Add(Me.Status10)
        Me.Controls.Add(Me.Status9)
        Me.Controls.Add(Me.Status8)
        Me.Controls.Add(Me.Status7)
        Me.Controls.Add(Me.Status6)
        Me.Controls.Add(Me.Status5)
        Me.Controls.Add(Me.Status4)
        Me.Controls.Add(Me.Status3)
        Me.Controls.Add(Me.Status2)
        Me.Controls.Add(Me.ChannelStatus)
        Me.Controls.Add(Me.Status1)
        Me.Controls.Add(Me.KeyEnter)
        Me.Controls.Add(Me.KeyTime)
        Me.Controls.Add(Me.KeyRecall)
        Me.Controls.Add(Me.KeyDelete)
        Me.Controls.Add(Me.KeySave)
        Me.Controls.Add(Me.KeyPrev)
        Me.Controls.Add(Me.KeyNext)
        Me.Controls.Add(Me.KeyNo)
        Me.Controls.Add(Me.KeyYes)
        Me.Controls.Add(Me.Key0)
        Me.Controls.Add(Me.Key9)
        Me.Controls.Add(Me.Key8)
        Me.Controls.Add(Me.Key7)
        Me.Controls.Add(Me.Key6)
        Me.Controls.Add(Me.Key5)
        Me.Controls.Add(Me.Key4)
        Me.Controls.Add(Me.Key3)
        Me.Controls.Add(Me.Key2)
        Me.Controls.Add(Me.Key1)
        Me.Controls.Add(Me.StatusWindow)
        Me.Controls.Add(Me.Fader15)
        Me.Controls.Add(Me.Fader14)
        Me.Controls.Add(Me.Fader13)
        Me.Controls.Add(Me.Fader12)
        Me.Controls.Add(Me.Fader11)
        Me.Controls.Add(Me.Fader10)
        Me.Controls.Add(Me.Fader9)
        Me.Controls.Add(Me.Fader8)
        Me.Controls.Add(Me.Fader7)
        Me.Controls.Add(Me.Fader6)
        Me.Controls.Add(Me.Fader5)
        Me.Controls.Add(Me.Fader4)
        Me.Controls.Add(Me.Fader3)
        Me.Controls.Add(Me.Fader2)
        Me.Controls.Add(Me.Fader1)
        Me.Controls.Add(Me.MasterFader)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Illumination 110"
        CType(Me.MasterFader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fader15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
