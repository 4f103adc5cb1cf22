' Lays out and drives the main window, which has two modes. When Tab is visible, the form is sized
' and centered around it with BpValider above it; otherwise it shows the BpRead and BpWrite menu
' buttons. Lecture_Capteur shows an optional modeless popup whose button leads to LectureOk, or
' calls LectureOk at once when the "PopUps" setting is non-empty. LectureOk keeps the form
' disabled and Timer1 stopped while NG.Lecture runs and the tabs and menus are rebuilt, then
' restarts Timer1 and calls Rafraichit, which re-enables the form. CheckPopCom stores the popup
' choice, and Make_Combo and Make_Check dock controls from NG.Capteur into a container.
Imports System.KIMO.Classe_200_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region "Program files"

    ''' <summary>
    ''' Minimum client size enforced only in tab mode; the menu mode scales from whatever size the
    ''' form has.
    ''' </summary>
    Private Const MyMiniWidth As Integer = 650
    Private Const MyMiniHeight As Integer = 550

#End Region

#Region "Settings"

#End Region

#Region "Windows procedures"

#Region "Rafraichit"

    ''' <summary>
    ''' The form is disabled first and re-enabled only inside the Visible branch, so a call on a
    ''' hidden form leaves it disabled.
    ''' </summary>
    Private Sub Rafraichit()
        Me.Enabled = False
        If Me.Visible = True Then

            If Tab.Visible = True Then ' Ajustement

                BpRead.Visible = False : BpWrite.Visible = False : BpValider.Visible = True

                ' Because this uses Or, one dimension below its minimum resets both, e.g. 800x500
                ' becomes 650x550, shrinking the width; the next two lines then grow the form to
                ' fit Tab.
                If Me.Width < Main_Frm.MyMiniWidth Or Me.Height < Main_Frm.MyMiniHeight Then
                    Me.Width = Main_Frm.MyMiniWidth : Me.Height = Main_Frm.MyMiniHeight
                End If
                If Me.Width < 1.1 * Tab.Width Then Me.Width = 1.1 * Tab.Width
                If Me.Height < 1.3 * Tab.Height Then Me.Height = 1.3 * Tab.Height

                ' Integer division results are rounded on assignment, e.g. form 770 and tab 700
                ' give Left 35.
                Tab.Left = (Me.Width - Tab.Width) / 2 : Tab.Top = (Me.Height - Tab.Height) / 2

                BpValider.Left = Tab.Left : BpValider.Width = Tab.Width : BpValider.Top = Tab.Top - 1.3 * BpValider.Height
            Else ' Menu principal

                BpRead.Visible = True : BpWrite.Visible = True : BpValider.Visible = False

                ' Worked example for a 650x550 form: width 429, height 650/15 rounds to 43, ecart
                ' (550-129)/8 = 52.625 rounds to 53, BpRead.Top 106, BpWrite.Top 106+43+53 = 202,
                ' Left 97.5 rounds to 98.
                BpRead.Width = Me.Width * 0.66 : BpWrite.Width = Me.Width * 0.66
                BpRead.Height = Me.Width / 15 : BpWrite.Height = Me.Width / 15
                Dim ecart As Integer = (Me.Height - 3 * BpRead.Height) / 8
                BpRead.Top = ecart * 2 : BpWrite.Top = BpRead.Top + BpRead.Height + ecart
                BpRead.Left = Me.Width * 0.15 : BpWrite.Left = Me.Width * 0.15
            End If

            Me.Enabled = True : Me.Focus()

        End If
    End Sub

#End Region

#End Region

#Region "Personal windows procedures"

