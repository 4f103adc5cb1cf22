<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ajust_Frm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckMesure1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckMesure2 As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents CheckOutput1V As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOutput2V As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOutput1A As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOutput2A As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Check_Voie6 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Voie5 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Voie4 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Voie3 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Voie2 As System.Windows.Forms.CheckBox
    Friend WithEvents Check_Voie1 As System.Windows.Forms.CheckBox

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à  l'aide du Concepteur Windows Form.  
    'Ne pas la modifier à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Ajust_Frm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckOutput2A = New System.Windows.Forms.CheckBox
        Me.CheckOutput1A = New System.Windows.Forms.CheckBox
        Me.CheckOutput1V = New System.Windows.Forms.CheckBox
        Me.CheckMesure1 = New System.Windows.Forms.CheckBox
        Me.CheckOutput2V = New System.Windows.Forms.CheckBox
        Me.CheckMesure2 = New System.Windows.Forms.CheckBox
        Me.ButtonStart = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Check_Voie6 = New System.Windows.Forms.CheckBox
        Me.Check_Voie5 = New System.Windows.Forms.CheckBox
        Me.Check_Voie4 = New System.Windows.Forms.CheckBox
        Me.Check_Voie3 = New System.Windows.Forms.CheckBox
        Me.Check_Voie2 = New System.Windows.Forms.CheckBox
        Me.Check_Voie1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckOutput2A)
        Me.GroupBox1.Controls.Add(Me.CheckOutput1A)
        Me.GroupBox1.Controls.Add(Me.CheckOutput1V)
        Me.GroupBox1.Controls.Add(Me.CheckMesure1)
        Me.GroupBox1.Controls.Add(Me.CheckOutput2V)
        Me.GroupBox1.Controls.Add(Me.CheckMesure2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 160)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'CheckOutput2A
        '
        Me.CheckOutput2A.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckOutput2A.Location = New System.Drawing.Point(40, 136)
        Me.CheckOutput2A.Name = "CheckOutput2A"
        Me.CheckOutput2A.Size = New System.Drawing.Size(144, 16)
        Me.CheckOutput2A.TabIndex = 5
        Me.CheckOutput2A.Text = "Voie 2 Sortie 4-20 mA"
        '
        'CheckOutput1A
        '
        Me.CheckOutput1A.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckOutput1A.Location = New System.Drawing.Point(40, 88)
        Me.CheckOutput1A.Name = "CheckOutput1A"
        Me.CheckOutput1A.Size = New System.Drawing.Size(144, 16)
        Me.CheckOutput1A.TabIndex = 4
        Me.CheckOutput1A.Text = "Voie 1 Sortie 4-20 mA"
        '
        'CheckOutput1V
        '
        Me.CheckOutput1V.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckOutput1V.Location = New System.Drawing.Point(40, 64)
        Me.CheckOutput1V.Name = "CheckOutput1V"
        Me.CheckOutput1V.Size = New System.Drawing.Size(144, 16)
        Me.CheckOutput1V.TabIndex = 3
        Me.CheckOutput1V.Text = "Voie 1 Sortie 0-10 Volts"
        '
        'CheckMesure1
        '
        Me.CheckMesure1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckMesure1.Location = New System.Drawing.Point(8, 16)
        Me.CheckMesure1.Name = "CheckMesure1"
        Me.CheckMesure1.Size = New System.Drawing.Size(104, 16)
        Me.CheckMesure1.TabIndex = 2
        Me.CheckMesure1.Text = "Voie 1 Mesure"
        '
        'CheckOutput2V
        '
        Me.CheckOutput2V.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckOutput2V.Location = New System.Drawing.Point(40, 112)
        Me.CheckOutput2V.Name = "CheckOutput2V"
        Me.CheckOutput2V.Size = New System.Drawing.Size(144, 16)
        Me.CheckOutput2V.TabIndex = 1
        Me.CheckOutput2V.Text = "Voie 2 Sortie 0-10 Volts"
        '
        'CheckMesure2
        '
        Me.CheckMesure2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckMesure2.Location = New System.Drawing.Point(8, 40)
        Me.CheckMesure2.Name = "CheckMesure2"
        Me.CheckMesure2.Size = New System.Drawing.Size(104, 16)
        Me.CheckMesure2.TabIndex = 0
        Me.CheckMesure2.Text = "Voie 2 Mesure"
        '
        'ButtonStart
        '
        Me.ButtonStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStart.Location = New System.Drawing.Point(8, 176)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(192, 24)
        Me.ButtonStart.TabIndex = 9
        Me.ButtonStart.Text = "Commencer ajustage"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Check_Voie6)
        Me.GroupBox2.Controls.Add(Me.Check_Voie5)
        Me.GroupBox2.Controls.Add(Me.Check_Voie4)
        Me.GroupBox2.Controls.Add(Me.Check_Voie3)
        Me.GroupBox2.Controls.Add(Me.Check_Voie2)
        Me.GroupBox2.Controls.Add(Me.Check_Voie1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 160)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'Check_Voie6
        '
        Me.Check_Voie6.Location = New System.Drawing.Point(32, 128)
        Me.Check_Voie6.Name = "Check_Voie6"
        Me.Check_Voie6.Size = New System.Drawing.Size(128, 16)
        Me.Check_Voie6.TabIndex = 21
        Me.Check_Voie6.Text = "Voie 3 (0-10V)"
        '
        'Check_Voie5
        '
        Me.Check_Voie5.Location = New System.Drawing.Point(32, 112)
        Me.Check_Voie5.Name = "Check_Voie5"
        Me.Check_Voie5.Size = New System.Drawing.Size(128, 16)
        Me.Check_Voie5.TabIndex = 20
        Me.Check_Voie5.Text = "Voie 2 (0-10V)"
        '
        'Check_Voie4
        '
        Me.Check_Voie4.Location = New System.Drawing.Point(32, 96)
        Me.Check_Voie4.Name = "Check_Voie4"
        Me.Check_Voie4.Size = New System.Drawing.Size(128, 16)
        Me.Check_Voie4.TabIndex = 19
        Me.Check_Voie4.Text = "Voie 1 (0-10V)"
        '
        'Check_Voie3
        '
        Me.Check_Voie3.Location = New System.Drawing.Point(32, 56)
        Me.Check_Voie3.Name = "Check_Voie3"
        Me.Check_Voie3.Size = New System.Drawing.Size(128, 16)
        Me.Check_Voie3.TabIndex = 18
        Me.Check_Voie3.Text = "Voie 3 (4-20mA)"
        '
        'Check_Voie2
        '
        Me.Check_Voie2.Location = New System.Drawing.Point(32, 40)
        Me.Check_Voie2.Name = "Check_Voie2"
        Me.Check_Voie2.Size = New System.Drawing.Size(128, 16)
        Me.Check_Voie2.TabIndex = 17
        Me.Check_Voie2.Text = "Voie 2 (4-20mA)"
        '
        'Check_Voie1
        '
        Me.Check_Voie1.Location = New System.Drawing.Point(32, 24)
        Me.Check_Voie1.Name = "Check_Voie1"
        Me.Check_Voie1.Size = New System.Drawing.Size(128, 16)
        Me.Check_Voie1.TabIndex = 16
        Me.Check_Voie1.Text = "Voie 1 (4-20mA)"
        '
        'Ajust_Frm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(210, 208)
        Me.Controls.Add(Me.ButtonStart)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Ajust_Frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ajust_Frm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
