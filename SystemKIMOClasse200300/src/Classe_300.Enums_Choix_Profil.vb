' Loads saved profiles from the XML file at myPath, where profile n is a table ITEMn with one row
' holding NAME, NOTE and numbered E columns, and picks one by the text "NAME NOTE" stored in the
' dialog container's Tag. Choix finds that table, asks for confirmation and decodes option word E8
' into flags and a range. It then builds the sensor set for that range and loads each sensor's
' value from its E column. Delete cuts the profile out of the file text through Xml_Suppress,
' which renumbers later items and reloads the shared doc. Refresh_List then rebuilds MyList from
' doc using Filtre, which SelectType sets.
Imports System.Xml
Imports System.Windows.Forms

Partial Public Class Classe_300

	''' <summary>
	''' These values are compared with p_Gamme, the 4-bit field taken from bits 4 to 7 of E8 in
	''' Choix.
	''' </summary>
	Public Enum Struct_Gamme
		Classe_200 = 0
		Classe_300 = 1
		Classe_CPE300 = 2
		Classe_ATE300 = 4
		Classe_ATT300 = 8
		Classe_CPA_THA = 9
        Classe_Etalon = 15 '&HF
		Classe_HTP = 10
	End Enum

	''' <summary>
	''' These values are compared with p_Type_Domaine, the low two bits of E8.
	''' </summary>
	Public Enum typ_Domaine
		Hygrometrie = 0
		Pression = 1
		Vitesse = 2
		Temperature = 3
	End Enum

	''' <summary>
	''' Display code slots, counted back from the end of Capteur (Memo_LCD, Ecriture).
	''' </summary>
	Public Const CAL1 As Integer = 1
	Public Const CAL2 As Integer = 2
	Public Const CAL3 As Integer = 3
	Public Const CAL4 As Integer = 4
	Public Const CAL5 As Integer = 5
	Public Const CAL6 As Integer = 6

