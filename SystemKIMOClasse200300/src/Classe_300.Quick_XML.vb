' Saves the current sensor settings as a profile item added to an XML file, and opens a window for
' reading or deleting saved profiles. Quick_Write_XML loads the file into a DataSet only to check
' for a clashing note and to find the first free ITEM number. It then writes the whole file back
' as text, with the new ITEM block placed before the closing NewDataSet tag. Quick_Read_XML builds
' its window at run time and keeps the list, label, radio buttons and path in class fields that
' the event handlers share. It then polls until the window closes, while action and Bp_Retour
' reach that window through the sender's container control, whose Tag holds the current selection.
Imports System.IO
Imports System.Xml

Partial Public Class Classe_300

    ''' <summary>
    ''' Returns True only after the file is written, and False if the user cancels the rename
    ''' prompt. Existing items are kept as raw text and are never rebuilt from the DataSet.
    ''' </summary>
    Function Quick_Write_XML(ByVal path As String, ByVal note As String) As Boolean
        Dim Fichier As System.IO.StreamWriter
        Dim entete, contenues, lecture As String
        Dim a, b As Long
        Dim i, nb_profil As Integer
        Dim MyInpubox As MSG
        Dim value As Double
        Dim Lecteur As StreamReader
        Dim stx As Integer
        Dim doc As XmlDataDocument

        nb_profil = 0
        doc = New XmlDataDocument
        MyInpubox = New MSG
        Quick_Write_XML = False
        ' Each ITEMn element becomes a DataSet table, and the check below reads only its first
        ' row.
        If File.Exists(path) Then doc.DataSet.ReadXml(path)


        ' Continue Do restarts the scan from ITEM0 with the new note. The loop ends only when no
        ' item has both the same note and the same Designation, or when the user cancels. An empty
        ' note never triggers the prompt.
        Do
            For b = 0 To 1000                               'boucle de comparaison des noms des profils
                If doc.DataSet.Tables.Contains("ITEM" + b.ToString) Then
                    If note = doc.DataSet.Tables("ITEM" + b.ToString).Rows(0).Item("NOTE").ToString Then
                        If note <> "" And Designation.ToString = doc.DataSet.Tables("ITEM" + b.ToString).Rows(0).Item("NAME").ToString Then
                            'nom de profil deja utilise : demande de remplacement
                            MsgBox(ReadResx("Txt_DLL_ConfirmationChange"), MsgBoxStyle.SystemModal + MsgBoxStyle.Exclamation, ReadResx("Txt_Frm_DialogueError"))
                            ' Cancelling the input box jumps to Sortie, so the file stays
                            ' untouched and the function returns False.
                            If MyInpubox.MyInpubox_Make(Nothing, MyResources, CStr(MyResources.GetObject("Txt_Frm_ConfirmSaveProfil")), CStr(MyResources.GetObject("Txt_DLL_Confirmation")), note) = False Then GoTo Sortie
                            note = MyInpubox.p_STR
                            Continue Do
                        End If
                    End If
                End If
            Next

            Exit Do
        Loop

        If File.Exists(path) Then            'lecture du fichier XML existant
            ' The search stops at the first missing ITEM number. For example, with ITEM0 and ITEM1
            ' present, b ends at 2. If every number up to 1000 is present, the For loop finishes
            ' with b = 1001.
            doc.DataSet.ReadXml(path)

            For b = 0 To 1000
                If doc.DataSet.Tables.Contains("ITEM" + b.ToString) = False Then
                    Exit For
                End If
            Next

            doc = Nothing
            doc = New XmlDataDocument
        Else
            b = 0
        End If

        ' An existing file keeps all its items, even when the free number b is 0. Only a new
        ' file gets a fresh header.
        If File.Exists(path) Then         'le fichier existe et contient des données
            Lecteur = New StreamReader(path)
            lecture = Lecteur.ReadToEnd()
            Lecteur.Close()
            ' CompareMethod.Text makes the search case-insensitive. InStr is 1-based, so
            ' Left(lecture, stx - 1) keeps everything before the tag, and the new item and a new
            ' closing tag follow it.
            stx = InStr(lecture, "</NewDataSet>", CompareMethod.Text)           'recherche de la derniere balise
            If stx > 0 Then
                entete = Left(lecture, stx - 1)                     'recuperation des données déjà presentes
            End If
        Else
            entete = "<?xml version=""1.0"" standalone=""yes""?>" + vbCrLf + "<NewDataSet>" + vbCrLf     'entete
        End If


        ' Every value below is written on its own line inside ITEMb, indented with tabs.
        contenues = entete + vbTab + "<ITEM" + b.ToString + ">" + vbCrLf                        'nouvelle donnée
        contenues += vbTab + vbTab + "<NAME>" + Designation.ToString + "</NAME>" + vbCrLf
        ' SecurityElement.Escape turns characters such as < and & in the note into entities, so
        ' the element can be read back by ReadXml.
        contenues += vbTab + vbTab + "<NOTE>" + System.Security.SecurityElement.Escape(note) + "</NOTE>" + vbCrLf
        ' Now.ToString formats the date with the current culture.
        contenues += vbTab + vbTab + "<DATE>" + Now.ToString + "</DATE>" + vbCrLf
        contenues += vbTab + vbTab + "<E8>" + myOption.ToString + "</E8>" + vbCrLf
        For a = 0 To Capteur.Length - 1
            value = Capteur(a).value
            Try
                ' A NumericUpDown value is scaled by one power of ten per decimal place so it can
                ' be stored as an integer: 12.5 with 2 decimal places becomes 1250. The empty
                ' Catch swallows errors, for example when numerik is Nothing, and the value is
                ' then left unscaled.
                If Capteur(a).numerik.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                    For i = Capteur(a).numerik.DecimalPlaces To 1 Step -1
                        value = value * 10
                    Next
                End If
            Catch ex As Exception
            End Try

            ' Gamme selects which single function code is checked. A sensor with that code whose
            ' combo is disabled is saved as -1 instead of its value.
            If Gamme = Struct_Gamme.Classe_CPA_THA Or Gamme = Struct_Gamme.Classe_CPE300 Then        'enreg. HTC oubli ou pas
                If Capteur(a).fct = 104 Then
                    If Capteur(a).combo.enabled = False Then value = -1
                End If
            ElseIf Gamme = Struct_Gamme.Classe_200 Or Gamme = Struct_Gamme.Classe_300 Or Gamme = Struct_Gamme.Classe_Etalon Or Gamme = Struct_Gamme.Classe_HTP Then
                If Capteur(a).fct = 107 Then
                    If Capteur(a).combo.enabled = False Then value = -1
                End If
            ElseIf Capteur(a).fct = 103 Then
                If Capteur(a).combo.enabled = False Then value = -1
            End If

            ' The element number is adresse / 4 using floating division, so address 20 gives E5.
            ' CLng rounds the value to the nearest integer with halves going to even, so 1250.0 is
            ' written as 1250 and -1 as -1.
            contenues += vbTab + vbTab + "<E" + (Capteur(a).adresse / 4).ToString + ">" + CLng(value).ToString + "</E" + (Capteur(a).adresse / 4).ToString + ">" + vbCrLf

        Next
        contenues += vbTab + "</ITEM" + b.ToString + ">" + vbCrLf
        contenues = contenues + "</NewDataSet>"


        ' StreamWriter(path) overwrites the file with the fully rebuilt text.
        Fichier = New StreamWriter(path)
        Fichier.Write(contenues)
        Fichier.Close()

        Quick_Write_XML = True
