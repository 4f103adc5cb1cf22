Imports System.KIMO.Classe_200_300

''' <summary>
''' Option dialog: shows the program's serial, and the key that goes with it, which OK saves.
''' </summary>
Public Class FrmOption
    Private Com As Protocole_200_300
    Private lienRes As System.Resources.ResourceManager

    Public Sub New(ByVal refCom As Protocole_200_300, ByVal refRes As System.Resources.ResourceManager, ByVal frm As Form)
        Com = refCom
        lienRes = refRes
        InitializeComponent()
    End Sub

    Private Sub FrmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are read when the form loads, from the resource manager passed to the
        ' constructor, so they follow whichever language file that manager was built on.
        Me.Text = lienRes.GetObject("Txt_Frm_Mnu_Option")
        Button_Valider.Text = lienRes.GetObject("Txt_BpOk")
        Button_Annuler.Text = lienRes.GetObject("Txt_BpAnnuler")
        Label_Serial.Text = Com.Get_Serial()
        ' The box starts with the key Com holds now, so pressing OK without an edit passes that
        ' same text back to Save_Key.
        TextBox_Key.Text = Com.Get_Key()
    End Sub

    Private Sub Button_Valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Valider.Click
        Com.Save_Key(TextBox_Key.Text)
        Me.Close()
    End Sub

    Private Sub Button_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Annuler.Click
        ' Cancel only closes the form. Save_Key is not called, so an edited key is dropped.
        Me.Close()
    End Sub
End Class
