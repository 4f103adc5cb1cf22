' Handles the main form's language selection, serial-port choice, start-up sequence and writing of
' the sensor configuration. Language resources are PF200-300.<two-letter code>.resources files
' beside the executable. Remplit_Menu_Langues collects them, fills up to four menu entries,
' reselects the saved one through Select_Language, and then Traduction relabels the form from the
' shared Resource manager. Main_Frm_Load fills MemoPage before building the language menu, because
' Traduction reads it, and it settles ComPort through Find_Present_COM and Affiche_Select_Com
' before probing for a sensor. Language, port and pop-up choices persist under the KIMO/LCC300
' section through GetSetting and SaveSetting.
Imports System.KIMO
Imports System.KIMO.Classe_200_300
Imports System.KIMO.Classe_200_300.Classe_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True and switches myLanguage, Resource and NG to Language(Index) only when the
    ''' matching .resources file exists. Otherwise myLanguage is cleared, and Resource and NG keep
    ''' their previous language. Index must lie within Language, or the lookup throws.
    ''' </summary>
    Public Function Select_Language(ByVal Index As Integer) As Boolean
        If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\" & "PF200-300." & Language(Index) & ".resources") = True Then
            myLanguage = Language(Index)
            ' The base name is the checked path without the .resources extension, which the
            ' file-based manager appends itself when it looks up the file.
            Resource = System.Resources.ResourceManager.CreateFileBasedResourceManager(System.Windows.Forms.Application.StartupPath & "\" & "PF200-300." & Language(Index), ".", Nothing)
            NG.Select_Langue(Language(Index))
            Return True
        End If
        myLanguage = ""
        Return False
    End Function
    ''' <summary>
    ''' Rebuilds Language from the resource files on disk, relabels the four language menu entries
    ''' and applies the saved choice. It returns False after a message box when the first entry is
    ''' empty, and True otherwise. It has no declared type, so the value comes back as Object.
    ''' </summary>
    Private Function Remplit_Menu_Langues()
        Dim i As Integer
        Dim J As Integer

        Dim nb_files As Integer = 0
        Dim Infocult As System.Globalization.CultureInfo
        Dim s As String
        Dim Index As Integer
        Dim defaut_is As Byte
        Dim Cultures() As System.Globalization.CultureInfo


        ' AllCultures contains many cultures that share one two-letter code, such as several
        ' regional French cultures that all give "fr". The same file is therefore met repeatedly
        ' and has to be filtered below.
        Cultures = System.Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.AllCultures)
        nb_files = 0
        Index = 0
        For Each Infocult In Cultures
            s = Infocult.TwoLetterISOLanguageName
            nb_files = nb_files + 1
            ' Resource is reassigned for every culture, whether or not its file exists. The
            ' Select_Language calls further down decide which manager finally stays.
            Resource = System.Resources.ResourceManager.CreateFileBasedResourceManager(System.Windows.Forms.Application.StartupPath & "\" & "PF200-300" & "." & s, ".", Nothing)
            If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\" & "PF200-300" & "." & s & ".resources") = True Then
                ' Verifier si filename  n'est pas deja dans Language()
                For i = 0 To Index - 1
                    ' Like with a plain two-letter pattern acts as an equality test, so a code
                    ' already in Language skips the append.
                    If s Like Language(i) Then GoTo Deja_Liste
                Next
                ' Language grows by one slot per new code, so its order follows the order
                ' GetCultures returns. That order decides which code sits behind each menu entry.
                ReDim Preserve Language(Index)
                Index = Index + 1
                Language(Index - 1) = s
            End If
Deja_Liste:
        Next
        ' J is the last index to show, because only four menu entries exist. With six languages J
        ' = 3 and the last two are never offered; with two languages J = 1.
        If Language.Length > 4 Then
            J = 3
        Else
            J = Language.Length - 1
        End If
        ' An empty first entry is treated as "no resource file found". The menu rebuild below
        ' still runs after the message.
        If Language(0) Like Nothing Then
            MsgBox("Pas de fichier de resources..." & vbCrLf & "No resources files...", MsgBoxStyle.Critical, "Error")
            Remplit_Menu_Langues = False
        Else
            Remplit_Menu_Langues = True
        End If

        ' All four entries are hidden and unchecked first. Entries beyond J then stay hidden after
        ' a rebuild, and only the saved choice ends up checked.
        MenuLangue1.Visible = False
        MenuLangue1.Checked = False
        MenuLangue2.Visible = False
        MenuLangue2.Checked = False
        MenuLangue3.Visible = False
        MenuLangue3.Checked = False
        MenuLangue4.Visible = False
        MenuLangue4.Checked = False

        For i = 0 To J
            ' Select_Language loads language i, so Txt_ResourcesLangue yields that language's own
            ' name for its menu entry. This leaves Resource on the last language shown, which is
            ' why the chosen one is selected again after the loop.
            If Select_Language(i) = True Then
                Try
                    Select Case i
                        Case 0
                            MenuLangue1.Text = Resource.GetString("Txt_ResourcesLangue")
                            MenuLangue1.Visible = True
                            ' The saved Langue value is a 1-based menu position: "1" maps to
                            ' Language(0) and "4" to Language(3). A value past J checks nothing
                            ' and leaves defaut_is at 0, the first language; for example, "3" with
                            ' only two languages.
                            If GetSetting("KIMO", "LCC300", "Langue", "") = "1" Then
                                MenuLangue1.Checked = True
                                defaut_is = i
                            Else
                                MenuLangue1.Checked = False
                            End If
                        Case 1
                            MenuLangue2.Text = Resource.GetString("Txt_ResourcesLangue")
                            MenuLangue2.Visible = True
                            If GetSetting("KIMO", "LCC300", "Langue", "") = "2" Then
                                MenuLangue2.Checked = True
                                defaut_is = i
                            Else
                                MenuLangue2.Checked = False
                            End If
                        Case 2
                            MenuLangue3.Text = Resource.GetString("Txt_ResourcesLangue")
                            MenuLangue3.Visible = True
                            If GetSetting("KIMO", "LCC300", "Langue", "") = "3" Then
                                MenuLangue3.Checked = True
                                defaut_is = i
                            Else
                                MenuLangue3.Checked = False
                            End If
                        Case 3
                            MenuLangue4.Text = Resource.GetString("Txt_ResourcesLangue")
                            MenuLangue4.Visible = True
                            If GetSetting("KIMO", "LCC300", "Langue", "") = "4" Then
                                MenuLangue4.Checked = True
                                defaut_is = i
                            Else
                                MenuLangue4.Checked = False
                            End If
                    End Select
                Catch ex As Exception
                End Try
            End If
        Next
        ' Restores the saved language after the loop's switching, then Traduction relabels every
        ' control with it. NG.Select_Langue is called here even when the file check fails.
        Select_Language(defaut_is)
        NG.Select_Langue(Language(defaut_is))
        Traduction()
    End Function
    ''' <summary>
    ''' Each language entry stores its 1-based position and then rebuilds the whole menu. The
    ''' rebuild both moves the check mark and retranslates the form.
    ''' </summary>
    Private Sub MenuLangue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLangue1.Click
        SaveSetting("KIMO", "LCC300", "Langue", "1")
        Remplit_Menu_Langues()
    End Sub
    Private Sub MenuLangue2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLangue2.Click
        SaveSetting("KIMO", "LCC300", "Langue", "2")
        Remplit_Menu_Langues()
    End Sub
    Private Sub MenuLangue3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLangue3.Click
        SaveSetting("KIMO", "LCC300", "Langue", "3")
        Remplit_Menu_Langues()
    End Sub
    Private Sub MenuLangue4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuLangue4.Click
        SaveSetting("KIMO", "LCC300", "Langue", "4")
        Remplit_Menu_Langues()
    End Sub
    ''' <summary>
    ''' Relabels the form from the current Resource. It runs NG.Traduction on the controls of every
    ''' MemoPage page, then sets alarm tab captions, the options summary, buttons, group boxes,
    ''' menus and the main tab captions. MemoPage must already hold its eleven pages, as
    ''' Main_Frm_Load sets them.
    ''' </summary>
    Private Sub Traduction()
        Dim i As Integer
        Dim j As Integer

        For i = 0 To MemoPage.Length - 1
            For j = 0 To MemoPage(i).Controls.Count - 1
                NG.Traduction(MemoPage(i).Controls(j))
            Next
        Next

        ' Alarm pages are matched by Name rather than by position, so only tabs present in
        ' TabAlarmes get a caption. OngletAlarmes(k) supplies the resource key for MemoPage(k).
        ' Any exception in this block is ignored, and the remaining labels are still set.
        Try
            For i = 0 To TabAlarmes.TabPages.Count - 1
                If TabAlarmes.TabPages(i).Name = MemoPage(0).Name Then
                    TabAlarmes.TabPages(i).Text = Resource.GetObject(OngletAlarmes(0))
                End If
                If TabAlarmes.TabPages(i).Name = MemoPage(1).Name Then
                    TabAlarmes.TabPages(i).Text = Resource.GetObject(OngletAlarmes(1))
                End If
                If TabAlarmes.TabPages(i).Name = MemoPage(2).Name Then
                    TabAlarmes.TabPages(i).Text = Resource.GetObject(OngletAlarmes(2))
                End If
                If TabAlarmes.TabPages(i).Name = MemoPage(3).Name Then
                    TabAlarmes.TabPages(i).Text = Resource.GetObject(OngletAlarmes(3))
                End If
            Next
        Catch ex As Exception
        End Try

        ' LabelOptions is rebuilt from empty on every call, with one line per enabled NG option,
        ' so repeated translations do not stack text. The display option line appears only for the
        ' Classe_200, Classe_300 and Classe_Etalon ranges.
        LabelOptions.Text = ""
        If NG.Gamme = Struct_Gamme.Classe_200 Or NG.Gamme = Struct_Gamme.Classe_300 Or NG.Gamme = Struct_Gamme.Classe_Etalon Then
            If NG.Afficheur Then
                With LabelOptions
                    .Text &= Resource.GetObject("Txt_Frm_Option1") & vbCrLf
                End With
            End If
        End If
        If NG.Modbus Then
            With LabelOptions
                .Text &= Resource.GetObject("Txt_Frm_Option2") & vbCrLf
            End With
        End If
        If NG.SQR Then
            With LabelOptions
                .Text &= Resource.GetObject("Txt_Frm_Option3") & vbCrLf
            End With
        End If
        If NG.DixiemePa Then
            With LabelOptions
                .Text &= Resource.GetObject("Txt_Frm_Option4") & vbCrLf
            End With
        End If


        BpValider.Text = Resource.GetObject("Txt_Frm_Mnu_Config")
        BpRead.Text = Resource.GetObject("Txt_Frm_Mnu_Lecture")
        BpWrite.Text = Resource.GetObject("Txt_Frm_Mnu_OpenProfil")

        GBDesignation.Text = Resource.GetObject("Txt_Designation")
        GroupBox1.Text = Resource.GetObject("Txt_Fct_VersionSoft")
        GroupBox37.Text = Resource.GetObject("Txt_Frm_Mnu_Option")

        MenuCommandes.Text = Resource.GetObject("Txt_Frm_Mnu_Commandes")
        MenuLecture.Text = Resource.GetObject("Txt_Frm_Mnu_Lecture")
        MenuOpenProfil.Text = Resource.GetObject("Txt_Frm_Mnu_OpenProfil")
        MenuSaveProfil.Text = Resource.GetObject("Txt_Frm_Mnu_SaveProfil")
        MenuWrite.Text = Resource.GetObject("Txt_Frm_Mnu_Config")
        MenuAjust.Text = Resource.GetObject("Txt_Frm_Mnu_Ajust")
        MenuActivation.Text = Resource.GetObject("Txt_Frm_Mnu_ActiverOptions")
        MenuQuitter.Text = Resource.GetObject("Txt_Frm_Mnu_Quitter")

        MenuParametres.Text = Resource.GetObject("Txt_Frm_Mnu_Parametres")
        MenuCOM.Text = Resource.GetObject("Txt_Frm_Mnu_SelectCom")
        MenuOption.Text = Resource.GetObject("Txt_Frm_Mnu_Option")
        MenuLangues.Text = Resource.GetObject("Txt_Frm_Mnu_SelectLang")
        MenuAssistants.Text = Resource.GetObject("Txt_Frm_Mnu_PopUps")

        MenuAbout.Text = Resource.GetObject("Txt_Frm_Mnu_ABout")
        MenuAPropos.Text = Resource.GetObject("Txt_Frm_Mnu_APropos")

        ' MemoPage(4) to MemoPage(10) are the main tabs, captioned from Txt_Index1 to Txt_Index7
        ' in the same order.
        MemoPage(4).Text = Resource.GetObject("Txt_Index1")
        MemoPage(5).Text = Resource.GetObject("Txt_Index2")
        MemoPage(6).Text = Resource.GetObject("Txt_Index3")
        MemoPage(7).Text = Resource.GetObject("Txt_Index4")
        MemoPage(8).Text = Resource.GetObject("Txt_Index5")
        MemoPage(9).Text = Resource.GetObject("Txt_Index6")
        MemoPage(10).Text = Resource.GetObject("Txt_Index7")

        Button_Mesures.Text = Resource.GetObject("Txt_Frm_Mesure")

    End Sub
    ''' <summary>
    ''' Shows the entry for each port from 1 to 4 only where Check_COM returns True.
    ''' Affiche_Select_Com then relies on that visibility to pick and check one port.
    ''' </summary>
    Private Sub Find_Present_COM()
        Dim A As New Classe_200_300.Protocole_200_300

        MenuCOM1.Visible = A.Check_COM(1)
        MenuCOM1.Checked = False
        MenuCOM2.Visible = A.Check_COM(2)
        MenuCOM2.Checked = False
        MenuCOM3.Visible = A.Check_COM(3)
        MenuCOM3.Checked = False
        MenuCOM4.Visible = A.Check_COM(4)
        MenuCOM4.Checked = False

        Affiche_Select_Com()
    End Sub
    ''' <summary>
    ''' Chooses ComPort from the saved Com setting and falls back to the first visible entry when
    ''' the saved port is not shown. It saves the choice, then probes the port, retrying others on
    ''' failure.
    ''' </summary>
    Private Sub Affiche_Select_Com()
        Dim i As Byte
        Dim Protocole As New Classe_200_300.Protocole_200_300

        i = 0
        'Lire settings
        ComPort = Val(GetSetting("KIMO", "LCC300", "Com", ""))

        MenuCOM1.Checked = False
        MenuCOM2.Checked = False
        MenuCOM3.Checked = False
        MenuCOM4.Checked = False
        ' Each case keeps the saved port if its entry is visible; otherwise the first visible
        ' entry in COM1 to COM4 order wins. Example: saved 3 with only COM2 and COM4 visible
        ' checks COM2 and sets ComPort = 2. With no entry visible, ComPort keeps the saved value
        ' and nothing is checked.
        Select Case ComPort
            Case 1
                If MenuCOM1.Visible = True Then
                    MenuCOM1.Checked = True
                Else
                    If MenuCOM1.Visible = True Then
                        MenuCOM1.Checked = True
                        ComPort = 1
                    Else
                        If MenuCOM2.Visible = True Then
                            MenuCOM2.Checked = True
                            ComPort = 2
                        Else
                            If MenuCOM3.Visible = True Then
                                MenuCOM3.Checked = True
                                ComPort = 3
                            Else
                                If MenuCOM4.Visible = True Then
                                    MenuCOM4.Checked = True
                                    ComPort = 4
                                End If
                            End If
                        End If
                    End If
                End If
            Case 2
                If MenuCOM2.Visible = True Then
                    MenuCOM2.Checked = True
                Else
                    If MenuCOM1.Visible = True Then
                        MenuCOM1.Checked = True
                        ComPort = 1
                    Else
                        If MenuCOM2.Visible = True Then
                            MenuCOM2.Checked = True
                            ComPort = 2
                        Else
                            If MenuCOM3.Visible = True Then
                                MenuCOM3.Checked = True
                                ComPort = 3
                            Else
                                If MenuCOM4.Visible = True Then
                                    MenuCOM4.Checked = True
                                    ComPort = 4
                                End If
                            End If
                        End If
                    End If
                End If
            Case 3
                If MenuCOM3.Visible = True Then
                    MenuCOM3.Checked = True
                Else
                    If MenuCOM1.Visible = True Then
                        MenuCOM1.Checked = True
                        ComPort = 1
                    Else
                        If MenuCOM2.Visible = True Then
                            MenuCOM2.Checked = True
                            ComPort = 2
                        Else
                            If MenuCOM3.Visible = True Then
                                MenuCOM3.Checked = True
                                ComPort = 3
                            Else
                                If MenuCOM4.Visible = True Then
                                    MenuCOM4.Checked = True
                                    ComPort = 4
                                End If
                            End If
                        End If
                    End If
                End If
            Case 4
                If MenuCOM4.Visible = True Then
                    MenuCOM4.Checked = True
                Else
                    If MenuCOM1.Visible = True Then
                        MenuCOM1.Checked = True
                        ComPort = 1
                    Else
                        If MenuCOM2.Visible = True Then
                            MenuCOM2.Checked = True
                            ComPort = 2
                        Else
                            If MenuCOM3.Visible = True Then
                                MenuCOM3.Checked = True
                                ComPort = 3
                            Else
                                If MenuCOM4.Visible = True Then
                                    MenuCOM4.Checked = True
                                    ComPort = 4
                                End If
                            End If
                        End If
                    End If
                End If
            Case Else
                If MenuCOM1.Visible = True Then
                    MenuCOM1.Checked = True
                    ComPort = 1
                Else
                    If MenuCOM1.Visible = True Then
                        MenuCOM1.Checked = True
                        ComPort = 1
                    Else
                        If MenuCOM2.Visible = True Then
                            MenuCOM2.Checked = True
                            ComPort = 2
                        Else
                            If MenuCOM3.Visible = True Then
                                MenuCOM3.Checked = True
                                ComPort = 3
                            Else
                                If MenuCOM4.Visible = True Then
                                    MenuCOM4.Checked = True
                                    ComPort = 4
                                End If
                            End If
                        End If
                    End If
                End If
        End Select
        SaveSetting("KIMO", "LCC300", "Com", CStr(ComPort))
' Only an exception from Check_COM causes a retry, and its return value is ignored here. Each
' retry sets ComPort to i, stepping through 1, 2, 3 and 4. After the saved port and those four
' have all thrown, five attempts in all, the program reports Txt_Frm_No_COM and stops.
Chercher_Adresse:
        Try
            Protocole.Check_COM(ComPort)
        Catch ex As Exception
            If i >= 4 Then
                MsgBox(Resource.GetObject("Txt_Frm_No_COM"), MsgBoxStyle.Critical, Resource.GetObject("Txt_Frm_EndSoft"))
                ' End on the next line terminates the whole application immediately after the form
                ' is disposed.
                Me.Dispose()
                End
            End If
            i = i + 1
            ComPort = i
            GoTo Chercher_Adresse
        End Try
    End Sub
    ''' <summary>
    ''' Fills MemoPage and applies the saved language. It then shows a splash while choosing a port
    ''' and probing for a sensor, and offers to read the sensor before enabling the form.
    ''' </summary>
    Private Sub Main_Frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim MyForm As Form
        Dim MyImage As Image

        ' MemoPage fixes the page order that the other methods rely on: 0 to 3 are alarm pages
        ' captioned through OngletAlarmes, and 4 to 10 are the main tabs. It must be filled before
        ' Remplit_Menu_Langues, whose Traduction call reads it.
        ReDim MemoPage(10)
        MemoPage(0) = TabAlarme1
        MemoPage(1) = TabAlarme2
        MemoPage(2) = TabAlarme3
        MemoPage(3) = TabAlarme4
        MemoPage(4) = TabGeneral
        MemoPage(5) = TabChannel
        MemoPage(6) = TabOutput
        MemoPage(7) = TabAlarme
        MemoPage(8) = TabReglages
        MemoPage(9) = TabVitesse
        MemoPage(10) = TabPurgeMode

        Me.Text = System.Windows.Forms.Application.ProductName & " " & System.Windows.Forms.Application.CompanyName

        'Lire settings
        If GetSetting("KIMO", "LCC300", "Langue", "100") = "100" Then
            'Creer une nouvelle
            SaveSetting("KIMO", "LCC300", "Langue", CStr(1))
        End If

        ' Languages are loaded before the splash is built, so Img_Start comes from the selected
        ' resource file.
        Remplit_Menu_Langues()

        MyForm = New Form

        ' A missing Img_Start leaves MyImage as Nothing, and a non-image throws
        ' InvalidCastException, which is ignored. In both cases the splash keeps its default size
        ' with no background.
        Try
            MyImage = CType(Resource.GetObject("Img_Start"), Image)
        Catch ex As Exception

        End Try
        MyForm.FormBorderStyle = FormBorderStyle.None
        If MyImage IsNot Nothing Then MyForm.Size = MyImage.Size
        MyForm.BackgroundImage = MyImage
        MyForm.StartPosition = FormStartPosition.CenterScreen
        MyForm.TopMost = True
        MyForm.Show()
        ' Find_Present_COM must run before the sensor probe below, because it settles ComPort and
        ' may end the program when no port answers.
        MyDataBaseFile = GetProfilsPath()
        Find_Present_COM()
        Rafraichit()
        Me.Show()
        ' The main form stays visible but disabled until the sensor question is settled and the
        ' splash is gone.
        Me.Enabled = False

        ' Any stored PopUps value other than "OFF", including no value at all, leaves assistants
        ' on.
        If GetSetting("KIMO", "LCC300", "PopUps", "") = "OFF" Then
            MenuAssistants.Checked = False
        Else
            MenuAssistants.Checked = True
        End If
        ' Only a sensor answering on ComPort leads to the read offer. A Yes reads it through
        ' LectureOk and runs Traduction again, which rebuilds the option summary from NG's flags.
        If NG.Presence_Capteur(ComPort) = True Then
            MyForm.Hide()
            If MsgBox(Resource.GetObject("Txt_MSG_QuestionReadCapteur"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                LectureOk(Nothing, Nothing)
                Traduction()
            End If
        Else
            MyForm.Hide()
        End If
        MyForm.Dispose()

        Beep()
        Me.Enabled = True
        Me.Refresh()
        Make_Afficheur()
    End Sub

    ''' <summary>
    ''' Stores "OFF" to turn assistants off and an empty string to turn them on, which matches the
    ''' test in Main_Frm_Load.
    ''' </summary>
    Private Sub MenuAssistants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAssistants.Click
        If MenuAssistants.Checked = True Then
            SaveSetting("KIMO", "LCC300", "PopUps", "OFF")
            MenuAssistants.Checked = False
        Else
            SaveSetting("KIMO", "LCC300", "PopUps", "")
            MenuAssistants.Checked = True
        End If
    End Sub

    Private Sub MenuWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuWrite.Click
        Ecriture()
    End Sub

    Private Sub BpValider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BpValider.Click
        Ecriture()
    End Sub

    Private Sub BpRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BpRead.Click
        Lecture_Capteur()
    End Sub
    ''' <summary>
    ''' Up then Down leaves the value where it was. The Up step makes the control parse text that
    ''' was typed but not yet committed, so Value holds what the user sees before a write.
    ''' </summary>
    Private Sub ValideNumeric(ByVal OBJ As NumericUpDown)
        OBJ.Refresh()
        OBJ.UpButton()
        OBJ.DownButton()
        OBJ.Update()
    End Sub
    ''' <summary>
    ''' Writes the edited configuration to the sensor. It packs the codes for AT designations,
    ''' commits pending NumericUpDown edits, and writes only when the same sensor is still on
    ''' ComPort, calling memo on each value after a successful write. The form and Timer1 stay
    ''' disabled until every path reaches the end.
    ''' </summary>
    Private Sub Ecriture()
        Dim i As Integer
        Dim j, K As Integer
        Dim l As Integer

        Me.Enabled = False

        ' InStr returns a 1-based position, or 0 when absent, so any designation containing "AT"
        ' anywhere takes this branch. Each pair is packed as low + 65536 * high: Code(0) = 5 and
        ' Code(1) = 2 give 5 + 131072 = 131077. The slots are counted back from the end of
        ' NG.Capteur, and OldCode is then synced to Code.
        If InStr(NG.Designation, "AT") Then
            NG.Capteur(NG.Capteur.Length - CAL6).value = Code(0) + 65536 * Code(1)
            NG.Capteur(NG.Capteur.Length - CAL5).value = Code(2) + 65536 * Code(3)
            NG.Capteur(NG.Capteur.Length - CAL4).value = Code(4) + 65536 * Code(5)
            NG.Capteur(NG.Capteur.Length - CAL3).value = Code(6) + 65536 * Code(7)
            NG.Capteur(NG.Capteur.Length - CAL2).value = Code(8) + 65536 * Code(9)
            NG.Capteur(NG.Capteur.Length - CAL1).value = Code(10) + 65536 * Code(11)
            For i = 0 To 11
                OldCode(i) = Code(i)
            Next
        End If

        ' Every control on every Tab page is refreshed. Only controls whose exact type is
        ' NumericUpDown, not a subclass, are committed, and an error on one control does not stop
        ' the rest.
        For i = 0 To Tab.TabPages.Count - 1
            For j = 0 To Tab.TabPages(i).Controls.Count - 1
                Tab.TabPages(i).Controls(j).Refresh()
                Try
                    If Tab.TabPages(i).Controls(j).GetType Is GetType(NumericUpDown) Then
                        ValideNumeric(CType(Tab.TabPages(i).Controls(j), NumericUpDown))
                    End If
                Catch ex As Exception
                End Try
            Next
        Next

        Timer1.Enabled = False
        ' The write happens only when the sensor on ComPort matches the loaded one. Otherwise, a
        ' successful Read_Capteur(&H8, l) means some sensor answered and the profile is reported
        ' incompatible; a failed read is reported as no sensor.
        If NG.Presence_Same_Capteur(ComPort) = True Then
            If NG.Write() = True Then
                ' memo runs on every entry only after Write returns True. A failed write leaves
                ' the entries unmarked and shows nothing here.
                For K = 0 To NG.Capteur.Length - 1
                    NG.Capteur(K).memo()
                Next
            End If
        Else
            'on tente de lire l'adresse de COM
            If NG.Com.Read_Capteur(&H8, l) = True Then
                MsgBox(Resource.GetObject("Txt_Frm_IncompatibiliteProfil"))
            Else
                MsgBox(Resource.GetObject("Txt_Frm_NoCapteur"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End If
        End If
        Timer1.Enabled = True
        Me.Enabled = True
        Me.Focus()
        Me.Refresh()

    End Sub
End Class
