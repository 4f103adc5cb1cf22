Partial Class FrmMesures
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
    Friend WithEvents ListView_Mesures As System.Windows.Forms.ListView
    Friend WithEvents ColumnVoie As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnMesure As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button_Fermer As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmMesures))
        Me.ListView_Mesures = New System.Windows.Forms.ListView
        Me.ColumnVoie = New System.Windows.Forms.ColumnHeader
        Me.ColumnMesure = New System.Windows.Forms.ColumnHeader
        Me.Button_Fermer = New System.Windows.Forms.Button
        Me.Timer_Mesures = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_Mesures = New System.Windows.Forms.Panel
        Me.Label_Voie1 = New System.Windows.Forms.Label
        Me.Label_Voie2 = New System.Windows.Forms.Label
        Me.Label_Voie3 = New System.Windows.Forms.Label
        Me.Label_Voie4 = New System.Windows.Forms.Label
        Me.Label_Mesure1 = New System.Windows.Forms.Label
        Me.Label_Mesure2 = New System.Windows.Forms.Label
        Me.Label_Mesure3 = New System.Windows.Forms.Label
        Me.Label_Mesure4 = New System.Windows.Forms.Label
        Me.Panel_Masque = New System.Windows.Forms.Panel
        Me.Panel_Mesures.SuspendLayout()
        Me.Panel_Masque.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView_Mesures
        '
        Me.ListView_Mesures.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnVoie, Me.ColumnMesure})
        Me.ListView_Mesures.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView_Mesures.FullRowSelect = True
        Me.ListView_Mesures.GridLines = True
        Me.ListView_Mesures.Location = New System.Drawing.Point(8, 8)
        Me.ListView_Mesures.Name = "ListView_Mesures"
        Me.ListView_Mesures.Size = New System.Drawing.Size(232, 97)
        Me.ListView_Mesures.TabIndex = 0
        Me.ListView_Mesures.View = System.Windows.Forms.View.Details
        '
        'ColumnVoie
        '
        Me.ColumnVoie.Text = "Voie"
        Me.ColumnVoie.Width = 70
        '
        'ColumnMesure
        '
        Me.ColumnMesure.Text = "Mesure"
        Me.ColumnMesure.Width = 100
        '
        'Button_Fermer
        '
        Me.Button_Fermer.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.Button_Fermer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Fermer.Location = New System.Drawing.Point(165, 192)
        Me.Button_Fermer.Name = "Button_Fermer"
        Me.Button_Fermer.TabIndex = 1
        Me.Button_Fermer.Text = "Fermer"
        '
        'Timer_Mesures
        '
        Me.Timer_Mesures.Interval = 5000
        '
        'Panel_Mesures
        '
        Me.Panel_Mesures.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.Panel_Mesures.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_Mesures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Mesures.Controls.Add(Me.Panel_Masque)
        Me.Panel_Mesures.Location = New System.Drawing.Point(8, 8)
        Me.Panel_Mesures.Name = "Panel_Mesures"
        Me.Panel_Mesures.Size = New System.Drawing.Size(232, 176)
        Me.Panel_Mesures.TabIndex = 2
        '
        'Label_Voie1
        '
        Me.Label_Voie1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Voie1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Voie1.Location = New System.Drawing.Point(8, 16)
        Me.Label_Voie1.Name = "Label_Voie1"
        Me.Label_Voie1.Size = New System.Drawing.Size(40, 24)
        Me.Label_Voie1.TabIndex = 0
        Me.Label_Voie1.Text = "1"
        Me.Label_Voie1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Voie2
        '
        Me.Label_Voie2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Voie2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Voie2.Location = New System.Drawing.Point(8, 56)
        Me.Label_Voie2.Name = "Label_Voie2"
        Me.Label_Voie2.Size = New System.Drawing.Size(40, 24)
        Me.Label_Voie2.TabIndex = 1
        Me.Label_Voie2.Text = "2"
        Me.Label_Voie2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Voie3
        '
        Me.Label_Voie3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Voie3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Voie3.Location = New System.Drawing.Point(8, 96)
        Me.Label_Voie3.Name = "Label_Voie3"
        Me.Label_Voie3.Size = New System.Drawing.Size(40, 24)
        Me.Label_Voie3.TabIndex = 2
        Me.Label_Voie3.Text = "3"
        Me.Label_Voie3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Voie4
        '
        Me.Label_Voie4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Voie4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Voie4.Location = New System.Drawing.Point(8, 136)
        Me.Label_Voie4.Name = "Label_Voie4"
        Me.Label_Voie4.Size = New System.Drawing.Size(40, 24)
        Me.Label_Voie4.TabIndex = 3
        Me.Label_Voie4.Text = "4"
        Me.Label_Voie4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_Mesure1
        '
        Me.Label_Mesure1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Mesure1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Mesure1.Location = New System.Drawing.Point(64, 16)
        Me.Label_Mesure1.Name = "Label_Mesure1"
        Me.Label_Mesure1.Size = New System.Drawing.Size(152, 24)
        Me.Label_Mesure1.TabIndex = 4
        Me.Label_Mesure1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Mesure2
        '
        Me.Label_Mesure2.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Mesure2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Mesure2.Location = New System.Drawing.Point(64, 56)
        Me.Label_Mesure2.Name = "Label_Mesure2"
        Me.Label_Mesure2.Size = New System.Drawing.Size(152, 24)
        Me.Label_Mesure2.TabIndex = 5
        Me.Label_Mesure2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Mesure3
        '
        Me.Label_Mesure3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Mesure3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Mesure3.Location = New System.Drawing.Point(64, 96)
        Me.Label_Mesure3.Name = "Label_Mesure3"
        Me.Label_Mesure3.Size = New System.Drawing.Size(152, 24)
        Me.Label_Mesure3.TabIndex = 6
        Me.Label_Mesure3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Mesure4
        '
        Me.Label_Mesure4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Mesure4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label_Mesure4.Location = New System.Drawing.Point(64, 136)
        Me.Label_Mesure4.Name = "Label_Mesure4"
        Me.Label_Mesure4.Size = New System.Drawing.Size(152, 24)
        Me.Label_Mesure4.TabIndex = 7
        Me.Label_Mesure4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Masque
        '
        Me.Panel_Masque.Controls.Add(Me.Label_Voie4)
        Me.Panel_Masque.Controls.Add(Me.Label_Mesure3)
        Me.Panel_Masque.Controls.Add(Me.Label_Mesure4)
        Me.Panel_Masque.Controls.Add(Me.Label_Voie2)
        Me.Panel_Masque.Controls.Add(Me.Label_Mesure2)
        Me.Panel_Masque.Controls.Add(Me.Label_Voie1)
        Me.Panel_Masque.Controls.Add(Me.Label_Mesure1)
        Me.Panel_Masque.Controls.Add(Me.Label_Voie3)
        Me.Panel_Masque.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Masque.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Masque.Name = "Panel_Masque"
        Me.Panel_Masque.Size = New System.Drawing.Size(230, 174)
        Me.Panel_Masque.TabIndex = 8
        '
        'FrmMesures
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(250, 224)
        Me.Controls.Add(Me.Panel_Mesures)
        Me.Controls.Add(Me.Button_Fermer)
        Me.Controls.Add(Me.ListView_Mesures)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMesures"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LCC 300"
        Me.Panel_Mesures.ResumeLayout(False)
        Me.Panel_Masque.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer_Mesures As System.Windows.Forms.Timer
    Friend WithEvents Label_Voie1 As System.Windows.Forms.Label
    Friend WithEvents Label_Voie2 As System.Windows.Forms.Label
    Friend WithEvents Label_Mesure2 As System.Windows.Forms.Label
    Friend WithEvents Label_Voie4 As System.Windows.Forms.Label
    Friend WithEvents Panel_Masque As System.Windows.Forms.Panel
    Friend WithEvents Panel_Mesures As System.Windows.Forms.Panel
    Friend WithEvents Label_Mesure1 As System.Windows.Forms.Label
    Friend WithEvents Label_Mesure4 As System.Windows.Forms.Label
    Friend WithEvents Label_Mesure3 As System.Windows.Forms.Label
    Friend WithEvents Label_Voie3 As System.Windows.Forms.Label

End Class
