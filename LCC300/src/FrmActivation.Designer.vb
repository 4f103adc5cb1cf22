Partial Class FrmActivation
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label_Appareil As System.Windows.Forms.Label
    Friend WithEvents Button_Valider As System.Windows.Forms.Button
    Friend WithEvents Panel_Appareil As System.Windows.Forms.Panel
    Friend WithEvents Button_Annuler As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TextBox_Code1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Code2 As System.Windows.Forms.TextBox
    Friend WithEvents Label_Code1 As System.Windows.Forms.Label
    Friend WithEvents Label_Code2 As System.Windows.Forms.Label
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmActivation))
        Me.Panel_Appareil = New System.Windows.Forms.Panel
        Me.Label_Code2 = New System.Windows.Forms.Label
        Me.Label_Code1 = New System.Windows.Forms.Label
        Me.TextBox_Code2 = New System.Windows.Forms.TextBox
        Me.TextBox_Code1 = New System.Windows.Forms.TextBox
        Me.Button_Annuler = New System.Windows.Forms.Button
        Me.Button_Valider = New System.Windows.Forms.Button
        Me.Label_Appareil = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Panel_Appareil.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Appareil
        '
        Me.Panel_Appareil.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_Appareil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Appareil.Controls.Add(Me.Label_Code2)
        Me.Panel_Appareil.Controls.Add(Me.Label_Code1)
        Me.Panel_Appareil.Controls.Add(Me.TextBox_Code2)
        Me.Panel_Appareil.Controls.Add(Me.TextBox_Code1)
        Me.Panel_Appareil.Controls.Add(Me.Button_Annuler)
        Me.Panel_Appareil.Controls.Add(Me.Button_Valider)
        Me.Panel_Appareil.Controls.Add(Me.Label_Appareil)
        Me.Panel_Appareil.Controls.Add(Me.ProgressBar1)
        Me.Panel_Appareil.Location = New System.Drawing.Point(8, 8)
        Me.Panel_Appareil.Name = "Panel_Appareil"
        Me.Panel_Appareil.Size = New System.Drawing.Size(208, 128)
        Me.Panel_Appareil.TabIndex = 0
        '
        'Label_Code2
        '
        Me.Label_Code2.Location = New System.Drawing.Point(16, 63)
        Me.Label_Code2.Name = "Label_Code2"
        Me.Label_Code2.Size = New System.Drawing.Size(80, 23)
        Me.Label_Code2.TabIndex = 17
        Me.Label_Code2.Text = "Code 2 :"
        Me.Label_Code2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Code1
        '
        Me.Label_Code1.Location = New System.Drawing.Point(16, 39)
        Me.Label_Code1.Name = "Label_Code1"
        Me.Label_Code1.Size = New System.Drawing.Size(80, 23)
        Me.Label_Code1.TabIndex = 16
        Me.Label_Code1.Text = "Code 1 :"
        Me.Label_Code1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_Code2
        '
        Me.TextBox_Code2.Location = New System.Drawing.Point(112, 64)
        Me.TextBox_Code2.Name = "TextBox_Code2"
        Me.TextBox_Code2.Size = New System.Drawing.Size(64, 20)
        Me.TextBox_Code2.TabIndex = 15
        Me.TextBox_Code2.Text = ""
        '
        'TextBox_Code1
        '
        Me.TextBox_Code1.Location = New System.Drawing.Point(112, 40)
        Me.TextBox_Code1.Name = "TextBox_Code1"
        Me.TextBox_Code1.Size = New System.Drawing.Size(64, 20)
        Me.TextBox_Code1.TabIndex = 14
        Me.TextBox_Code1.Text = ""
        '
        'Button_Annuler
        '
        Me.Button_Annuler.BackColor = System.Drawing.SystemColors.Control
        Me.Button_Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Annuler.Location = New System.Drawing.Point(16, 96)
        Me.Button_Annuler.Name = "Button_Annuler"
        Me.Button_Annuler.Size = New System.Drawing.Size(80, 23)
        Me.Button_Annuler.TabIndex = 8
        Me.Button_Annuler.Text = "Cancel"
        '
        'Button_Valider
        '
        Me.Button_Valider.BackColor = System.Drawing.SystemColors.Control
        Me.Button_Valider.Enabled = False
        Me.Button_Valider.Location = New System.Drawing.Point(112, 96)
        Me.Button_Valider.Name = "Button_Valider"
        Me.Button_Valider.Size = New System.Drawing.Size(80, 23)
        Me.Button_Valider.TabIndex = 5
        Me.Button_Valider.Text = "Confirm"
        '
        'Label_Appareil
        '
        Me.Label_Appareil.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Appareil.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Appareil.Location = New System.Drawing.Point(8, 8)
        Me.Label_Appareil.Name = "Label_Appareil"
        Me.Label_Appareil.Size = New System.Drawing.Size(192, 23)
        Me.Label_Appareil.TabIndex = 0
        Me.Label_Appareil.Text = "Transmitter"
        Me.Label_Appareil.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar1.Maximum = 14
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(176, 16)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 12
        '
        'FrmActivation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button_Annuler
        Me.ClientSize = New System.Drawing.Size(226, 144)
        Me.Controls.Add(Me.Panel_Appareil)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmActivation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options 200-300"
        Me.Panel_Appareil.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
