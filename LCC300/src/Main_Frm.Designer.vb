Partial Class Main_Frm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuCommandes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuParametres As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCOM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLangues As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAssistants As System.Windows.Forms.MenuItem
    Friend WithEvents Tab As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GB609 As System.Windows.Forms.GroupBox
    Friend WithEvents GB608 As System.Windows.Forms.GroupBox
    Friend WithEvents GB607 As System.Windows.Forms.GroupBox
    Friend WithEvents GB606 As System.Windows.Forms.GroupBox
    Friend WithEvents GB604 As System.Windows.Forms.GroupBox
    Friend WithEvents GB605 As System.Windows.Forms.GroupBox
    Friend WithEvents GB603 As System.Windows.Forms.GroupBox
    Friend WithEvents GB613 As System.Windows.Forms.GroupBox
    Friend WithEvents GB614 As System.Windows.Forms.GroupBox
    Friend WithEvents GB701 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureLCD6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureLCD11 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelOptions As System.Windows.Forms.Label
    Friend WithEvents GB107 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuAjust As System.Windows.Forms.MenuItem
    Friend WithEvents MenuWrite As System.Windows.Forms.MenuItem
    Friend WithEvents GB306 As System.Windows.Forms.GroupBox
    Friend WithEvents GB307 As System.Windows.Forms.GroupBox
    Friend WithEvents GB308 As System.Windows.Forms.GroupBox
    Friend WithEvents GB309 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPurgeMode As System.Windows.Forms.TabPage
    Friend WithEvents GB502 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Mesures As System.Windows.Forms.Button
    Friend WithEvents MenuActivation As System.Windows.Forms.MenuItem
End Class