#Region "Lecture_Capteur"

    Private Sub Lecture_Capteur()

        Dim MyDialog As New Form ' Create a new Form object
        Dim MyButton As New Button ' Create a new Button object
        Dim MyCheck As New CheckBox
        ' With no "Img_Com" resource, the PictureBox falls back to 200x200 with no image.
        Dim MyImg As Image = CType(Resource.GetObject("Img_Com"), Image)
        Dim MyPictureBox As New PictureBox

        ' Stays disabled until LectureOk reaches Rafraichit, including while the popup waits for
        ' its button.
        Me.Enabled = False

        Try ' record picture
            If MyImg Is Nothing Then
                MyPictureBox.Width = 200 : MyPictureBox.Height = 200
            Else
                MyPictureBox.Image = MyImg
                MyPictureBox.Width = MyImg.Width : MyPictureBox.Height = MyImg.Height
                MyPictureBox.Left = 2 : MyPictureBox.Top = 2
            End If
        Catch ex As Exception
        End Try

        ' Design of the Popup
        MyDialog.Controls.Add(MyPictureBox) ' Add the PictureBox object to the Form control
        MyDialog.Width = MyPictureBox.Width + 4 : MyDialog.Height = MyPictureBox.Height + MyButton.Height + 4
        MyDialog.BackColor = Color.Black
        MyDialog.FormBorderStyle = FormBorderStyle.None
        MyDialog.TopMost = True
        MyDialog.StartPosition = FormStartPosition.CenterScreen

        ' Design of the checkbox
        MyCheck.Checked = False : MyCheck.Text = CStr(Resource.GetObject("Txt_Frm_MSG_AssistantOk"))
        ' Sits inside the PictureBox along its bottom edge, with a 50-pixel margin on each side.
        MyCheck.Left = 50 : MyCheck.Width = MyPictureBox.Width - 100 : MyCheck.Top = MyPictureBox.Height - MyCheck.Height
        MyCheck.BackColor = Color.Transparent : MyCheck.ForeColor = Color.Black

        ' Design of the button
        MyButton.Text = CStr(Resource.GetObject("Txt_Frm_BpAssistant"))
        MyButton.BackColor = Color.LightGray
        MyButton.Width = MyPictureBox.Width
        MyButton.Left = 2
        MyButton.Top = MyDialog.Height - MyButton.Height - 2

        ' An empty "PopUps" value means the popup is shown; CheckPopCom writes "OFF" to skip it
        ' next time. Handlers are attached after the modeless Show, which returns at once, so no
        ' click can arrive before them.
        If GetSetting("KIMO", "LCC300", "PopUps", "") = "" Then
            MyPictureBox.Controls.Add(MyCheck) ' Add the checkbox to the PictureBox control
            MyDialog.Controls.Add(MyButton) ' Add the Button object to the Form control
            MyDialog.Show() ' Show the Popup
            AddHandler MyButton.Click, AddressOf LectureOk
            AddHandler MyCheck.CheckedChanged, AddressOf CheckPopCom
        Else
            ' Passing the unshown dialog as sender means LectureOk finds no Button and disposes
            ' nothing.
            LectureOk(MyDialog, Nothing)
        End If

    End Sub

    Private Sub LectureOk(ByVal sender As Object, ByVal e As System.EventArgs)


        Dim err As Exception

        Try
            ' Only a click from the popup button closes the popup, by disposing the form that
            ' contains it. Late-bound calls on sender rely on Option Strict being off.
            If sender.GetType Is GetType(Button) Then
                sender.GetContainerControl.dispose()
            End If
        Catch ex As Exception
            err = ex
        End Try

        Me.Enabled = False
        Tab.Visible = False
        BpValider.Visible = False
        Timer1.Enabled = False

        MenuAjust.Visible = False

        ' On a False result, the menus below stay hidden and Tab stays hidden, so Rafraichit shows
        ' the main menu buttons.
        If NG.Lecture(ComPort) = True Then ' read the sensor

            Try
                Label1.Text = NG.Designation ' Display the name of the sensors
                LabelOptions.Text = ""
                ' Option1 is listed only for ranges 0, 1 and 15, and only when
                ' Afficheur is set.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_200 Or NG.Gamme = Classe_300.Struct_Gamme.Classe_300 Or NG.Gamme = Classe_300.Struct_Gamme.Classe_Etalon) AndAlso NG.Afficheur = True Then
                    LabelOptions.Text &= CStr(Resource.GetObject("Txt_Frm_Option1")) & vbCrLf
                End If
                If NG.Modbus = True Then
                    LabelOptions.Text &= CStr(Resource.GetObject("Txt_Frm_Option2")) & vbCrLf
                End If
                If NG.SQR = True Then
                    LabelOptions.Text &= CStr(Resource.GetObject("Txt_Frm_Option3")) & vbCrLf
                End If
                If NG.DixiemePa = True Then
                    LabelOptions.Text &= CStr(Resource.GetObject("Txt_Frm_Option4")) & vbCrLf
                End If

            Catch ex As Exception
                err = ex
            End Try

            Memo_LCD()

            Try
                ' Tabs are built only when the first entry of NG.Capteur is a Struc_Fonction. Any
                ' exception here hides the save, write and activation menus as in the else branch.
                If NG.Capteur(0).GetType Is GetType(Struc_Fonction) Then
                    Make_Tab()
                    Tab.Visible = True
                    MenuSaveProfil.Visible = True
                    MenuWrite.Visible = True
                    MenuActivation.Visible = True
                    ' And, not AndAlso, so Control_Code runs even when Designation is empty.
                    If Not NG.Designation = "" And NG.Com.Control_Code() Then
                        MenuAjust.Visible = True
                    End If
                Else
                    MenuSaveProfil.Visible = False : MenuWrite.Visible = False : MenuActivation.Visible = False
                End If
            Catch ex As Exception
                err = ex
                MenuSaveProfil.Visible = False : MenuWrite.Visible = False : MenuActivation.Visible = False
            End Try

        Else
            MsgBox(Resource.GetObject("Txt_Frm_NoCapteur"), MsgBoxStyle.Exclamation)
            MenuSaveProfil.Visible = False : MenuWrite.Visible = False : MenuActivation.Visible = False
        End If

        Timer1.Enabled = True
        Rafraichit()

        Tab.SelectedIndex = 0 ' Show the 1st tabpage
        Tab.TabPages(0).Show() ' Force the tabpage to be shown
        Tab.TabPages(0).Update() ' Force the tabpage to be updated

    End Sub

