#Region " Option "

Option Strict On
Option Explicit On 

#End Region

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = new System.ComponentModel.Container()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Main_Frm))
Me.Tab = New System.Windows.Forms.TabControl
Me.TabGeneral = New System.Windows.Forms.TabPage
Me.GB107 = New System.Windows.Forms.GroupBox
Me.GB701 = New System.Windows.Forms.GroupBox
Me.GroupBox1 = New System.Windows.Forms.GroupBox
Me.GroupBox37 = New System.Windows.Forms.GroupBox
Me.LabelOptions = New System.Windows.Forms.Label
Me.GBDesignation = New System.Windows.Forms.GroupBox
Me.Label1 = New System.Windows.Forms.Label
Me.GB104 = New System.Windows.Forms.GroupBox
Me.GB101 = New System.Windows.Forms.GroupBox
Me.GB106 = New System.Windows.Forms.GroupBox
Me.GB102 = New System.Windows.Forms.GroupBox
Me.GB103 = New System.Windows.Forms.GroupBox
Me.GB100 = New System.Windows.Forms.GroupBox
Me.GB105 = New System.Windows.Forms.GroupBox
Me.TabReglages = New System.Windows.Forms.TabPage
Me.GB502 = New System.Windows.Forms.GroupBox
Me.GB500 = New System.Windows.Forms.GroupBox
Me.GB501 = New System.Windows.Forms.GroupBox
Me.TabOutput = New System.Windows.Forms.TabPage
Me.GB315 = New System.Windows.Forms.GroupBox
Me.GB314 = New System.Windows.Forms.GroupBox
Me.GB317 = New System.Windows.Forms.GroupBox
Me.GB316 = New System.Windows.Forms.GroupBox
Me.GB313 = New System.Windows.Forms.GroupBox
Me.GB312 = New System.Windows.Forms.GroupBox
Me.GB311 = New System.Windows.Forms.GroupBox
Me.GB310 = New System.Windows.Forms.GroupBox
Me.GB305 = New System.Windows.Forms.GroupBox
Me.GB304 = New System.Windows.Forms.GroupBox
Me.GB302 = New System.Windows.Forms.GroupBox
Me.GB301 = New System.Windows.Forms.GroupBox
Me.TabAlarme = New System.Windows.Forms.TabPage
Me.TabAlarmes = New System.Windows.Forms.TabControl
Me.TabAlarme3 = New System.Windows.Forms.TabPage
Me.GB411 = New System.Windows.Forms.GroupBox
Me.GB410 = New System.Windows.Forms.GroupBox
Me.GB409 = New System.Windows.Forms.GroupBox
Me.GB408 = New System.Windows.Forms.GroupBox
Me.GB407 = New System.Windows.Forms.GroupBox
Me.TabAlarme1 = New System.Windows.Forms.TabPage
Me.GB406 = New System.Windows.Forms.GroupBox
Me.GB405 = New System.Windows.Forms.GroupBox
Me.GB404 = New System.Windows.Forms.GroupBox
Me.GB403 = New System.Windows.Forms.GroupBox
Me.GB402 = New System.Windows.Forms.GroupBox
Me.TabAlarme2 = New System.Windows.Forms.TabPage
Me.GB416 = New System.Windows.Forms.GroupBox
Me.GB415 = New System.Windows.Forms.GroupBox
Me.GB414 = New System.Windows.Forms.GroupBox
Me.GB413 = New System.Windows.Forms.GroupBox
Me.GB412 = New System.Windows.Forms.GroupBox
Me.TabAlarme4 = New System.Windows.Forms.TabPage
Me.GB421 = New System.Windows.Forms.GroupBox
Me.GB420 = New System.Windows.Forms.GroupBox
Me.GB419 = New System.Windows.Forms.GroupBox
Me.GB418 = New System.Windows.Forms.GroupBox
Me.GB417 = New System.Windows.Forms.GroupBox
Me.GB401 = New System.Windows.Forms.GroupBox
Me.GB400 = New System.Windows.Forms.GroupBox
Me.TabChannel = New System.Windows.Forms.TabPage
Me.Button_Mesures = New System.Windows.Forms.Button
Me.PictureLCD6 = New System.Windows.Forms.PictureBox
Me.PictureLCD5 = New System.Windows.Forms.PictureBox
Me.PictureLCD8 = New System.Windows.Forms.PictureBox
Me.PictureLCD7 = New System.Windows.Forms.PictureBox
Me.PictureLCD2 = New System.Windows.Forms.PictureBox
Me.PictureLCD1 = New System.Windows.Forms.PictureBox
Me.PictureLCD3 = New System.Windows.Forms.PictureBox
Me.PictureLCD4 = New System.Windows.Forms.PictureBox
Me.PictureLCD12 = New System.Windows.Forms.PictureBox
Me.PictureLCD10 = New System.Windows.Forms.PictureBox
Me.PictureLCD9 = New System.Windows.Forms.PictureBox
Me.PictureLCD11 = New System.Windows.Forms.PictureBox
Me.GB202 = New System.Windows.Forms.GroupBox
Me.GB201 = New System.Windows.Forms.GroupBox
Me.GB200 = New System.Windows.Forms.GroupBox
Me.GB203 = New System.Windows.Forms.GroupBox
Me.TabVitesse = New System.Windows.Forms.TabPage
Me.GB614 = New System.Windows.Forms.GroupBox
Me.GB613 = New System.Windows.Forms.GroupBox
Me.GB605 = New System.Windows.Forms.GroupBox
Me.GB609 = New System.Windows.Forms.GroupBox
Me.GB608 = New System.Windows.Forms.GroupBox
Me.GB607 = New System.Windows.Forms.GroupBox
Me.GB606 = New System.Windows.Forms.GroupBox
Me.GB604 = New System.Windows.Forms.GroupBox
Me.GB602 = New System.Windows.Forms.GroupBox
Me.GB603 = New System.Windows.Forms.GroupBox
Me.GB600 = New System.Windows.Forms.GroupBox
Me.TabPurgeMode = New System.Windows.Forms.TabPage
Me.GB309 = New System.Windows.Forms.GroupBox
Me.GB308 = New System.Windows.Forms.GroupBox
Me.GB307 = New System.Windows.Forms.GroupBox
Me.GB306 = New System.Windows.Forms.GroupBox
Me.MainMenu1 = New System.Windows.Forms.MainMenu
Me.MenuCommandes = New System.Windows.Forms.MenuItem
Me.MenuLecture = New System.Windows.Forms.MenuItem
Me.MenuOpenProfil = New System.Windows.Forms.MenuItem
Me.MenuSaveProfil = New System.Windows.Forms.MenuItem
Me.MenuWrite = New System.Windows.Forms.MenuItem
Me.MenuAjust = New System.Windows.Forms.MenuItem
Me.MenuActivation = New System.Windows.Forms.MenuItem
Me.MenuItem6 = New System.Windows.Forms.MenuItem
Me.MenuQuitter = New System.Windows.Forms.MenuItem
Me.MenuParametres = New System.Windows.Forms.MenuItem
Me.MenuCOM = New System.Windows.Forms.MenuItem
Me.MenuCOM1 = New System.Windows.Forms.MenuItem
Me.MenuCOM2 = New System.Windows.Forms.MenuItem
Me.MenuCOM3 = New System.Windows.Forms.MenuItem
Me.MenuCOM4 = New System.Windows.Forms.MenuItem
Me.MenuLangues = New System.Windows.Forms.MenuItem
Me.MenuLangue1 = New System.Windows.Forms.MenuItem
Me.MenuLangue2 = New System.Windows.Forms.MenuItem
Me.MenuLangue3 = New System.Windows.Forms.MenuItem
Me.MenuLangue4 = New System.Windows.Forms.MenuItem
Me.MenuItem8 = New System.Windows.Forms.MenuItem
Me.MenuAssistants = New System.Windows.Forms.MenuItem
Me.MenuItem7 = New System.Windows.Forms.MenuItem
Me.MenuOption = New System.Windows.Forms.MenuItem
Me.MenuAbout = New System.Windows.Forms.MenuItem
Me.MenuAPropos = New System.Windows.Forms.MenuItem
Me.BpRead = New System.Windows.Forms.Button
Me.BpWrite = New System.Windows.Forms.Button
Me.BpValider = New System.Windows.Forms.Button
Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
Me.PictureBack = New System.Windows.Forms.PictureBox
Me.Tab.SuspendLayout()
Me.TabGeneral.SuspendLayout()
Me.GroupBox37.SuspendLayout()
Me.GBDesignation.SuspendLayout()
Me.TabReglages.SuspendLayout()
Me.TabOutput.SuspendLayout()
Me.TabAlarme.SuspendLayout()
Me.TabAlarmes.SuspendLayout()
Me.TabAlarme3.SuspendLayout()
Me.TabAlarme1.SuspendLayout()
Me.TabAlarme2.SuspendLayout()
Me.TabAlarme4.SuspendLayout()
Me.TabChannel.SuspendLayout()
Me.TabVitesse.SuspendLayout()
Me.TabPurgeMode.SuspendLayout()
Me.SuspendLayout()
' 
' Tab
' 
Me.Tab.Controls.Add(Me.TabGeneral)
Me.Tab.Controls.Add(Me.TabReglages)
Me.Tab.Controls.Add(Me.TabOutput)
Me.Tab.Controls.Add(Me.TabAlarme)
Me.Tab.Controls.Add(Me.TabChannel)
Me.Tab.Controls.Add(Me.TabVitesse)
Me.Tab.Controls.Add(Me.TabPurgeMode)
Me.Tab.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Tab.Location = New System.Drawing.Point(0, 77)
Me.Tab.Name = "Tab"
Me.Tab.SelectedIndex = 0
Me.Tab.Size = New System.Drawing.Size(MyMiniHeight, 400)
Me.Tab.TabIndex = 1
Me.Tab.Visible = False
' 
' TabGeneral
' 
Me.TabGeneral.Controls.Add(Me.GB107)
Me.TabGeneral.Controls.Add(Me.GB701)
Me.TabGeneral.Controls.Add(Me.GroupBox1)
Me.TabGeneral.Controls.Add(Me.GroupBox37)
Me.TabGeneral.Controls.Add(Me.GBDesignation)
Me.TabGeneral.Controls.Add(Me.GB104)
Me.TabGeneral.Controls.Add(Me.GB101)
Me.TabGeneral.Controls.Add(Me.GB106)
Me.TabGeneral.Controls.Add(Me.GB102)
Me.TabGeneral.Controls.Add(Me.GB103)
Me.TabGeneral.Controls.Add(Me.GB100)
Me.TabGeneral.Controls.Add(Me.GB105)
Me.TabGeneral.Location = New System.Drawing.Point(4, 23)
Me.TabGeneral.Name = "TabGeneral"
Me.TabGeneral.Size = New System.Drawing.Size(542, 373)
Me.TabGeneral.TabIndex = 0
Me.TabGeneral.Text = "Généralités"
' 
' GB107
' 
Me.GB107.BackColor = System.Drawing.Color.Transparent
Me.GB107.Location = New System.Drawing.Point(392, 296)
Me.GB107.Name = "GB107"
Me.GB107.Size = New System.Drawing.Size(144, 48)
Me.GB107.TabIndex = 15
Me.GB107.TabStop = False
Me.GB107.Tag = "107"
Me.GB107.Text = "BaudRate"
' 
' GB701
' 
Me.GB701.BackColor = System.Drawing.Color.Transparent
Me.GB701.Location = New System.Drawing.Point(392, 104)
Me.GB701.Name = "GB701"
Me.GB701.Size = New System.Drawing.Size(144, 48)
Me.GB701.TabIndex = 14
Me.GB701.TabStop = False
Me.GB701.Tag = "1402"
Me.GB701.Text = "Serial"
' 
' GroupBox1
' 
Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
Me.GroupBox1.Location = New System.Drawing.Point(200, 16)
Me.GroupBox1.Name = "GroupBox1"
Me.GroupBox1.Size = New System.Drawing.Size(184, 48)
Me.GroupBox1.TabIndex = 13
Me.GroupBox1.TabStop = False
Me.GroupBox1.Tag = "3"
Me.GroupBox1.Text = "Version Soft ???"
' 
' GroupBox37
' 
Me.GroupBox37.BackColor = System.Drawing.Color.Transparent
Me.GroupBox37.Controls.Add(Me.LabelOptions)
Me.GroupBox37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.GroupBox37.Location = New System.Drawing.Point(392, 192)
Me.GroupBox37.Name = "GroupBox37"
Me.GroupBox37.Size = New System.Drawing.Size(144, 72)
Me.GroupBox37.TabIndex = 12
Me.GroupBox37.TabStop = False
Me.GroupBox37.Tag = "1"
Me.GroupBox37.Text = "Options"
' 
' LabelOptions
' 
Me.LabelOptions.Dock = System.Windows.Forms.DockStyle.Fill
Me.LabelOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LabelOptions.ForeColor = System.Drawing.SystemColors.ControlText
Me.LabelOptions.Location = New System.Drawing.Point(3, 16)
Me.LabelOptions.Name = "LabelOptions"
Me.LabelOptions.Size = New System.Drawing.Size(138, 53)
Me.LabelOptions.TabIndex = 0
' 
' GBDesignation
' 
Me.GBDesignation.BackColor = System.Drawing.Color.Transparent
Me.GBDesignation.Controls.Add(Me.Label1)
Me.GBDesignation.Location = New System.Drawing.Point(8, 16)
Me.GBDesignation.Name = "GBDesignation"
Me.GBDesignation.Size = New System.Drawing.Size(184, 48)
Me.GBDesignation.TabIndex = 7
Me.GBDesignation.TabStop = False
Me.GBDesignation.Tag = "1"
Me.GBDesignation.Text = "Désignation"
' 
' Label1
' 
Me.Label1.BackColor = System.Drawing.Color.Transparent
Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.Location = New System.Drawing.Point(3, 16)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(178, 29)
Me.Label1.TabIndex = 0
Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
' 
' GB104
' 
Me.GB104.BackColor = System.Drawing.Color.Transparent
Me.GB104.Location = New System.Drawing.Point(200, 192)
Me.GB104.Name = "GB104"
Me.GB104.Size = New System.Drawing.Size(184, 72)
Me.GB104.TabIndex = 6
Me.GB104.TabStop = False
Me.GB104.Tag = "104"
Me.GB104.Text = "Blocage clavier"
' 
' GB101
' 
Me.GB101.BackColor = System.Drawing.Color.Transparent
Me.GB101.Location = New System.Drawing.Point(200, 104)
Me.GB101.Name = "GB101"
Me.GB101.Size = New System.Drawing.Size(184, 48)
Me.GB101.TabIndex = 5
Me.GB101.TabStop = False
Me.GB101.Tag = "101"
Me.GB101.Text = "BackLight"
' 
' GB106
' 
Me.GB106.BackColor = System.Drawing.Color.Transparent
Me.GB106.Location = New System.Drawing.Point(200, 296)
Me.GB106.Name = "GB106"
Me.GB106.Size = New System.Drawing.Size(184, 48)
Me.GB106.TabIndex = 4
Me.GB106.TabStop = False
Me.GB106.Tag = "106"
Me.GB106.Text = "N° esclave"
' 
' GB102
' 
Me.GB102.BackColor = System.Drawing.Color.Transparent
Me.GB102.Location = New System.Drawing.Point(8, 104)
Me.GB102.Name = "GB102"
Me.GB102.Size = New System.Drawing.Size(184, 48)
Me.GB102.TabIndex = 2
Me.GB102.TabStop = False
Me.GB102.Tag = "102"
Me.GB102.Text = "Contrast"
' 
' GB103
' 
Me.GB103.BackColor = System.Drawing.Color.Transparent
Me.GB103.Location = New System.Drawing.Point(8, 192)
Me.GB103.Name = "GB103"
Me.GB103.Size = New System.Drawing.Size(184, 72)
Me.GB103.TabIndex = 1
Me.GB103.TabStop = False
Me.GB103.Tag = "103"
Me.GB103.Text = "RS-232"
' 
' GB100
' 
Me.GB100.BackColor = System.Drawing.Color.Transparent
Me.GB100.Location = New System.Drawing.Point(8, 296)
Me.GB100.Name = "GB100"
Me.GB100.Size = New System.Drawing.Size(184, 48)
Me.GB100.TabIndex = 0
Me.GB100.TabStop = False
Me.GB100.Tag = "100"
Me.GB100.Text = "N° télécommande"
' 
' GB105
' 
Me.GB105.BackColor = System.Drawing.Color.Transparent
Me.GB105.Location = New System.Drawing.Point(392, 16)
Me.GB105.Name = "GB105"
Me.GB105.Size = New System.Drawing.Size(144, 48)
Me.GB105.TabIndex = 3
Me.GB105.TabStop = False
Me.GB105.Tag = "105"
Me.GB105.Text = "Serial"
' 
' TabReglages
' 
Me.TabReglages.BackColor = System.Drawing.SystemColors.Control
Me.TabReglages.Controls.Add(Me.GB502)
Me.TabReglages.Controls.Add(Me.GB500)
Me.TabReglages.Controls.Add(Me.GB501)
Me.TabReglages.Location = New System.Drawing.Point(4, 23)
Me.TabReglages.Name = "TabReglages"
Me.TabReglages.Size = New System.Drawing.Size(542, 373)
Me.TabReglages.TabIndex = 4
Me.TabReglages.Text = "Réglages"
' 
' GB502
' 
Me.GB502.BackColor = System.Drawing.Color.Transparent
Me.GB502.Location = New System.Drawing.Point(15, 136)
Me.GB502.Name = "GB502"
Me.GB502.Size = New System.Drawing.Size(512, 48)
Me.GB502.TabIndex = 3
Me.GB502.TabStop = False
Me.GB502.Tag = "502"
Me.GB502.Text = "offset"
' 
' GB500
' 
Me.GB500.BackColor = System.Drawing.Color.Transparent
Me.GB500.Location = New System.Drawing.Point(16, 8)
Me.GB500.Name = "GB500"
Me.GB500.Size = New System.Drawing.Size(512, 48)
Me.GB500.TabIndex = 0
Me.GB500.TabStop = False
Me.GB500.Tag = "500"
Me.GB500.Text = "integration pression"
' 
' GB501
' 
Me.GB501.BackColor = System.Drawing.Color.Transparent
Me.GB501.Location = New System.Drawing.Point(16, 72)
Me.GB501.Name = "GB501"
Me.GB501.Size = New System.Drawing.Size(512, 48)
Me.GB501.TabIndex = 1
Me.GB501.TabStop = False
Me.GB501.Tag = "501"
Me.GB501.Text = "tempo autocalibration"
' 
' TabOutput
' 
Me.TabOutput.Controls.Add(Me.GB315)
Me.TabOutput.Controls.Add(Me.GB314)
Me.TabOutput.Controls.Add(Me.GB317)
Me.TabOutput.Controls.Add(Me.GB316)
Me.TabOutput.Controls.Add(Me.GB313)
Me.TabOutput.Controls.Add(Me.GB312)
Me.TabOutput.Controls.Add(Me.GB311)
Me.TabOutput.Controls.Add(Me.GB310)
Me.TabOutput.Controls.Add(Me.GB305)
Me.TabOutput.Controls.Add(Me.GB304)
Me.TabOutput.Controls.Add(Me.GB302)
Me.TabOutput.Controls.Add(Me.GB301)
Me.TabOutput.Location = New System.Drawing.Point(4, 23)
Me.TabOutput.Name = "TabOutput"
Me.TabOutput.Size = New System.Drawing.Size(542, 373)
Me.TabOutput.TabIndex = 2
Me.TabOutput.Text = "Sorties Analogiques"
' 
' GB315
' 
Me.GB315.BackColor = System.Drawing.Color.Transparent
Me.GB315.Location = New System.Drawing.Point(24, 296)
Me.GB315.Name = "GB315"
Me.GB315.Size = New System.Drawing.Size(184, 48)
Me.GB315.TabIndex = 11
Me.GB315.TabStop = False
Me.GB315.Text = "Virgule"
' 
' GB314
' 
Me.GB314.BackColor = System.Drawing.Color.Transparent
Me.GB314.Location = New System.Drawing.Point(24, 248)
Me.GB314.Name = "GB314"
Me.GB314.Size = New System.Drawing.Size(184, 48)
Me.GB314.TabIndex = 10
Me.GB314.TabStop = False
Me.GB314.Text = "Select Voie"
' 
' GB317
' 
Me.GB317.BackColor = System.Drawing.Color.Transparent
Me.GB317.Location = New System.Drawing.Point(240, 296)
Me.GB317.Name = "GB317"
Me.GB317.Size = New System.Drawing.Size(280, 48)
Me.GB317.TabIndex = 9
Me.GB317.TabStop = False
Me.GB317.Tag = "305"
Me.GB317.Text = "Maxi output2"
' 
' GB316
' 
Me.GB316.BackColor = System.Drawing.Color.Transparent
Me.GB316.Location = New System.Drawing.Point(240, 248)
Me.GB316.Name = "GB316"
Me.GB316.Size = New System.Drawing.Size(280, 48)
Me.GB316.TabIndex = 8
Me.GB316.TabStop = False
Me.GB316.Tag = "304"
Me.GB316.Text = "Mini output2"
' 
' GB313
' 
Me.GB313.BackColor = System.Drawing.Color.Transparent
Me.GB313.Location = New System.Drawing.Point(24, 176)
Me.GB313.Name = "GB313"
Me.GB313.Size = New System.Drawing.Size(184, 48)
Me.GB313.TabIndex = 7
Me.GB313.TabStop = False
Me.GB313.Text = "Virgule"
' 
' GB312
' 
Me.GB312.BackColor = System.Drawing.Color.Transparent
Me.GB312.Location = New System.Drawing.Point(24, 128)
Me.GB312.Name = "GB312"
Me.GB312.Size = New System.Drawing.Size(184, 48)
Me.GB312.TabIndex = 6
Me.GB312.TabStop = False
Me.GB312.Text = "Select Voie"
' 
' GB311
' 
Me.GB311.BackColor = System.Drawing.Color.Transparent
Me.GB311.Location = New System.Drawing.Point(24, 56)
Me.GB311.Name = "GB311"
Me.GB311.Size = New System.Drawing.Size(184, 48)
Me.GB311.TabIndex = 5
Me.GB311.TabStop = False
Me.GB311.Text = "Virgule"
' 
' GB310
' 
Me.GB310.BackColor = System.Drawing.Color.Transparent
Me.GB310.Location = New System.Drawing.Point(24, 8)
Me.GB310.Name = "GB310"
Me.GB310.Size = New System.Drawing.Size(184, 48)
Me.GB310.TabIndex = 4
Me.GB310.TabStop = False
Me.GB310.Text = "Select Voie"
' 
' GB305
' 
Me.GB305.BackColor = System.Drawing.Color.Transparent
Me.GB305.Location = New System.Drawing.Point(240, 176)
Me.GB305.Name = "GB305"
Me.GB305.Size = New System.Drawing.Size(280, 48)
Me.GB305.TabIndex = 3
Me.GB305.TabStop = False
Me.GB305.Tag = "305"
Me.GB305.Text = "Maxi output2"
' 
' GB304
' 
Me.GB304.BackColor = System.Drawing.Color.Transparent
Me.GB304.Location = New System.Drawing.Point(240, 128)
Me.GB304.Name = "GB304"
Me.GB304.Size = New System.Drawing.Size(280, 48)
Me.GB304.TabIndex = 2
Me.GB304.TabStop = False
Me.GB304.Tag = "304"
Me.GB304.Text = "Mini output2"
' 
' GB302
' 
Me.GB302.BackColor = System.Drawing.Color.Transparent
Me.GB302.Location = New System.Drawing.Point(240, 56)
Me.GB302.Name = "GB302"
Me.GB302.Size = New System.Drawing.Size(280, 48)
Me.GB302.TabIndex = 1
Me.GB302.TabStop = False
Me.GB302.Tag = "302"
Me.GB302.Text = "Maxi output1"
' 
' GB301
' 
Me.GB301.BackColor = System.Drawing.Color.Transparent
Me.GB301.Location = New System.Drawing.Point(240, 8)
Me.GB301.Name = "GB301"
Me.GB301.Size = New System.Drawing.Size(280, 48)
Me.GB301.TabIndex = 0
Me.GB301.TabStop = False
Me.GB301.Tag = "301"
Me.GB301.Text = "Mini output1"
' 
' TabAlarme
' 
Me.TabAlarme.Controls.Add(Me.TabAlarmes)
Me.TabAlarme.Controls.Add(Me.GB401)
Me.TabAlarme.Controls.Add(Me.GB400)
Me.TabAlarme.Location = New System.Drawing.Point(4, 23)
Me.TabAlarme.Name = "TabAlarme"
Me.TabAlarme.Size = New System.Drawing.Size(542, 373)
Me.TabAlarme.TabIndex = 3
Me.TabAlarme.Text = "Alarmes"
' 
' TabAlarmes
' 
Me.TabAlarmes.Controls.Add(Me.TabAlarme3)
Me.TabAlarmes.Controls.Add(Me.TabAlarme1)
Me.TabAlarmes.Controls.Add(Me.TabAlarme2)
Me.TabAlarmes.Controls.Add(Me.TabAlarme4)
Me.TabAlarmes.Location = New System.Drawing.Point(8, 64)
Me.TabAlarmes.Name = "TabAlarmes"
Me.TabAlarmes.SelectedIndex = 0
Me.TabAlarmes.Size = New System.Drawing.Size(528, 304)
Me.TabAlarmes.TabIndex = 2
' 
' TabAlarme3
' 
Me.TabAlarme3.Controls.Add(Me.GB411)
Me.TabAlarme3.Controls.Add(Me.GB410)
Me.TabAlarme3.Controls.Add(Me.GB409)
Me.TabAlarme3.Controls.Add(Me.GB408)
Me.TabAlarme3.Controls.Add(Me.GB407)
Me.TabAlarme3.Location = New System.Drawing.Point(4, 23)
Me.TabAlarme3.Name = "TabAlarme3"
Me.TabAlarme3.Size = New System.Drawing.Size(520, 277)
Me.TabAlarme3.TabIndex = 2
Me.TabAlarme3.Tag = "3"
Me.TabAlarme3.Text = "3"
' 
' GB411
' 
Me.GB411.BackColor = System.Drawing.Color.Transparent
Me.GB411.Location = New System.Drawing.Point(344, 152)
Me.GB411.Name = "GB411"
Me.GB411.Size = New System.Drawing.Size(144, 48)
Me.GB411.TabIndex = 9
Me.GB411.TabStop = False
Me.GB411.Tag = "416"
Me.GB411.Text = "Tempo"
' 
' GB410
' 
Me.GB410.BackColor = System.Drawing.Color.Transparent
Me.GB410.Location = New System.Drawing.Point(8, 200)
Me.GB410.Name = "GB410"
Me.GB410.Size = New System.Drawing.Size(296, 48)
Me.GB410.TabIndex = 8
Me.GB410.TabStop = False
Me.GB410.Tag = "415"
Me.GB410.Text = "Seuil 2"
' 
' GB409
' 
Me.GB409.BackColor = System.Drawing.Color.Transparent
Me.GB409.Location = New System.Drawing.Point(8, 152)
Me.GB409.Name = "GB409"
Me.GB409.Size = New System.Drawing.Size(296, 48)
Me.GB409.TabIndex = 7
Me.GB409.TabStop = False
Me.GB409.Tag = "414"
Me.GB409.Text = "seuil 1"
' 
' GB408
' 
Me.GB408.BackColor = System.Drawing.Color.Transparent
Me.GB408.Location = New System.Drawing.Point(8, 56)
Me.GB408.Name = "GB408"
Me.GB408.Size = New System.Drawing.Size(504, 48)
Me.GB408.TabIndex = 6
Me.GB408.TabStop = False
Me.GB408.Tag = "413"
Me.GB408.Text = "mode"
' 
' GB407
' 
Me.GB407.BackColor = System.Drawing.Color.Transparent
Me.GB407.Location = New System.Drawing.Point(8, 8)
Me.GB407.Name = "GB407"
Me.GB407.Size = New System.Drawing.Size(504, 48)
Me.GB407.TabIndex = 5
Me.GB407.TabStop = False
Me.GB407.Tag = "412"
Me.GB407.Text = "choix voie"
' 
' TabAlarme1
' 
Me.TabAlarme1.Controls.Add(Me.GB406)
Me.TabAlarme1.Controls.Add(Me.GB405)
Me.TabAlarme1.Controls.Add(Me.GB404)
Me.TabAlarme1.Controls.Add(Me.GB403)
Me.TabAlarme1.Controls.Add(Me.GB402)
Me.TabAlarme1.Location = New System.Drawing.Point(4, 23)
Me.TabAlarme1.Name = "TabAlarme1"
Me.TabAlarme1.Size = New System.Drawing.Size(520, 277)
Me.TabAlarme1.TabIndex = 0
Me.TabAlarme1.Tag = "1"
Me.TabAlarme1.Text = "LED 1"
' 
' GB406
' 
Me.GB406.BackColor = System.Drawing.Color.Transparent
Me.GB406.Location = New System.Drawing.Point(344, 152)
Me.GB406.Name = "GB406"
Me.GB406.Size = New System.Drawing.Size(144, 48)
Me.GB406.TabIndex = 4
Me.GB406.TabStop = False
Me.GB406.Tag = "406"
Me.GB406.Text = "Tempo"
' 
' GB405
' 
Me.GB405.BackColor = System.Drawing.Color.Transparent
Me.GB405.Location = New System.Drawing.Point(8, 200)
Me.GB405.Name = "GB405"
Me.GB405.Size = New System.Drawing.Size(296, 48)
Me.GB405.TabIndex = 3
Me.GB405.TabStop = False
Me.GB405.Tag = "405"
Me.GB405.Text = "Seuil 2"
' 
' GB404
' 
Me.GB404.BackColor = System.Drawing.Color.Transparent
Me.GB404.Location = New System.Drawing.Point(8, 152)
Me.GB404.Name = "GB404"
Me.GB404.Size = New System.Drawing.Size(296, 48)
Me.GB404.TabIndex = 2
Me.GB404.TabStop = False
Me.GB404.Tag = "404"
Me.GB404.Text = "seuil 1"
' 
' GB403
' 
Me.GB403.BackColor = System.Drawing.Color.Transparent
Me.GB403.Location = New System.Drawing.Point(8, 56)
Me.GB403.Name = "GB403"
Me.GB403.Size = New System.Drawing.Size(504, 48)
Me.GB403.TabIndex = 1
Me.GB403.TabStop = False
Me.GB403.Tag = "403"
Me.GB403.Text = "mode"
' 
' GB402
' 
Me.GB402.BackColor = System.Drawing.Color.Transparent
Me.GB402.Location = New System.Drawing.Point(8, 8)
Me.GB402.Name = "GB402"
Me.GB402.Size = New System.Drawing.Size(504, 48)
Me.GB402.TabIndex = 0
Me.GB402.TabStop = False
Me.GB402.Tag = "402"
Me.GB402.Text = "choix voie"
' 
' TabAlarme2
' 
Me.TabAlarme2.Controls.Add(Me.GB416)
Me.TabAlarme2.Controls.Add(Me.GB415)
Me.TabAlarme2.Controls.Add(Me.GB414)
Me.TabAlarme2.Controls.Add(Me.GB413)
Me.TabAlarme2.Controls.Add(Me.GB412)
Me.TabAlarme2.Location = New System.Drawing.Point(4, 23)
Me.TabAlarme2.Name = "TabAlarme2"
Me.TabAlarme2.Size = New System.Drawing.Size(520, 277)
Me.TabAlarme2.TabIndex = 1
Me.TabAlarme2.Tag = "2"
Me.TabAlarme2.Text = "LED 2"
' 
' GB416
' 
Me.GB416.BackColor = System.Drawing.Color.Transparent
Me.GB416.Location = New System.Drawing.Point(344, 152)
Me.GB416.Name = "GB416"
Me.GB416.Size = New System.Drawing.Size(144, 48)
Me.GB416.TabIndex = 9
Me.GB416.TabStop = False
Me.GB416.Tag = "411"
Me.GB416.Text = "Tempo"
' 
' GB415
' 
Me.GB415.BackColor = System.Drawing.Color.Transparent
Me.GB415.Location = New System.Drawing.Point(8, 200)
Me.GB415.Name = "GB415"
Me.GB415.Size = New System.Drawing.Size(296, 48)
Me.GB415.TabIndex = 8
Me.GB415.TabStop = False
Me.GB415.Tag = "410"
Me.GB415.Text = "Seuil 2"
' 
' GB414
' 
Me.GB414.BackColor = System.Drawing.Color.Transparent
Me.GB414.Location = New System.Drawing.Point(8, 152)
Me.GB414.Name = "GB414"
Me.GB414.Size = New System.Drawing.Size(296, 48)
Me.GB414.TabIndex = 7
Me.GB414.TabStop = False
Me.GB414.Tag = "409"
Me.GB414.Text = "seuil 1"
' 
' GB413
' 
Me.GB413.BackColor = System.Drawing.Color.Transparent
Me.GB413.Location = New System.Drawing.Point(8, 56)
Me.GB413.Name = "GB413"
Me.GB413.Size = New System.Drawing.Size(504, 48)
Me.GB413.TabIndex = 6
Me.GB413.TabStop = False
Me.GB413.Tag = "408"
Me.GB413.Text = "mode"
' 
' GB412
' 
Me.GB412.BackColor = System.Drawing.Color.Transparent
Me.GB412.Location = New System.Drawing.Point(8, 8)
Me.GB412.Name = "GB412"
Me.GB412.Size = New System.Drawing.Size(504, 48)
Me.GB412.TabIndex = 5
Me.GB412.TabStop = False
Me.GB412.Tag = "407"
Me.GB412.Text = "choix voie"
' 
' TabAlarme4
' 
Me.TabAlarme4.Controls.Add(Me.GB421)
Me.TabAlarme4.Controls.Add(Me.GB420)
Me.TabAlarme4.Controls.Add(Me.GB419)
Me.TabAlarme4.Controls.Add(Me.GB418)
Me.TabAlarme4.Controls.Add(Me.GB417)
Me.TabAlarme4.Location = New System.Drawing.Point(4, 23)
Me.TabAlarme4.Name = "TabAlarme4"
Me.TabAlarme4.Size = New System.Drawing.Size(520, 277)
Me.TabAlarme4.TabIndex = 3
Me.TabAlarme4.Tag = "4"
Me.TabAlarme4.Text = "RELAIS 2"
' 
' GB421
' 
Me.GB421.BackColor = System.Drawing.Color.Transparent
Me.GB421.Location = New System.Drawing.Point(344, 152)
Me.GB421.Name = "GB421"
Me.GB421.Size = New System.Drawing.Size(144, 48)
Me.GB421.TabIndex = 9
Me.GB421.TabStop = False
Me.GB421.Tag = "421"
Me.GB421.Text = "Tempo"
' 
' GB420
' 
Me.GB420.BackColor = System.Drawing.Color.Transparent
Me.GB420.Location = New System.Drawing.Point(8, 200)
Me.GB420.Name = "GB420"
Me.GB420.Size = New System.Drawing.Size(296, 48)
Me.GB420.TabIndex = 8
Me.GB420.TabStop = False
Me.GB420.Tag = "420"
Me.GB420.Text = "Seuil 2"
' 
' GB419
' 
Me.GB419.BackColor = System.Drawing.Color.Transparent
Me.GB419.Location = New System.Drawing.Point(8, 152)
Me.GB419.Name = "GB419"
Me.GB419.Size = New System.Drawing.Size(296, 48)
Me.GB419.TabIndex = 7
Me.GB419.TabStop = False
Me.GB419.Tag = "419"
Me.GB419.Text = "seuil 1"
' 
' GB418
' 
Me.GB418.BackColor = System.Drawing.Color.Transparent
Me.GB418.Location = New System.Drawing.Point(8, 56)
Me.GB418.Name = "GB418"
Me.GB418.Size = New System.Drawing.Size(504, 48)
Me.GB418.TabIndex = 6
Me.GB418.TabStop = False
Me.GB418.Tag = "418"
Me.GB418.Text = "mode"
' 
' GB417
' 
Me.GB417.BackColor = System.Drawing.Color.Transparent
Me.GB417.Location = New System.Drawing.Point(8, 8)
Me.GB417.Name = "GB417"
Me.GB417.Size = New System.Drawing.Size(504, 48)
Me.GB417.TabIndex = 5
Me.GB417.TabStop = False
Me.GB417.Tag = "417"
Me.GB417.Text = "choix voie"
' 
' GB401
' 
Me.GB401.BackColor = System.Drawing.Color.Transparent
Me.GB401.Location = New System.Drawing.Point(192, 8)
Me.GB401.Name = "GB401"
Me.GB401.Size = New System.Drawing.Size(344, 48)
Me.GB401.TabIndex = 1
Me.GB401.TabStop = False
Me.GB401.Tag = "401"
Me.GB401.Text = "Securite alarme"
' 
' GB400
' 
Me.GB400.BackColor = System.Drawing.Color.Transparent
Me.GB400.Location = New System.Drawing.Point(8, 8)
Me.GB400.Name = "GB400"
Me.GB400.Size = New System.Drawing.Size(176, 48)
Me.GB400.TabIndex = 0
Me.GB400.TabStop = False
Me.GB400.Tag = "400"
Me.GB400.Text = "Beep Alarme"
' 
' TabChannel
' 
Me.TabChannel.Controls.Add(Me.Button_Mesures)
Me.TabChannel.Controls.Add(Me.PictureLCD6)
Me.TabChannel.Controls.Add(Me.PictureLCD5)
Me.TabChannel.Controls.Add(Me.PictureLCD8)
Me.TabChannel.Controls.Add(Me.PictureLCD7)
Me.TabChannel.Controls.Add(Me.PictureLCD2)
Me.TabChannel.Controls.Add(Me.PictureLCD1)
Me.TabChannel.Controls.Add(Me.PictureLCD3)
Me.TabChannel.Controls.Add(Me.PictureLCD4)
Me.TabChannel.Controls.Add(Me.PictureLCD12)
Me.TabChannel.Controls.Add(Me.PictureLCD10)
Me.TabChannel.Controls.Add(Me.PictureLCD9)
Me.TabChannel.Controls.Add(Me.PictureLCD11)
Me.TabChannel.Controls.Add(Me.GB202)
Me.TabChannel.Controls.Add(Me.GB201)
Me.TabChannel.Controls.Add(Me.GB200)
Me.TabChannel.Controls.Add(Me.GB203)
Me.TabChannel.Location = New System.Drawing.Point(4, 23)
Me.TabChannel.Name = "TabChannel"
Me.TabChannel.Size = New System.Drawing.Size(542, 373)
Me.TabChannel.TabIndex = 1
Me.TabChannel.Text = "Voies"
' 
' Button_Mesures
' 
Me.Button_Mesures.Location = New System.Drawing.Point(16, 336)
Me.Button_Mesures.Name = "Button_Mesures"
Me.Button_Mesures.Size = New System.Drawing.Size(96, 23)
Me.Button_Mesures.TabIndex = 85
Me.Button_Mesures.Text = "Mesures"
' 
' PictureLCD6
' 
Me.PictureLCD6.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD6.Location = New System.Drawing.Point(320, 128)
Me.PictureLCD6.Name = "PictureLCD6"
Me.PictureLCD6.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD6.TabIndex = 82
Me.PictureLCD6.TabStop = False
' 
' PictureLCD5
' 
Me.PictureLCD5.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD5.Location = New System.Drawing.Point(248, 128)
Me.PictureLCD5.Name = "PictureLCD5"
Me.PictureLCD5.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD5.TabIndex = 81
Me.PictureLCD5.TabStop = False
' 
' PictureLCD8
' 
Me.PictureLCD8.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD8.Location = New System.Drawing.Point(464, 128)
Me.PictureLCD8.Name = "PictureLCD8"
Me.PictureLCD8.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD8.TabIndex = 84
Me.PictureLCD8.TabStop = False
' 
' PictureLCD7
' 
Me.PictureLCD7.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD7.Location = New System.Drawing.Point(392, 128)
Me.PictureLCD7.Name = "PictureLCD7"
Me.PictureLCD7.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD7.TabIndex = 83
Me.PictureLCD7.TabStop = False
' 
' PictureLCD2
' 
Me.PictureLCD2.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD2.Location = New System.Drawing.Point(320, 16)
Me.PictureLCD2.Name = "PictureLCD2"
Me.PictureLCD2.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD2.TabIndex = 78
Me.PictureLCD2.TabStop = False
' 
' PictureLCD1
' 
Me.PictureLCD1.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD1.Location = New System.Drawing.Point(248, 16)
Me.PictureLCD1.Name = "PictureLCD1"
Me.PictureLCD1.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD1.TabIndex = 77
Me.PictureLCD1.TabStop = False
' 
' PictureLCD3
' 
Me.PictureLCD3.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD3.Location = New System.Drawing.Point(392, 16)
Me.PictureLCD3.Name = "PictureLCD3"
Me.PictureLCD3.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD3.TabIndex = 79
Me.PictureLCD3.TabStop = False
' 
' PictureLCD4
' 
Me.PictureLCD4.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD4.Location = New System.Drawing.Point(464, 16)
Me.PictureLCD4.Name = "PictureLCD4"
Me.PictureLCD4.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD4.TabIndex = 80
Me.PictureLCD4.TabStop = False
' 
' PictureLCD12
' 
Me.PictureLCD12.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD12.Location = New System.Drawing.Point(464, 240)
Me.PictureLCD12.Name = "PictureLCD12"
Me.PictureLCD12.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD12.TabIndex = 76
Me.PictureLCD12.TabStop = False
' 
' PictureLCD10
' 
Me.PictureLCD10.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD10.Location = New System.Drawing.Point(320, 240)
Me.PictureLCD10.Name = "PictureLCD10"
Me.PictureLCD10.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD10.TabIndex = 74
Me.PictureLCD10.TabStop = False
' 
' PictureLCD9
' 
Me.PictureLCD9.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD9.Location = New System.Drawing.Point(248, 240)
Me.PictureLCD9.Name = "PictureLCD9"
Me.PictureLCD9.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD9.TabIndex = 73
Me.PictureLCD9.TabStop = False
' 
' PictureLCD11
' 
Me.PictureLCD11.BackColor = System.Drawing.SystemColors.Control
Me.PictureLCD11.Location = New System.Drawing.Point(392, 240)
Me.PictureLCD11.Name = "PictureLCD11"
Me.PictureLCD11.Size = New System.Drawing.Size(70, 88)
Me.PictureLCD11.TabIndex = 75
Me.PictureLCD11.TabStop = False
' 
' GB202
' 
Me.GB202.BackColor = System.Drawing.Color.Transparent
Me.GB202.Location = New System.Drawing.Point(16, 184)
Me.GB202.Name = "GB202"
Me.GB202.Size = New System.Drawing.Size(216, 48)
Me.GB202.TabIndex = 2
Me.GB202.TabStop = False
Me.GB202.Tag = "202"
Me.GB202.Text = "Voie 3"
' 
' GB201
' 
Me.GB201.BackColor = System.Drawing.Color.Transparent
Me.GB201.Location = New System.Drawing.Point(16, 104)
Me.GB201.Name = "GB201"
Me.GB201.Size = New System.Drawing.Size(216, 48)
Me.GB201.TabIndex = 1
Me.GB201.TabStop = False
Me.GB201.Tag = "201"
Me.GB201.Text = "Voie 2"
' 
' GB200
' 
Me.GB200.BackColor = System.Drawing.Color.Transparent
Me.GB200.Location = New System.Drawing.Point(16, 28)
Me.GB200.Name = "GB200"
Me.GB200.Size = New System.Drawing.Size(216, 48)
Me.GB200.TabIndex = 0
Me.GB200.TabStop = False
Me.GB200.Tag = "200"
Me.GB200.Text = "Voie 1"
' 
' GB203
' 
Me.GB203.BackColor = System.Drawing.Color.Transparent
Me.GB203.Location = New System.Drawing.Point(16, 264)
Me.GB203.Name = "GB203"
Me.GB203.Size = New System.Drawing.Size(520, 48)
Me.GB203.TabIndex = 3
Me.GB203.TabStop = False
Me.GB203.Tag = "203"
Me.GB203.Text = "Voie 4"
' 
' TabVitesse
' 
Me.TabVitesse.Controls.Add(Me.GB614)
Me.TabVitesse.Controls.Add(Me.GB613)
Me.TabVitesse.Controls.Add(Me.GB605)
Me.TabVitesse.Controls.Add(Me.GB609)
Me.TabVitesse.Controls.Add(Me.GB608)
Me.TabVitesse.Controls.Add(Me.GB607)
Me.TabVitesse.Controls.Add(Me.GB606)
Me.TabVitesse.Controls.Add(Me.GB604)
Me.TabVitesse.Controls.Add(Me.GB602)
Me.TabVitesse.Controls.Add(Me.GB603)
Me.TabVitesse.Controls.Add(Me.GB600)
Me.TabVitesse.Location = New System.Drawing.Point(4, 23)
Me.TabVitesse.Name = "TabVitesse"
Me.TabVitesse.Size = New System.Drawing.Size(542, 373)
Me.TabVitesse.TabIndex = 5
Me.TabVitesse.Text = "Vitesse et débit"
' 
' GB614
' 
Me.GB614.Location = New System.Drawing.Point(280, 320)
Me.GB614.Name = "GB614"
Me.GB614.Size = New System.Drawing.Size(256, 48)
Me.GB614.TabIndex = 10
Me.GB614.TabStop = False
Me.GB614.Tag = "614"
Me.GB614.Text = "Unite pression pour Debit"
' 
' GB613
' 
Me.GB613.Location = New System.Drawing.Point(8, 320)
Me.GB613.Name = "GB613"
Me.GB613.Size = New System.Drawing.Size(256, 48)
Me.GB613.TabIndex = 9
Me.GB613.TabStop = False
Me.GB613.Tag = "613"
Me.GB613.Text = "Coeff Cd"
' 
' GB605
' 
Me.GB605.Location = New System.Drawing.Point(8, 8)
Me.GB605.Name = "GB605"
Me.GB605.Size = New System.Drawing.Size(528, 48)
Me.GB605.TabIndex = 8
Me.GB605.TabStop = False
Me.GB605.Tag = "605"
Me.GB605.Text = "Coeff Cc"
' 
' GB609
' 
Me.GB609.BackColor = System.Drawing.Color.Transparent
Me.GB609.Location = New System.Drawing.Point(280, 224)
Me.GB609.Name = "GB609"
Me.GB609.Size = New System.Drawing.Size(256, 48)
Me.GB609.TabIndex = 7
Me.GB609.TabStop = False
Me.GB609.Tag = "609"
Me.GB609.Text = "Diametre"
' 
' GB608
' 
Me.GB608.BackColor = System.Drawing.Color.Transparent
Me.GB608.Location = New System.Drawing.Point(280, 272)
Me.GB608.Name = "GB608"
Me.GB608.Size = New System.Drawing.Size(256, 48)
Me.GB608.TabIndex = 6
Me.GB608.TabStop = False
Me.GB608.Tag = "608"
Me.GB608.Text = "Largeur"
' 
' GB607
' 
Me.GB607.BackColor = System.Drawing.Color.Transparent
Me.GB607.Location = New System.Drawing.Point(8, 272)
Me.GB607.Name = "GB607"
Me.GB607.Size = New System.Drawing.Size(256, 48)
Me.GB607.TabIndex = 5
Me.GB607.TabStop = False
Me.GB607.Tag = "607"
Me.GB607.Text = "Longueur"
' 
' GB606
' 
Me.GB606.BackColor = System.Drawing.Color.Transparent
Me.GB606.Location = New System.Drawing.Point(8, 168)
Me.GB606.Name = "GB606"
Me.GB606.Size = New System.Drawing.Size(256, 48)
Me.GB606.TabIndex = 4
Me.GB606.TabStop = False
Me.GB606.Tag = "606"
Me.GB606.Text = "choix de la section"
' 
' GB604
' 
Me.GB604.BackColor = System.Drawing.Color.Transparent
Me.GB604.Location = New System.Drawing.Point(280, 112)
Me.GB604.Name = "GB604"
Me.GB604.Size = New System.Drawing.Size(256, 48)
Me.GB604.TabIndex = 3
Me.GB604.TabStop = False
Me.GB604.Tag = "604"
Me.GB604.Text = "Coef Cv"
' 
' GB602
' 
Me.GB602.BackColor = System.Drawing.Color.Transparent
Me.GB602.Location = New System.Drawing.Point(8, 56)
Me.GB602.Name = "GB602"
Me.GB602.Size = New System.Drawing.Size(256, 48)
Me.GB602.TabIndex = 2
Me.GB602.TabStop = False
Me.GB602.Tag = "602"
Me.GB602.Text = "choix de la comp."
' 
' GB603
' 
Me.GB603.BackColor = System.Drawing.Color.Transparent
Me.GB603.Location = New System.Drawing.Point(8, 112)
Me.GB603.Name = "GB603"
Me.GB603.Size = New System.Drawing.Size(256, 48)
Me.GB603.TabIndex = 1
Me.GB603.TabStop = False
Me.GB603.Tag = "603"
Me.GB603.Text = "Choix du coeff. de vitesse"
' 
' GB600
' 
Me.GB600.BackColor = System.Drawing.Color.Transparent
Me.GB600.Location = New System.Drawing.Point(280, 56)
Me.GB600.Name = "GB600"
Me.GB600.Size = New System.Drawing.Size(256, 48)
Me.GB600.TabIndex = 0
Me.GB600.TabStop = False
Me.GB600.Tag = "600"
Me.GB600.Text = "Temp de comp"
' 
' TabPurgeMode
' 
Me.TabPurgeMode.Controls.Add(Me.GB309)
Me.TabPurgeMode.Controls.Add(Me.GB308)
Me.TabPurgeMode.Controls.Add(Me.GB307)
Me.TabPurgeMode.Controls.Add(Me.GB306)
Me.TabPurgeMode.Location = New System.Drawing.Point(4, 23)
Me.TabPurgeMode.Name = "TabPurgeMode"
Me.TabPurgeMode.Size = New System.Drawing.Size(542, 373)
Me.TabPurgeMode.TabIndex = 6
Me.TabPurgeMode.Text = "Mode Purge"
' 
' GB309
' 
Me.GB309.Location = New System.Drawing.Point(280, 120)
Me.GB309.Name = "GB309"
Me.GB309.Size = New System.Drawing.Size(256, 48)
Me.GB309.TabIndex = 3
Me.GB309.TabStop = False
Me.GB309.Text = "Time delay"
' 
' GB308
' 
Me.GB308.Location = New System.Drawing.Point(280, 64)
Me.GB308.Name = "GB308"
Me.GB308.Size = New System.Drawing.Size(256, 48)
Me.GB308.TabIndex = 2
Me.GB308.TabStop = False
Me.GB308.Text = "Purge Off time"
' 
' GB307
' 
Me.GB307.Location = New System.Drawing.Point(280, 8)
Me.GB307.Name = "GB307"
Me.GB307.Size = New System.Drawing.Size(256, 48)
Me.GB307.TabIndex = 1
Me.GB307.TabStop = False
Me.GB307.Text = "Purge On time"
' 
' GB306
' 
Me.GB306.Location = New System.Drawing.Point(8, 8)
Me.GB306.Name = "GB306"
Me.GB306.Size = New System.Drawing.Size(176, 48)
Me.GB306.TabIndex = 0
Me.GB306.TabStop = False
Me.GB306.Text = "Fonction Purge"
' 
' MainMenu1
' 
Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCommandes, Me.MenuParametres, Me.MenuAbout})
' 
' MenuCommandes
' 
Me.MenuCommandes.Index = 0
Me.MenuCommandes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuLecture, Me.MenuOpenProfil, Me.MenuSaveProfil, Me.MenuWrite, Me.MenuAjust, Me.MenuActivation, Me.MenuItem6, Me.MenuQuitter})
Me.MenuCommandes.Text = "Commandes"
' 
' MenuLecture
' 
Me.MenuLecture.Index = 0
Me.MenuLecture.Text = "Lecture"
' 
' MenuOpenProfil
' 
Me.MenuOpenProfil.Index = 1
Me.MenuOpenProfil.Text = "Configurer"
' 
' MenuSaveProfil
' 
Me.MenuSaveProfil.Index = 2
Me.MenuSaveProfil.Text = "Sauvegarder le profil"
Me.MenuSaveProfil.Visible = False
' 
' MenuWrite
' 
Me.MenuWrite.Index = 3
Me.MenuWrite.Text = "Ecriture"
Me.MenuWrite.Visible = False
' 
' MenuAjust
' 
Me.MenuAjust.Index = 4
Me.MenuAjust.Text = "Ajustage"
Me.MenuAjust.Visible = False
' 
' MenuActivation
' 
Me.MenuActivation.Index = 5
Me.MenuActivation.Text = "Activer les options"
Me.MenuActivation.Visible = False
' 
' MenuItem6
' 
Me.MenuItem6.Index = 6
Me.MenuItem6.Text = "-"
' 
' MenuQuitter
' 
Me.MenuQuitter.Index = 7
Me.MenuQuitter.Text = "Quitter"
' 
' MenuParametres
' 
Me.MenuParametres.Index = 1
Me.MenuParametres.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCOM, Me.MenuLangues, Me.MenuItem8, Me.MenuAssistants, Me.MenuItem7, Me.MenuOption})
Me.MenuParametres.Text = "Parametres"
' 
' MenuCOM
' 
Me.MenuCOM.Index = 0
Me.MenuCOM.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCOM1, Me.MenuCOM2, Me.MenuCOM3, Me.MenuCOM4})
Me.MenuCOM.Text = "COM"
' 
' MenuCOM1
' 
Me.MenuCOM1.Index = 0
Me.MenuCOM1.Text = "COM1"
' 
' MenuCOM2
' 
Me.MenuCOM2.Index = 1
Me.MenuCOM2.Text = "COM2"
' 
' MenuCOM3
' 
Me.MenuCOM3.Index = 2
Me.MenuCOM3.Text = "COM3"
' 
' MenuCOM4
' 
Me.MenuCOM4.Index = 3
Me.MenuCOM4.Text = "COM4"
' 
' MenuLangues
' 
Me.MenuLangues.Index = 1
Me.MenuLangues.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuLangue1, Me.MenuLangue2, Me.MenuLangue3, Me.MenuLangue4})
Me.MenuLangues.Text = "Sélection de la Langue"
' 
' MenuLangue1
' 
Me.MenuLangue1.Index = 0
Me.MenuLangue1.Text = "??"
' 
' MenuLangue2
' 
Me.MenuLangue2.Index = 1
Me.MenuLangue2.Text = "??"
' 
' MenuLangue3
' 
Me.MenuLangue3.Index = 2
Me.MenuLangue3.Text = "??"
' 
' MenuLangue4
' 
Me.MenuLangue4.Index = 3
Me.MenuLangue4.Text = "??"
' 
' MenuItem8
' 
Me.MenuItem8.Index = 2
Me.MenuItem8.Text = "-"
' 
' MenuAssistants
' 
Me.MenuAssistants.Index = 3
Me.MenuAssistants.Text = "Autoriser les assistants"
' 
' MenuItem7
' 
Me.MenuItem7.Index = 4
Me.MenuItem7.Text = "-"
' 
' MenuOption
' 
Me.MenuOption.Index = 5
Me.MenuOption.Text = "Option"
' 
' MenuAbout
' 
Me.MenuAbout.Index = 2
Me.MenuAbout.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuAPropos})
Me.MenuAbout.Text = "?"
' 
' MenuAPropos
' 
Me.MenuAPropos.Index = 0
Me.MenuAPropos.Text = "A Propos"
' 
' BpRead
' 
Me.BpRead.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.BpRead.Location = New System.Drawing.Point(88, 8)
Me.BpRead.Name = "BpRead"
Me.BpRead.Size = New System.Drawing.Size(80, 48)
Me.BpRead.TabIndex = 2
Me.BpRead.Text = "Lecture"
' 
' BpWrite
' 
Me.BpWrite.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.BpWrite.Location = New System.Drawing.Point(176, 8)
Me.BpWrite.Name = "BpWrite"
Me.BpWrite.Size = New System.Drawing.Size(72, 48)
Me.BpWrite.TabIndex = 3
Me.BpWrite.Text = "Configurer"
' 
' BpValider
' 
Me.BpValider.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.BpValider.Location = New System.Drawing.Point(16, 16)
Me.BpValider.Name = "BpValider"
Me.BpValider.Size = New System.Drawing.Size(64, 32)
Me.BpValider.TabIndex = 5
Me.BpValider.Text = "Valider"
' 
' Timer1
' 
Me.Timer1.Enabled = True
Me.Timer1.Interval = 750
' 
' PictureBack
' 
Me.PictureBack.BackColor = System.Drawing.SystemColors.Control
Me.PictureBack.Dock = System.Windows.Forms.DockStyle.Fill
Me.PictureBack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.PictureBack.Location = New System.Drawing.Point(0, 0)
Me.PictureBack.Name = "PictureBack"
Me.PictureBack.Size = New System.Drawing.Size(642, 497)
Me.PictureBack.TabIndex = 6
Me.PictureBack.TabStop = False
' 
' Main_Frm
' 
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(642, 497)
Me.Controls.Add(Me.BpValider)
Me.Controls.Add(Me.BpWrite)
Me.Controls.Add(Me.BpRead)
Me.Controls.Add(Me.Tab)
Me.Controls.Add(Me.PictureBack)
Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.HelpButton = True
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.IsMdiContainer = True
Me.Menu = Me.MainMenu1
Me.Name = "Main_Frm"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "LCC 300"
Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
Me.Tab.ResumeLayout(False)
Me.TabGeneral.ResumeLayout(False)
Me.GroupBox37.ResumeLayout(False)
Me.GBDesignation.ResumeLayout(False)
Me.TabReglages.ResumeLayout(False)
Me.TabOutput.ResumeLayout(False)
Me.TabAlarme.ResumeLayout(False)
Me.TabAlarmes.ResumeLayout(False)
Me.TabAlarme3.ResumeLayout(False)
Me.TabAlarme1.ResumeLayout(False)
Me.TabAlarme2.ResumeLayout(False)
Me.TabAlarme4.ResumeLayout(False)
Me.TabChannel.ResumeLayout(False)
Me.TabVitesse.ResumeLayout(False)
Me.TabPurgeMode.ResumeLayout(False)
Me.ResumeLayout(False)
End Sub
#End Region

End Class
