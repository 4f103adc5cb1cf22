<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LabelInfos As System.Windows.Forms.Label
    Friend WithEvents Link As System.Windows.Forms.LinkLabel

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelInfos = New System.Windows.Forms.Label
        Me.Link = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'LabelInfos
        '
        Me.LabelInfos.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelInfos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfos.Location = New System.Drawing.Point(0, 0)
        Me.LabelInfos.Name = "LabelInfos"
        Me.LabelInfos.Size = New System.Drawing.Size(496, 46)
        Me.LabelInfos.TabIndex = 4
        '
        'Link
        '
        Me.Link.BackColor = System.Drawing.Color.Transparent
        Me.Link.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Link.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Link.Location = New System.Drawing.Point(0, 46)
        Me.Link.Name = "Link"
        Me.Link.Size = New System.Drawing.Size(496, 24)
        Me.Link.TabIndex = 3
        Me.Link.TabStop = True
        Me.Link.Text = "http://www.vendor.example"
        Me.Link.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 70)
        Me.Controls.Add(Me.LabelInfos)
        Me.Controls.Add(Me.Link)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmAbout"
        Me.ResumeLayout(False)

    End Sub

End Class