#Region "Sub completes pour les Sauvegardes et Rappels sonde"

    Private Sub Choix(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim l As Integer
        Dim DocProfils As New XmlDataDocument()
        ' An empty Tag means no profile is selected, so there is nothing to look up.
        If sender.GetContainerControl.tag = "" Then Exit Sub
        DocProfils.DataSet.ReadXml(myPath)
        'recherche du groupe correspondant
        Dim ligne As Integer = 0
        Dim test As String
        Dim NomProfile As String
        ' The match is exact apart from case, and ligne is left at the index of the matching table
        ' for every later read.
        Do
            test = CStr(sender.GetContainerControl.tag)
            NomProfile = DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("NAME").ToString & " " & DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("NOTE").ToString
            If StrComp(test, NomProfile, CompareMethod.Text) = 0 Then Exit Do
            ligne += 1
        Loop
		If MsgBox(ReadResx("Txt_DLL_Msg_ConfirmOpenProfile") & vbCrLf & test & " ?", MsgBoxStyle.YesNo, ReadResx("Txt_DLL_Confirmation")) <> vbYes Then
			PB_Kill()
            Exit Sub
        Else
			'Range les coeffcients pour la gamme correspondante
            sender.GetContainerControl.visible = False
            p_SoftVersion = Convert.ToInt64(DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("E3"))
            myOption = Convert.ToInt64(DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("E8"))
            ' Example: E8 = &H1391 sets bits 12, 9, 8, 7, 4 and 0, giving display, SQR and relay
            ' on, 220V-only and Modbus off, domain 1 (Pression) and range (&H1391 \ 16) And &HF =
            ' 9, so Make_CPA300 runs.
            p_Afficheur = CBool(myOption And (1 << 12))
            p_Only220V = CBool(myOption And (1 << 11))
            p_Modbus = CBool(myOption And (1 << 10))
            p_SQR = CBool(myOption And (1 << 9))
            p_Relais = CBool(myOption And (1 << 8))
            p_Type_Domaine = CInt(myOption And &H3) '-complete E8      (&H3 OU 3)
            p_Gamme = CInt((myOption \ &H10) And &HF) '-E8            (&HF0 ou 240) AND (&h10 ou 16)
            p_DixiemePa = CBool(myOption And (1 << 13)) '-E8      (&h2000 OU 8192)
            p_Designation = DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("NAME")
            ' Builds Capteur for the decoded range; a range value with no case here calls no
            ' builder.
            Select Case p_Gamme
				Case Struct_Gamme.Classe_ATE300 : Make_ATE(Me)
				Case Struct_Gamme.Classe_ATT300 : Make_ATT(Me)
				Case Struct_Gamme.Classe_CPE300 : Make_CPE(Me)
                Case Struct_Gamme.Classe_200 : Make_200_300(Me)
                Case Struct_Gamme.Classe_300 : Make_200_300(Me)
                Case Struct_Gamme.Classe_CPA_THA
                    If p_Type_Domaine = typ_Domaine.Pression Then
                        Make_CPA300(Me)
                    Else
                        Make_THA300(Me)
                    End If
                Case Struct_Gamme.Classe_Etalon : Make_EPK(Me)
                Case Struct_Gamme.Classe_HTP : Make_HTP300(Me)
            End Select
			'-------------------------------------
			PB_Make(Capteur.Length, MyResources, "Txt_DLL_PB_Loading")
            PB_GO()
            '-------------------------------------
            Dim coef() As Long
            ReDim coef(Capteur.Length - 1)
            For l = 0 To Capteur.Length - 1
                PB_Increm()
                '----------------------
                Try
                    ' A sensor's value is in column "E" & (adresse \ 4), so address 32 reads E8; a
                    ' missing column or non-numeric cell is ignored and leaves coef(l) at 0.
                    coef(l) = Convert.ToInt64(DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("E" & (Capteur(l).adresse \ 4).ToString))
                Catch ex As Exception
                End Try
            Next
            Application.DoEvents()
            ' Second pass sets the baud combo: the sensor whose fct is 104 for CPA/CPE, 107 for
            ' 200/300/Etalon/HTP, or 103 otherwise. A stored value outside 0 to 5 disables it with
            ' the 19200 text in item 0; otherwise item 0 shows 2400 and it is enabled.
            For l = 0 To Capteur.Length - 1
                'gestion UART
				If (Gamme = Struct_Gamme.Classe_CPA_THA) Or (Gamme = Struct_Gamme.Classe_CPE300) Then
                    'pour les CPA et CPE la classe modifie directement
                    'elle grise le boutons (contournement du PIC 16F876)
                    If Capteur(l).fct = 104 Then
                        If coef(l) < 0 Or coef(l) > 5 Then
                            Capteur(l).combo.enabled = False
                            Capteur(l).combo.items(0) = ReadResx("Txt_DLL_19200Bps")
                        Else
                            Capteur(l).combo.items(0) = ReadResx("Txt_DLL_2400Bps")
                            Capteur(l).combo.enabled = True
                        End If
                    End If
					'-------------------------
				ElseIf ((Gamme = Struct_Gamme.Classe_200) Or (Gamme = Struct_Gamme.Classe_300) Or (Gamme = Struct_Gamme.Classe_Etalon) Or (Gamme = Struct_Gamme.Classe_HTP)) Then
                    If Capteur(l).fct = 107 Then
                        If coef(l) < 0 Or coef(l) > 5 Then
                            Capteur(l).combo.enabled = False
                            Capteur(l).combo.items(0) = ReadResx("Txt_DLL_19200Bps")
                        Else
                            Capteur(l).combo.items(0) = ReadResx("Txt_DLL_2400Bps")
                            Capteur(l).combo.enabled = True
                        End If
                    End If
                Else                'pour les THT c'est à l'utilisateur de faire la gestion
                    If Capteur(l).fct = 103 Then
                        If coef(l) < 0 Or coef(l) > 5 Then
                            Capteur(l).combo.enabled = False
                            'Par defaut dans la DLL les classes Uart 1 sont à 1200 bps
                            'Pour les THT il faut les passer à 19200
                            Capteur(l).combo.items(0) = ReadResx("Txt_DLL_19200Bps")
                        Else
                            Capteur(l).combo.items(0) = ReadResx("Txt_DLL_2400Bps")
                            Capteur(l).combo.enabled = True
                        End If
                    End If
                End If
                '--------------- 
                Capteur(l).Value = coef(l)
                ' Value is assigned before Memo so Memo sees the loaded coefficient; a failing
                ' focus call is ignored so the loop continues.
                Capteur(l).Memo()
                Try
                    Capteur(l).focus()
                Catch ex As Exception
                End Try
            Next
            ' ResponseOpen is only set after every sensor is loaded; the cancel path clears the
            ' progress bar itself before leaving.
            ResponseOpen = True
            sender.GetContainerControl.dispose()
        End If
        PB_Kill()
    End Sub

    'Suppression et re-écriture dans le bon sens
    Private Sub Delete(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim DocProfils As New XmlDataDocument()
        If sender.GetContainerControl.tag = "" Then Exit Sub
        DocProfils.DataSet.ReadXml(myPath)
        'recherche du groupe correspondant
        Dim ligne As Integer = 0
        Dim test As String
        Dim NomProfile As String
        ' This loop matches by containment, but the index actually deleted comes from the
        ' exact-match search below.
        Do
            test = CStr(sender.GetContainerControl.tag)
            NomProfile = DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("NAME").ToString & " " & DocProfils.DataSet.Tables("ITEM" & ligne.ToString).Rows(0).Item("NOTE").ToString
            If InStr(test, NomProfile, CompareMethod.Text) > 0 Then Exit Do
            ligne += 1
        Loop
		If MsgBox(ReadResx("Txt_DLL_MSG_SuppresProfil") & test & " ?", MsgBoxStyle.YesNo, ReadResx("Txt_DLL_Confirmation")) <> vbYes Then Exit Sub
        Dim XmlDoc As New XmlDataDocument()
        For i = 0 To DocProfils.DataSet.Tables.Count - 1
            If test = DocProfils.DataSet.Tables(i).Rows(0).Item("NAME").ToString & " " & DocProfils.DataSet.Tables(i).Rows(0).Item("NOTE").ToString Then Exit For
        Next
        ' Xml_Suppress rewrites the file and reloads doc, which Refresh_List then reads.
        Xml_Suppress(i, myPath)
        Refresh_List()
    End Sub
    '-Renvoi le fichier moins la remarque choisie
    Private Function Xml_Suppress(ByVal Item As Integer, ByVal Path As String)
        Dim tampon As String
        Dim debut, fin As Integer
        Dim test As New System.IO.StreamReader(Path)
        tampon = test.ReadToEnd()
        test.Close()
        Try
            debut = InStr(tampon, "<" & "ITEM" & Format(Item, "0") & ">", CompareMethod.Text)
            ' InStr is 1-based, so subtracting one gives the 0-based index of "<ITEMn>" needed by
            ' Remove.
            debut = debut - 1
            fin = InStr(debut + 10, tampon, "</" & "ITEM" & Format(Item, "0") & ">", CompareMethod.Text)
            ' Moves fin (1-based) to the 0-based end of the closing tag, so the removed span runs
            ' from "<ITEMn>" through "</ITEMn>".
            fin = fin - 1 + ("</" & "ITEM" & Format(Item, "0") & ">").Length
            ' Example: for Item 2 with "<ITEM2>" at position 40 and "</ITEM2>" at 100, debut is 39
            ' and fin is 99 + 8 = 107, so 68 characters are removed. If a tag is missing the text
            ' stays unchanged.
            tampon = tampon.Remove(debut, fin - debut)
        Catch ex As Exception
        End Try
        ' Each later "ITEMn>" (both opening and closing tags) becomes "ITEM(n-1)>" until a number
        ' is absent, keeping indexes contiguous. Deleting ITEM1 from ITEM0 to ITEM3 turns ITEM2
        ' into ITEM1 and ITEM3 into ITEM2.
        Do
            Item += 1
            If InStr(tampon, "ITEM" & Format(Item, "0") & ">", CompareMethod.Text) > 0 Then
                '- il y en a un
                tampon = tampon.Replace("ITEM" & Format(Item, "0") & ">", "ITEM" & Format(Item - 1, "0") & ">")
                If InStr(tampon, "ITEM" & Format(Item, "0") & ">", CompareMethod.Text) > 0 Then _
                tampon = tampon.Replace("ITEM" & Format(Item, "0") & ">", "ITEM" & Format(Item - 1, "0") & ">")
            Else
                '- il n'y en a plus
                Exit Do
            End If
        Loop
        ' Overwrites the original file with the edited text.
        Dim Fichier As New System.IO.StreamWriter(Path)
        Fichier.Write(tampon)
        Fichier.Close()
        test = Nothing
        Fichier = Nothing
        '-----------------------------------------------------------------
        Application.DoEvents()
        System.Threading.Thread.Sleep(200)
        Application.DoEvents()
        ' On rouvre le nouveau fichier si il existe
        If System.IO.File.Exists(Path) Then
            ' doc is replaced with the rewritten file so the list shows renumbered items.
            doc = Nothing
            doc = New XmlDataDocument()
            doc.DataSet.ReadXml(Path)
        End If

    End Function
    '- Remet a jour la liste
    Private Sub Refresh_List()
        ' Scans ITEM0 to ITEM200 in doc, skipping absent indexes, and lists entries whose "NAME
        ' NOTE" starts with Filtre regardless of case. An empty Filtre lists all, since InStr
        ' finds an empty string at 1. Because the list is sorted, its order differs from item
        ' order, which is why Choix and Delete look profiles up by text.
        Dim Ligne As Integer
        Dim Msg() As String
        ReDim Msg(200)
        '- on vide la liste
        MyList.Items.Clear()
        MyList.Sorted = True
        For Ligne = 0 To 200
            If Not doc.DataSet.Tables.Contains("ITEM" & Ligne.ToString) Then
            Else
                '-Vérifie s'il y a des Items de libres
                ReDim Preserve Msg(Ligne)
                Msg(Ligne) = Convert.ToString(doc.DataSet.Tables("ITEM" & Ligne.ToString).Rows(0).Item("NAME")) & " " & Convert.ToString(doc.DataSet.Tables("ITEM" & Ligne.ToString).Rows(0).Item("NOTE"))
                ' The "CP" filter takes only entries starting with CP2, CP3 or CPA.
                If Filtre = "CP" Then
                    If InStr(Msg(Ligne), "CP2", CompareMethod.Text) = 1 Then MyList.Items.Add(Msg(Ligne))
                    If InStr(Msg(Ligne), "CP3", CompareMethod.Text) = 1 Then MyList.Items.Add(Msg(Ligne))
                    If InStr(Msg(Ligne), "CPA", CompareMethod.Text) = 1 Then MyList.Items.Add(Msg(Ligne))
                Else
                    If InStr(Msg(Ligne), Filtre, CompareMethod.Text) = 1 Then MyList.Items.Add(Msg(Ligne))
                End If
            End If
        Next
        '-
        If MyList.Items.Count = 0 Then
            ' With no entries the list is hidden and MyLabel is shown instead; otherwise the first
            ' entry is selected.
            MyList.Visible = False
            MyLabel.Visible = True
        Else
            MyList.Visible = True
            MyLabel.Visible = False
        End If
        If MyList.Items.Count > 0 Then MyList.SelectedIndex = 0
    End Sub
    Private Sub SelectType(ByVal sender As Object, ByVal e As EventArgs)
        ' The button's Tag holds the name prefix used as the filter.
        Filtre = CStr(sender.Tag)
        Refresh_List()
    End Sub

#End Region

End Class