Sortie:
    End Function


    ''' <summary>
    ''' The window is shown only when Path exists. Otherwise the function returns False without
    ''' showing anything. The result is ResponseOpen, which is reset to False before the window
    ''' opens, so any other value can only come from the handlers while it is open.
    ''' </summary>
    Function Quick_Read_XML(ByVal Path As String) As Boolean
        Dim MyCancel As New Button
        Dim myok As New Button
        Dim MyDelete As New Button
        Dim i As Byte
        Dim Titre As String
        Dim Myform As Form
        Dim Mygroup, Mygroup1 As GroupBox
        Dim Mygroup2 As New GroupBox

        ' doc, MyList, MyLabel and the radio buttons are class fields rather than locals, so the
        ' handlers wired below and Refresh_List can reach them.
        doc = New XmlDataDocument               'instance pour lire ou ecrire les fichier XML
        MyList = New ListBox        'creation d'une liste de nom de fichier
        MyLabel = New Label
        Type_1 = New RadioButton
        Type_2 = New RadioButton
        Type_3 = New RadioButton
        Type_4 = New RadioButton
        Type_5 = New RadioButton
        Type_6 = New RadioButton
        Type_7 = New RadioButton
        Type_8 = New RadioButton
        Titre = ReadResx("Txt_DLL_ProfilOpen")
        Myform = New Form
        Mygroup = New GroupBox
        Mygroup1 = New GroupBox

        myPath = Path
        MyList.Items.Clear()
        Myform.StartPosition = FormStartPosition.CenterScreen       'form de selection des fichiers
        Myform.FormBorderStyle = FormBorderStyle.Fixed3D
        Myform.MaximizeBox = False
        Myform.MinimizeBox = False
        Myform.TopMost = True
        Myform.Text = ReadResx("Txt_Frm_Mnu_OpenProfil")
        Myform.Width = 500
        Myform.Height = 295
        MyList.Dock = DockStyle.Fill
        MyList.Width = Myform.Width / 2
        Mygroup1.Controls.Add(MyList)
        MyLabel.Visible = False
        MyLabel.Dock = DockStyle.Fill
        MyLabel.TextAlign = ContentAlignment.MiddleCenter
        MyLabel.ForeColor = System.Drawing.Color.Red
        MyLabel.Text = ReadResx("Txt_DLL_Msg_NoFile")
        Mygroup1.Controls.Add(MyLabel)
        Mygroup1.Text = ReadResx("Txt_DLL_Msg_Selection")
        Mygroup1.Dock = DockStyle.Right
        ' With a form width of 500, 2 * (500 * 0.95) / 3 is about 316.7, which becomes 317 when
        ' assigned to the integer Width.
        Mygroup1.Width = 2 * (Myform.Width * (95 / 100)) / 3
        Myform.Controls.Add(Mygroup1)


        Mygroup2.Text = ""
        Mygroup2.Dock = DockStyle.Bottom
        Mygroup2.Height = 50
        Myform.Controls.Add(Mygroup2)


        myok.Text = ReadResx("Txt_DLL_Bp_Read")
        myok.Dock = DockStyle.Left
        myok.Width = Mygroup2.Width / 3 - 5
        Mygroup2.Controls.Add(myok)

        MyDelete.Text = ReadResx("Txt_DLL_Bp_Delete")
        MyDelete.Top = myok.Top
        MyDelete.Height = myok.Height
        MyDelete.Left = myok.Left + myok.Width + 5
        MyDelete.Width = Mygroup2.Width / 3 - 5
        Mygroup2.Controls.Add(MyDelete)

        MyCancel.Text = ReadResx("Txt_DLL_Bp_Retour")
        MyCancel.Dock = DockStyle.Right
        MyCancel.Width = Mygroup2.Width / 3 - 5
        Mygroup2.Controls.Add(MyCancel)

        Mygroup.Width = Myform.Width / 3
        Type_1.Left = 5
        Type_1.Top = 10
        ' Mygroup.Width is still Myform.Width / 3 here (167), so each radio button is about 150
        ' wide. Mygroup.Width is reset later from Mygroup1.Left.
        Type_1.Width = Mygroup.Width * (90 / 100)

        Type_2.Left = 5
        Type_2.Top = Type_1.Top + Type_1.Height
        Type_2.Width = Mygroup.Width * (90 / 100)

        ' Type_6 is stacked between Type_2 and Type_3, so the on-screen order differs from the
        ' numbering.
        Type_6.Left = 5
        Type_6.Top = Type_2.Top + Type_2.Height
        Type_6.Width = Mygroup.Width * (90 / 100)

        Type_3.Left = 5
        Type_3.Top = Type_6.Top + Type_6.Height
        Type_3.Width = Mygroup.Width * (90 / 100)

        Type_4.Left = 5
        Type_4.Top = Type_3.Top + Type_3.Height
        Type_4.Width = Mygroup.Width * (90 / 100)

        Type_5.Left = 5
        Type_5.Top = Type_4.Top + Type_4.Height
        Type_5.Width = Mygroup.Width * (90 / 100)

        Type_7.Left = 5
        Type_7.Top = Type_5.Top + Type_5.Height
        Type_7.Width = Mygroup.Width * (90 / 100)

        Type_8.Left = 5
        Type_8.Top = Type_7.Top + Type_7.Height
        Type_8.Width = Mygroup.Width * (90 / 100)

        Type_1.Text = "CP 200-300 / CPA 300"
        Type_2.Text = "TH 200-300 / THA 300"
        Type_3.Text = "CTV 200-300"
        Type_4.Text = "ATT-ATE 300"
        Type_5.Text = "CPE 300"
        Type_6.Text = "TT 300"
        Type_7.Text = "EPK"
        Type_8.Text = "HTP 300"
        Type_1.Tag = "CP"
        Type_2.Tag = "TH"
        Type_3.Tag = "CTV"
        Type_4.Tag = "AT"
        Type_5.Tag = "CPE"
        Type_6.Tag = "TT"
        Type_7.Tag = "EPK"
        Type_8.Tag = "HTP"
        ' Type_1 starts checked, and Filtre starts from its tag "CP" so the first list refresh
        ' matches the checked button.
        Type_1.Checked = True
        Filtre = Type_1.Tag


        Mygroup.Controls.Add(Type_1)
        Mygroup.Controls.Add(Type_2)
        Mygroup.Controls.Add(Type_3)
        Mygroup.Controls.Add(Type_4)
        Mygroup.Controls.Add(Type_5)
        Mygroup.Controls.Add(Type_6)
        Mygroup.Controls.Add(Type_7)
        Mygroup.Controls.Add(Type_8)

        Mygroup.Top = 0
        Mygroup.Left = 0
        Mygroup.Height = Mygroup2.Top
        Mygroup.Width = Mygroup1.Left - Mygroup.Left
        Mygroup.Text = ReadResx("Txt_DLL_Msg_Designation")
        Myform.Controls.Add(Mygroup)

        AddHandler MyCancel.Click, AddressOf Bp_Retour
        AddHandler myok.Click, AddressOf Choix
        AddHandler MyDelete.Click, AddressOf Delete
        AddHandler Type_1.CheckedChanged, AddressOf SelectType
        AddHandler Type_2.CheckedChanged, AddressOf SelectType
        AddHandler Type_3.CheckedChanged, AddressOf SelectType
        AddHandler Type_4.CheckedChanged, AddressOf SelectType
        AddHandler Type_5.CheckedChanged, AddressOf SelectType
        AddHandler Type_6.CheckedChanged, AddressOf SelectType
        AddHandler Type_7.CheckedChanged, AddressOf SelectType
        AddHandler Type_8.CheckedChanged, AddressOf SelectType
        AddHandler MyList.SelectedIndexChanged, AddressOf action


        ResponseOpen = False

        'ouverture des fichiers existants
        If File.Exists(myPath) Then
            doc.DataSet.ReadXml(myPath)
            ' Show is non-modal. The While loop below holds the function until the window is no
            ' longer visible.
            Myform.Show()
            Refresh_List()


            'choix temporaire du nom de profil (sert dans la fonction de controle du nom)
            While Myform.Visible
                ' The window processes input only during DoEvents, which runs once every 200
                ' iterations. Between calls the loop spins without waiting.
                i += 1
                If i = 200 Then
                    Application.DoEvents()
                    i = 0
                End If

                Try
                    If MyList.Items.Count > 0 Then
                        ' Myform.Tag is Nothing until action sets it, and VB compares Nothing as
                        ' equal to "". As a result, Read and Delete stay disabled until a profile
                        ' is selected in a non-empty list.
                        If Myform.Tag <> "" Then
                            myok.Enabled = True
                            MyDelete.Enabled = True
                        Else
                            myok.Enabled = False
                            MyDelete.Enabled = False
                        End If
                    Else
                        myok.Enabled = False
                        MyDelete.Enabled = False
                    End If
                Catch ex As Exception
                    ' Any exception while touching the controls also ends the wait.
                    Exit While
                End Try
            End While

            RemoveHandler MyCancel.Click, AddressOf Bp_Retour
            RemoveHandler myok.Click, AddressOf Choix
            RemoveHandler MyDelete.Click, AddressOf Delete
            RemoveHandler Type_1.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_2.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_3.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_4.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_5.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_6.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_7.CheckedChanged, AddressOf SelectType
            RemoveHandler Type_8.CheckedChanged, AddressOf SelectType
            RemoveHandler MyList.SelectedIndexChanged, AddressOf action

            Myform.Controls.Clear()
            Myform = Nothing

            Return ResponseOpen
        End If
    End Function

    ''' <summary>
    ''' sender is MyList, and the late-bound GetContainerControl returns the enclosing form. Its Tag
    ''' receives the selected name, which the polling loop in Quick_Read_XML checks. An empty list
    ''' clears the Tag, and any error is ignored.
    ''' </summary>
    Private Sub action(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If MyList.Items.Count > 0 Then
                sender.GetContainerControl.tag = MyList.Text
            Else
                sender.GetContainerControl.Tag = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disposing the form found through the button's container control makes Myform.Visible false.
    ''' That ends the polling loop in Quick_Read_XML and leaves ResponseOpen unchanged.
    ''' </summary>
    Private Sub Bp_Retour(ByVal sender As Object, ByVal e As EventArgs)
        Try
            sender.GetContainerControl.dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
