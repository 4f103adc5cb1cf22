' Lets an operator unlock an optional feature on a connected sensor by entering a pair of codes.
' On load the form reads the sensor's code register (8) and serial register (4) through the main
' form's communication object, keeps both in fields and shows the serial as a dotted number. On
' validation it re-reads both registers to confirm the same sensor is still attached. It then
' checks the second code against a value computed from the serial digits and writes register 8
' back with the option's bit added. DialogResult tells the caller whether activation went through
' (OK) or was refused or failed (Abort).
Imports system.NORNEREN.Classe_200_300

Public Class FrmActivation

    ''' <summary>
    ''' The first code box must equal one of these values exactly to select an option; each pairs
    ''' with the OPTION_ constant of the same suffix, the bit in register 8 that marks that option
    ''' as already active.
    ''' </summary>
    Shadows Const CODE_SQR As Integer = 3456
    Shadows Const CODE_MODBUS As Integer = 4567
    Shadows Const CODE_10ePA As Integer = 5678
    Shadows Const OPTION_SQR As Integer = &H200
    Shadows Const OPTION_MODBUS As Integer = &H400
    Shadows Const OPTION_10ePA As Integer = &H2000

    ''' <summary>
    ''' Snapshot of registers 8 and 4 taken by AfficherInfosAppareil; validation compares fresh
    ''' reads against it to reject a sensor swapped after the form opened.
    ''' </summary>
    Private appareil_code As Integer
    Private appareil_serie As Integer

    Private lienMainFrm As Main_Frm
    Private lienRes As System.Resources.ResourceManager

    Private tempStr As String

#Region " Event Form"
    ''' <summary>
    ''' Both references are used without checks: every sensor access goes through refMainFrm and
    ''' every displayed text comes from refRes.
    ''' </summary>
    Public Sub New(ByVal refMainFrm As Main_Frm, ByVal refRes As System.Resources.ResourceManager)

        Call Me.InitializeComponent()
        lienMainFrm = refMainFrm
        lienRes = refRes

    End Sub


    Private Sub FrmActivation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Traduction texte
        Call Traduction()
        Call AfficherInfosAppareil()

    End Sub

#End Region

#Region " Fct affichage"
    ''' <summary>
    ''' Hiding the progress bar and repainting with DoEvents lets the form appear before the
    ''' blocking register reads.
    ''' </summary>
    Private Sub AfficherInfosAppareil()

        ProgressBar1.Visible = False
        Button_Annuler.Visible = True
        Button_Valider.Visible = True
        Me.Refresh()
        Application.DoEvents()

        ' Lecture des registres d'infos de l'appareil ********************
        ' Code du capteur
        Call lienMainFrm.NG.Com.Read_Capteur(8, appareil_code)

        'N° Serie
        Call lienMainFrm.NG.Com.Read_Capteur(4, appareil_serie)
        Try
            ' Values outside 3000000..40000000 are shown as placeholders. Otherwise integer
            ' division splits the number: 12034567\1000000 gives 12, (12034567-12000000)\10000
            ' gives 3 shown as 03, and the remainder is 4567, producing "12.03.4567".
            If appareil_serie < 0 Or appareil_serie < 3000000 Or appareil_serie > 40000000 Then
                tempStr = "??.??.????"
            Else
                tempStr = Format((appareil_serie \ 1000000), "00") & "."
                tempStr = tempStr & Format(((appareil_serie - (1000000 * (appareil_serie \ 1000000))) \ 10000), "00") & "."
                If (appareil_serie - (10000 * (appareil_serie \ 10000))) < 0 Then
                    tempStr = tempStr & Format((-1 * (appareil_serie - (10000 * (appareil_serie \ 10000)))), "0000")
                Else
                    tempStr = tempStr & Format((appareil_serie - (10000 * (appareil_serie \ 10000))), "0000")
                End If
            End If

        Catch ex As Exception
            tempStr = "??.??.????"
        End Try

        ' Affichage des infos de l'appareil
        Label_Appareil.Text = lienMainFrm.NG.Designation & " - n°" & tempStr


        Panel_Appareil.Enabled = True
        ' Validation stays disabled until both code boxes hold text, which GestionBoutonValider
        ' re-checks on each edit; this also holds after a successful activation re-runs this
        ' method.
        Button_Valider.Enabled = False

    End Sub

#End Region

#Region " Event Bp "
    Private Sub Button_Valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Valider.Click

        Dim tempB1 As Integer
        Dim tempB2 As Integer

        Dim boolOK As Boolean = True
        ' Both buttons stay disabled while the sensor is being accessed, so a second click cannot
        ' start an overlapping read and write.
        Button_Valider.Enabled = False
        Button_Annuler.Enabled = False
        ' Lecture des registres ****************************************
        Me.Cursor = Cursors.WaitCursor
        Try

            ' The sensor must answer on the main form's port and both registers must equal the
            ' snapshot before any code is checked; otherwise the dialog ends with Abort and
            ' nothing is written.
            If lienMainFrm.NG.Presence_Same_Capteur(lienMainFrm.ComPort) Then
                Call lienMainFrm.NG.Com.Read_Capteur(8, tempB1)
                Call lienMainFrm.NG.Com.Read_Capteur(4, tempB2)
                ' Controle si c'est le meme appareil
                If tempB1 = appareil_code And tempB2 = appareil_serie Then

                    ' le capteur est le même.  C OK.     
                    Dim NumJour As Integer = CInt(appareil_serie.ToString("00000000").Substring(0, 2))
                    ' The serial is zero-padded to eight digits and cut 2+2+4: 5034567 becomes
                    ' "05034567", giving NumJour 5, NumMois 3 and NumSerie 4567 as inputs to the
                    ' code calculation.
                    Dim NumMois As Integer = CInt(appareil_serie.ToString("00000000").Substring(2, 2))
                    Dim NumSerie As Integer = CInt(appareil_serie.ToString("00000000").Substring(4, 4))
                    If TextBox_Code1.Text = CODE_SQR.ToString Then
                        ' The test is true only while the option bit is clear, so adding the bit
                        ' equals setting it. The second code must then match CalculCode's result.
                        ' If the option is already active nothing is checked, boolOK stays True
                        ' and register 8 is written back unchanged.
                        If (appareil_code And OPTION_SQR) <> OPTION_SQR Then

                            tempB1 = tempB1 + OPTION_SQR

                            Try
                                ' A non-numeric second code makes CInt throw; the exception is
                                ' caught and counts as a wrong code.
                                If CInt(TextBox_Code2.Text) <> CalculCode.GetSQRCode(NumJour, NumMois, NumSerie) Then
                                    boolOK = False
                                End If
                            Catch ex As Exception
                                boolOK = False
                            End Try
                        End If


                    ElseIf TextBox_Code1.Text = CODE_MODBUS.ToString Then
                        If (appareil_code And OPTION_MODBUS) <> OPTION_MODBUS Then

                            tempB1 = tempB1 + OPTION_MODBUS

                            Try
                                If CInt(TextBox_Code2.Text) <> CalculCode.GetModbusCode(NumJour, NumMois, NumSerie) Then
                                    boolOK = False
                                End If
                            Catch ex As Exception
                                boolOK = False
                            End Try
                        End If
                    ElseIf TextBox_Code1.Text = CODE_10ePA.ToString Then
                        If (appareil_code And OPTION_10ePA) <> OPTION_10ePA Then
                            tempB1 = tempB1 + OPTION_10ePA
                            Try
                                If CInt(TextBox_Code2.Text) <> CalculCode.GetResPaCode(NumJour, NumMois, NumSerie) Then
                                    boolOK = False
                                End If
                            Catch ex As Exception
                                boolOK = False
                            End Try
                        End If
                    Else
                        ' A first code matching none of the three constants is refused.
                        boolOK = False
                    End If

                    If boolOK Then

                        ' Le code est OK. on active l'option
                        ' Et on envoi le code d'activation d'option

                        If TextBox_Code1.Text = CODE_10ePA.ToString Then
                            ' Only the 10ePA option, and only when newly set, triggers the
                            ' register initialisation, which runs before the option bit is
                            ' written.
                            If (appareil_code And OPTION_10ePA) <> OPTION_10ePA Then
                                Call InitialiserConfigCapteur()
                            End If
                        End If

                        Call lienMainFrm.NG.Com.Write_Capteur(8, tempB1, False)
                        ' The one-second pause comes before re-reading the registers, so the
                        ' display reflects the state after the write.
                        System.Threading.Thread.Sleep(1000)
                        Call AfficherInfosAppareil()
                        MsgBox(lienRes.GetObject("Txt_DLL_OptionsActivees") & ControlChars.CrLf & lienRes.GetObject("Txt_DLL_RedemarrerAppareil"), MsgBoxStyle.Information, "LCC 300")
                        Me.DialogResult = DialogResult.OK
                    Else
                        MsgBox(lienRes.GetObject("Txt_DLL_CodeIncorrect"), MsgBoxStyle.Critical, "LCC 300")
                        Me.DialogResult = DialogResult.Abort
                    End If
                Else
                    MsgBox(lienRes.GetObject("Txt_Frm_IncompatibiliteProfil"), MsgBoxStyle.Critical, "LCC 300")
                    Me.DialogResult = DialogResult.Abort
                End If
            Else
                MsgBox(lienRes.GetObject("Txt_DLL_PB_NoCapteur"), MsgBoxStyle.Exclamation, "LCC 300")
                Me.DialogResult = DialogResult.Abort
            End If

        Catch ex As Exception
            ' Any exception from the communication calls in the block lands here and ends the
            ' dialog with Abort; the wait cursor is still reset afterwards.
            MsgBox(lienRes.GetObject("Txt_DLL_ReadError"), MsgBoxStyle.Critical, "LCC 300")
            Me.DialogResult = DialogResult.Abort
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes fixed start values to three register ranges, advancing the progress bar once per
    ''' write with a 300 ms pause between writes; the buttons are hidden meanwhile so the operator
    ''' cannot act during the sequence.
    ''' </summary>
    Private Sub InitialiserConfigCapteur()

        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Button_Annuler.Visible = False
        Button_Valider.Visible = False
        Me.Refresh()
        Application.DoEvents()

        Dim adr As Integer
        ' Initialisation calibration
        For adr = &H320 To &H32C Step 4
            If adr = &H320 Then
                If lienMainFrm.NG.Designation.ToString.IndexOf("CPE") > -1 Then
                    Call lienMainFrm.NG.Com.Write_Capteur(adr, 0, True)
                Else
                    Call lienMainFrm.NG.Com.Write_Capteur(adr, 1, True)
                End If

            Else
                Call lienMainFrm.NG.Com.Write_Capteur(adr, 0, True)
            End If

            ProgressBar1.PerformStep()
            System.Threading.Thread.Sleep(300)
        Next

        ' Initialisation Offset
        For adr = &H4B0 To &H4C4 Step 4
            If adr = &H4B8 Then
                Call lienMainFrm.NG.Com.Write_Capteur(adr, 1000, True)
            Else
                Call lienMainFrm.NG.Com.Write_Capteur(adr, 0, True)
            End If

            ProgressBar1.PerformStep()
            System.Threading.Thread.Sleep(300)
        Next

        ' Initialisation
        For adr = &H64C To &H688 Step 20
            Call lienMainFrm.NG.Com.Write_Capteur(adr, 0, True)
            ProgressBar1.PerformStep()
            System.Threading.Thread.Sleep(300)
        Next

        ProgressBar1.Visible = False
        Button_Annuler.Visible = True
        Button_Valider.Visible = True
        Me.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub CheckBox_SQR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call GestionBoutonValider()
    End Sub

    Private Sub CheckBox_Modbus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call GestionBoutonValider()
    End Sub

    Private Sub CheckBox_10ePa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call GestionBoutonValider()
    End Sub

    Private Sub TextBox_Code1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Code1.TextChanged
        Call GestionBoutonValider()
    End Sub

    Private Sub TextBox_Code2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Code2.TextChanged
        Call GestionBoutonValider()
    End Sub

    ''' <summary>
    ''' Only emptiness is checked here; whether the codes are numeric or correct is decided on
    ''' click.
    ''' </summary>
    Private Sub GestionBoutonValider()
        Button_Valider.Enabled = False
        If Not (TextBox_Code1.Text = "") And Not (TextBox_Code2.Text = "") Then
            Button_Valider.Enabled = True
        End If
    End Sub
#End Region

#Region " Textes "
    Private Sub Traduction()

        Me.Text = lienRes.GetObject("Txt_Frm_Mnu_ActiverOptions")
        Button_Valider.Text = lienRes.GetObject("Txt_BpOk")
        Button_Annuler.Text = lienRes.GetObject("Txt_BpAnnuler")
        ' Both labels share one resource string and differ only by the appended " 1 :" or " 2 :".
        Label_Code1.Text = lienRes.GetObject("Txt_DLL_Code") & " 1 :"
        Label_Code2.Text = lienRes.GetObject("Txt_DLL_Code") & " 2 :"

    End Sub

#End Region


End Class