#End Region

#Region "Memo_LCD"

    Private Sub Memo_LCD()

        Try
            ' InStr with CompareMethod.Text matches "AT" in any case, anywhere in the designation.
            If InStr(NG.Designation, "AT", CompareMethod.Text) > 0 Then

                ' Each pair splits one value, counted back from the end of NG.Capteur: the even
                ' entry takes bits 0 to 14 and the odd entry takes bits 16 to 30, since \ binds
                ' tighter than And. For example, 196613 (&H30005) gives 5 and 3.
                Code(0) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL6).value And &H7FFF)
                Code(1) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL6).value \ 65536 And &H7FFF)
                Code(2) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL5).value And &H7FFF)
                Code(3) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL5).value \ 65536 And &H7FFF)
                Code(4) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL4).value And &H7FFF)
                Code(5) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL4).value \ 65536 And &H7FFF)
                Code(6) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL3).value And &H7FFF)
                Code(7) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL3).value \ 65536 And &H7FFF)
                Code(8) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL2).value And &H7FFF)
                Code(9) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL2).value \ 65536 And &H7FFF)
                Code(10) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL1).value And &H7FFF)
                Code(11) = CLng(NG.Capteur(NG.Capteur.Length - Classe_300.CAL1).value \ 65536 And &H7FFF)

                ' Keeps a separate copy of the twelve values as they were read.
                OldCode(0) = Code(0) : OldCode(1) = Code(1) : OldCode(2) = Code(2) : OldCode(3) = Code(3)
                OldCode(4) = Code(4) : OldCode(5) = Code(5) : OldCode(6) = Code(6) : OldCode(7) = Code(7)
                OldCode(8) = Code(8) : OldCode(9) = Code(9) : OldCode(10) = Code(10) : OldCode(11) = Code(11)

                PictureLCD1.Tag = 1000
                PictureLCD2.Tag = 1001
                PictureLCD3.Tag = 1002
                PictureLCD4.Tag = 1003
                PictureLCD5.Tag = 1004
                PictureLCD6.Tag = 1005
                PictureLCD7.Tag = 1006
                PictureLCD8.Tag = 1007
                PictureLCD9.Tag = 1008
                PictureLCD10.Tag = 1009
                PictureLCD11.Tag = 1010
                PictureLCD12.Tag = 1011

                GB200.Width = 216 : GB200.Top = 36
                GB201.Width = 216 : GB201.Top = 150
                GB202.Width = 216 : GB202.Top = 262

            Else

                GB200.Width = 520 : GB200.Top = 28
                GB201.Width = 520 : GB201.Top = 104
                GB202.Width = 520 : GB202.Top = 184

            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Check Popups"

    Private Sub CheckPopCom(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Stores "OFF" when checked and an empty string when cleared, matching the test in
        ' Lecture_Capteur. MenuAssistants shows the opposite state.
        If sender.checked = True Then
            SaveSetting("KIMO", "LCC300", "PopUps", "OFF")
            MenuAssistants.Checked = False
        Else
            SaveSetting("KIMO", "LCC300", "PopUps", "")
            MenuAssistants.Checked = True
        End If

    End Sub

#End Region

#Region "Make modules"

    ''' <summary>
    ''' obj and the combo are late-bound; c indexes NG.Capteur directly with no range check.
    ''' </summary>
    Private Sub Make_Combo(ByVal obj As Object, ByVal c As Integer)
        NG.Capteur(c).combo.dock = DockStyle.Fill
        obj.Controls.Add(NG.Capteur(c).combo)
        ' Child index 0 puts the control at the front of the z-order, so it is docked last and
        ' fills only the space left by other docked siblings.
        obj.Controls.SetChildIndex(NG.Capteur(c).combo, 0)
    End Sub

    ''' <summary>
    ''' Same docking and z-order handling as Make_Combo, applied to the check control of entry c.
    ''' </summary>
    Private Sub Make_Check(ByVal obj As Object, ByVal c As Integer)
        NG.Capteur(c).check.dock = DockStyle.Fill
        obj.Controls.Add(NG.Capteur(c).check)
        obj.Controls.SetChildIndex(NG.Capteur(c).check, 0)
    End Sub

#End Region

#End Region

End Class
