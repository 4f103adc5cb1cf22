''' <summary>
''' Keeps the form passed in and, once this form is disposed, shows, repaints and focuses it.
''' </summary>
Public Class FrmAbout
    Private Ref_Form As Form

    Public Sub New(ByVal frm As Form)
        ' frm must not be Nothing, since the Disposed handler uses it.
        Ref_Form = frm
        InitializeComponent()
    End Sub

    Private Sub FrmAbout_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Ref_Form.Visible = True
        Ref_Form.Refresh()
        Ref_Form.Focus()
    End Sub
End Class
