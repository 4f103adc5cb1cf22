<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOption
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label_Serial As System.Windows.Forms.Label
    Friend WithEvents TextBox_Key As System.Windows.Forms.TextBox
    Friend WithEvents Button_Valider As System.Windows.Forms.Button
    Friend WithEvents Button_Annuler As System.Windows.Forms.Button

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Serial = New System.Windows.Forms.Label
        Me.TextBox_Key = New System.Windows.Forms.TextBox
        Me.Button_Valider = New System.Windows.Forms.Button
        Me.Button_Annuler = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label_Serial
        '
        Me.Label_Serial.Location = New System.Drawing.Point(8, 12)
        Me.Label_Serial.Name = "Label_Serial"
        Me.Label_Serial.Size = New System.Drawing.Size(280, 20)
        Me.Label_Serial.TabIndex = 0
        '
        'TextBox_Key
        '
        Me.TextBox_Key.Location = New System.Drawing.Point(8, 40)
        Me.TextBox_Key.Name = "TextBox_Key"
        Me.TextBox_Key.Size = New System.Drawing.Size(280, 20)
        Me.TextBox_Key.TabIndex = 1
        '
        'Button_Valider
        '
        Me.Button_Valider.Location = New System.Drawing.Point(296, 8)
        Me.Button_Valider.Name = "Button_Valider"
        Me.Button_Valider.Size = New System.Drawing.Size(80, 24)
        Me.Button_Valider.TabIndex = 2
        Me.Button_Valider.Text = "OK"
        '
        'Button_Annuler
        '
        Me.Button_Annuler.Location = New System.Drawing.Point(296, 40)
        Me.Button_Annuler.Name = "Button_Annuler"
        Me.Button_Annuler.Size = New System.Drawing.Size(80, 24)
        Me.Button_Annuler.TabIndex = 3
        Me.Button_Annuler.Text = "Annuler"
        '
        'FrmOption
        '
        Me.AcceptButton = Me.Button_Valider
        Me.CancelButton = Me.Button_Annuler
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(384, 72)
        Me.Controls.Add(Me.Label_Serial)
        Me.Controls.Add(Me.TextBox_Key)
        Me.Controls.Add(Me.Button_Valider)
        Me.Controls.Add(Me.Button_Annuler)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Option"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
