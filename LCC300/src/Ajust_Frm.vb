' Calibration dialog for a measuring device on a serial port. At load, Find opens the port, reads
' identification register 8 and sets the title and check boxes for the detected model.
' ButtonStart_Click reads the register again and runs the adjustment routines for that model. Each
' routine prompts the operator through Attente or MsgBox and reads and writes numbered registers
' through a Protocole_200_300 instance. The decoded identification sits in the shared Gamme and
' Type fields, which several methods overwrite. Fin_Ajustage ends the session and disposes the
' form, and the Disposed handler then re-enables the calling form that the constructor disabled.
Imports System.KIMO
Public Class Ajust_Frm
    Inherits System.Windows.Forms.Form

    Dim NG As New Classe_200_300.Protocole_200_300
    Dim Ref_Form As System.Windows.Forms.Form
    ''' <summary>
    ''' Holds register 8 as read, then its decoded bits 4 to 7 (the family). Find and
    ''' ButtonStart_Click each read and decode it again.
    ''' </summary>
    Dim Gamme%
    ''' <summary>
    ''' Holds bits 0 and 1 of register 8 right after a decode. The range branches of Find and
    ''' Suite_Ajuste_SPI overwrite it with the value of register 2816.
    ''' </summary>
    Dim Type%
    Dim Resource As System.Resources.ResourceManager
    ''' <summary>
    ''' Keeps the caller and the resource manager that supplies every prompt text. The caller stays
    ''' disabled until Ajust_Frm_Disposed re-enables it.
    ''' </summary>
    Sub New(ByVal frm As System.Windows.Forms.Form, ByVal Res As System.Resources.ResourceManager)
        MyBase.New()
        Ref_Form = frm
        Resource = Res
        '
        ' Cet appel est requis par le Concepteur Windows Form.
        '
        InitializeComponent()
        Ref_Form.Enabled = False

        ButtonStart.Text = Resource.GetObject("Txt_Ajust_Button")

    End Sub

    ''' <summary>
    ''' Reopens the serial link from scratch. A port that is still open is closed first, and
    ''' Check_COM then gets the stored Com setting, or 1 when none is stored. Val turns the stored
    ''' text into the port number.
    ''' </summary>
    Private Function Check()
        If NG.MSC.IsOpen Then
            NG.MSC.Close()
        End If
        NG.Check_COM(Val(GetSetting("KIMO", "LCC300", "Com", 1)))
    End Function

    ''' <summary>
    ''' Runs two steps for each ticked channel box. Boxes 1 to 3 drive channels 1 to 3 with O_10
    ''' False, and boxes 4 to 6 drive the same channels with O_10 True. The first confirmed prompt
    ''' sends the low command and the second sends the high one; Cancel skips only that step.
    ''' </summary>
    Private Function Ajustage_ATT_ATE()
        If Check_Voie1.Checked = True Then
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_4") & " 1", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(1, False, False)
            End If
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_5") & " 1", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(1, False, True)
            End If
        End If
        If Check_Voie2.Checked = True Then
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_4") & " 2", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(2, False, False)
            End If
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_5") & " 2", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(2, False, True)
            End If
        End If
        If Check_Voie3.Checked = True Then
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_4") & " 3", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(3, False, False)
            End If
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_5") & " 3", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(3, False, True)
            End If
        End If
        '-------------------------------------------------------------O-10V
        If Check_Voie4.Checked = True Then
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_6") & " 1", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(1, True, False)
            End If
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_7") & " 1", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(1, True, True)
            End If
        End If
        If Check_Voie5.Checked = True Then
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_6") & " 2", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(2, True, False)
            End If
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_7") & " 2", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(2, True, True)
            End If
        End If
        If Check_Voie6.Checked = True Then
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_6") & " 3", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(3, True, False)
            End If
            If MsgBox(Resource.GetObject("Txt_Ajust_ATT_7") & " 3", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Ajuste_ATTATE(3, True, True)
            End If
        End If
        ' Runs even when no box is ticked, so the device always leaves adjustment mode from this
        ' routine.
        Fin_Ajustage()
    End Function

    ''' <summary>
    ''' Adjusts the probe. For temperature, a raw reading is stored for each confirmed point. For
    ''' humidity, two points each store a raw reading, a typed reference and a reference
    ''' temperature. A failed write only beeps, and the sequence goes on.
    ''' </summary>
    Private Function Ajuste_KiClip()
        Dim cpt&
        Dim xk!
        Dim i As Byte
        Dim reponse$
        Dim desim, desimv As Char
        ' Labels of the eight temperature points; point i is stored in register 20 + i, e.g. 20°C
        ' (i = 3) in 23.
        Dim tmpstr$() = {"-40°C", "-20°C", "0°C", "20°C", "50°C", "80°C", "120°C", "180°C"}

        '
        '------------------------
        'Détection séparateur décimal
        'pour convertir entree clavier xx,xx xx.xx -> xx,xx
        desim = Mid(CStr(0.5), 2, 1)
        ' CStr(0.5) follows the current culture, so its second character is the decimal separator,
        ' and desimv is set to the other one. Replacing desimv with desim accepts both forms: on a
        ' comma culture, 12.5 becomes 12,5.
        If desim = "." Then desimv = "," Else desimv = "."

        ' Registers 6 and 7 are cleared before any point is taken. Each point is confirm-only
        ' (Saisie False), so the operator answers OK or Cancel and types no value.
        If CheckMesure2.Checked Then    ' Température
            If Not NG.Write_KiClip(6, 0) Then Beep()
            If Not NG.Write_KiClip(7, 0) Then Beep()
            For i = 0 To 7
                ' Cancel returns an empty string, and that point's register is left untouched.
                reponse = Attente(Resource.GetObject("Txt_Ajust_PtX") & tmpstr(i), tmpstr(i), False)
                If reponse <> "" Then
                    ' Register 123 is read once more if the read fails.
                    If Not NG.Read_KiClip(123, cpt) Then NG.Read_KiClip(123, cpt)

                    ' A zero reading gets one more read; a zero from that read is still stored.
                    If cpt = 0 Then NG.Read_KiClip(123, cpt)
                    Application.DoEvents()
                    If Not NG.Write_KiClip(20 + i, cpt) Then Beep()
                End If
            Next
        End If

        ' Registers 8 and 9 are cleared, then two humidity points, at 9 and 75 %HR, are taken with
        ' typed references.
        If CheckMesure1.Checked Then ' Hr
            If Not NG.Write_KiClip(8, 0) Then Beep()
            If Not NG.Write_KiClip(9, 0) Then Beep()
            ' The default 9 is passed as a number and shown as its text.
            reponse = Attente(Resource.GetObject("Txt_Ajust_Stat9HR"), 9, True)
            If IsNumeric(reponse.Replace(desimv, desim)) Then
                ' The raw reading from register 129 is stored in 12, and the typed reference goes
                ' to 10 in tenths. Example: 11,3 or 11.3 gives 113.
                NG.Read_KiClip(129, cpt)

                If Not NG.Write_KiClip(12, cpt) Then Beep()
                cpt = Convert.ToSingle(reponse.Replace(desimv, desim)) * 10
                If Not NG.Write_KiClip(10, cpt) Then Beep()

                ' Register 14 holds the reference temperature in tenths. A stored value outside
                ' 100 to 300 gives 20 as the prompt default; otherwise, e.g., 235 is shown as
                ' 23.5.
                NG.Read_KiClip(14, xk)
                If xk < 100 Or xk > 300 Then
                    xk = 20
                Else
                    xk = xk / 10
                End If
                reponse = Attente(Resource.GetObject("Txt_Ajust_Temp9HR"), Format(xk, "0.0"), True)
                ' Cancel or a non-numeric entry keeps the stored temperature, since IsNumeric of
                ' an empty string is False.
                If IsNumeric(reponse.Replace(desimv, desim)) Then
                    cpt = Convert.ToSingle(reponse.Replace(desimv, desim)) * 10
                    If Not NG.Write_KiClip(14, cpt) Then Beep()
                End If
            End If
            ' The second point is prompted even if the first was cancelled. Its raw value goes to
            ' 13 and its reference to 11, and its temperature also goes to 14, replacing the one
            ' entered for the first point.
            reponse = Attente(Resource.GetObject("Txt_Ajust_Stat75HR"), 75, True)
            If IsNumeric(reponse.Replace(desimv, desim)) Then
                NG.Read_KiClip(129, cpt)

                If Not NG.Write_KiClip(13, cpt) Then Beep()
                cpt = Convert.ToSingle(reponse.Replace(desimv, desim)) * 10
                If Not NG.Write_KiClip(11, cpt) Then Beep()

                NG.Read_KiClip(14, xk)
                If xk < 100 Or xk > 300 Then
                    xk = 20
                Else
                    xk = xk / 10
                End If
                reponse = Attente(Resource.GetObject("Txt_Ajust_Temp75HR"), Format(xk, "0.0"), True)
                If IsNumeric(reponse.Replace(desimv, desim)) Then
                    cpt = Convert.ToSingle(reponse.Replace(desimv, desim)) * 10
                    If Not NG.Write_KiClip(14, cpt) Then Beep()
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Gives focus to the control that raised the mouse event. sender is late-bound, so the call is
    ''' resolved at run time.
    ''' </summary>
    Private Sub Bp_Check(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        sender.focus()
    End Sub
    ''' <summary>
    ''' Adjusts pressure and temperature through the SPI registers. The pressure points depend on
    ''' the range read from register 2816 and the limit in SPI register 6. The temperature points
    ''' store raw SPI readings for each confirmed point.
    ''' </summary>
    Private Function Suite_Ajuste_SPI()
        Dim Saisie(10) As Integer
        Dim Offsets(10) As Integer
        Dim i As Byte
        Dim cpt As Long
        Dim cptmin As Long
        Dim SPI(3, 10) As String
        Dim MsgUser As Boolean
        Dim reponse As String
        Dim a#
        Dim test As Integer
        Dim RangeSPI As Integer


        ' Holds one row of nominal points per range code, with the zero point in column 0. Rows 0
        ' to 2 hold the same values, so only range code 4 uses the tenfold row.
        SPI(0, 0) = Resource.GetObject("Txt_Ajust_AutoZ") : SPI(0, 1) = "900" : SPI(0, 2) = "750" : SPI(0, 3) = "500" : SPI(0, 4) = "200" : SPI(0, 5) = "100" : SPI(0, 6) = "-100" : SPI(0, 7) = "-200" : SPI(0, 8) = "-500" : SPI(0, 9) = "-750" : SPI(0, 10) = "-900"
        SPI(1, 0) = Resource.GetObject("Txt_Ajust_AutoZ") : SPI(1, 1) = "900" : SPI(1, 2) = "750" : SPI(1, 3) = "500" : SPI(1, 4) = "200" : SPI(1, 5) = "100" : SPI(1, 6) = "-100" : SPI(1, 7) = "-200" : SPI(1, 8) = "-500" : SPI(1, 9) = "-750" : SPI(1, 10) = "-900"
        SPI(2, 0) = Resource.GetObject("Txt_Ajust_AutoZ") : SPI(2, 1) = "900" : SPI(2, 2) = "750" : SPI(2, 3) = "500" : SPI(2, 4) = "200" : SPI(2, 5) = "100" : SPI(2, 6) = "-100" : SPI(2, 7) = "-200" : SPI(2, 8) = "-500" : SPI(2, 9) = "-750" : SPI(2, 10) = "-900"
        SPI(3, 0) = Resource.GetObject("Txt_Ajust_AutoZ") : SPI(3, 1) = "9000" : SPI(3, 2) = "7500" : SPI(3, 3) = "5000" : SPI(3, 4) = "2000" : SPI(3, 5) = "1000" : SPI(3, 6) = "-1000" : SPI(3, 7) = "-2000" : SPI(3, 8) = "-5000" : SPI(3, 9) = "-7500" : SPI(3, 10) = "-9000"

        ' Saisie(i) is the register for point i's raw reading and Offsets(i) the register for its
        ' reference. The value -1 marks the zero point, which has no reference register.
        Saisie(0) = 148 : Saisie(1) = 168 : Saisie(2) = 166 : Saisie(3) = 164 : Saisie(4) = 162 : Saisie(5) = 160 : Saisie(6) = 158 : Saisie(7) = 156 : Saisie(8) = 154 : Saisie(9) = 152 : Saisie(10) = 150
        Offsets(0) = -1 : Offsets(1) = 136 : Offsets(2) = 132 : Offsets(3) = 128 : Offsets(4) = 124
        Offsets(5) = 120 : Offsets(6) = 116 : Offsets(7) = 112 : Offsets(8) = 108 : Offsets(9) = 104 : Offsets(10) = 100


        MsgUser = False


        ' RangeSPI caps the magnitude of the points used below. Example: with 500, the 900 and 750
        ' points of both signs are skipped.
        NG.Read_SPI(6, RangeSPI) 'param Sonde

        ' Register 2816 values 100, 500, 1000 and 10000 map to rows 1 to 4, and any other value
        ' falls back to row 1. This overwrites the shared Type field.
        NG.Read_Capteur(2816, Type)
        Select Case Type
            Case 100
                Type = 1
            Case 500
                Type = 2
            Case 1000
                Type = 3
            Case 10000
                Type = 4
            Case Else
                Type = 1
        End Select

        If CheckMesure1.Checked Then
            For i = 0 To 10
                If Math.Abs(Val(SPI(Type - 1, i))) <= RangeSPI Then
                    ' The stored raw value is read only to show it in the prompt.
                    NG.Read_SPI(Saisie(i), cpt)
                    ' The zero point clears its register first and is confirm-only. reponse is
                    ' then set to "0", so this point is processed even after Cancel.
                    If i = 0 Then
                        If Not NG.Write_SPI(Saisie(0), 0) Then Beep()
                        reponse = Attente(Resource.GetObject("Txt_Ajust_Pt0") & cpt.ToString & " ) ", 0, False)

                        reponse = "0"
                    Else

                        ' The nominal value is the InputBox default, and the typed text becomes
                        ' the reference.
                        reponse = Attente(Resource.GetObject("Txt_Ajust_PtX") & SPI(Type - 1, i) & "Pa ? ( " & cpt.ToString & " ) ", SPI(Type - 1, i), True)

                    End If
                    If reponse <> "" Then
                        MsgUser = True
                        ' Reads SPI register 119 twice per pass, for up to three passes, and stops
                        ' once the two reads differ by at most 100. The starting values differ by
                        ' far more than 100, so at least one pass runs; afterwards cpt holds the
                        ' first read of the last pair.
                        test = 3
                        cptmin = 999999 : cpt = (-999999)
                        While test > 0 And Math.Abs(cpt - cptmin) > 100
                            NG.Read_SPI(119, cpt)
                            Application.DoEvents()
                            NG.Read_SPI(119, cptmin)
                            test -= 1
                        End While
                        Application.DoEvents()
                        ' Only the magnitude of the raw reading is stored.
                        If Not NG.Write_SPI(Saisie(i), Math.Abs(cpt)) Then Beep()
                        ' Only non-zero points have a reference register.
                        If Offsets(i) > 0 Then
                            a = Val(reponse)
                            reponse = a.ToString
                            ' Val gives a Double, rounded here to a whole-number reference.
                            cpt = Convert.ToInt32(a)
                            ' Offsets below 120 belong to points 6 to 10, the negative nominals,
                            ' which get 2059 in the word after the reference; the positive ones
                            ' get 11. Example: -500 Pa is point 8, so 2059 goes to 110 and 500 to
                            ' 108.
                            If Offsets(i) < 120 Then
                                If Not NG.Write_SPI(Offsets(i) + 2, 2059) Then Beep() '&H080B
                            Else
                                If Not NG.Write_SPI(Offsets(i) + 2, 11) Then Beep()
                            End If
                            cpt = Math.Abs(cpt)
                            If Not NG.Write_SPI(Offsets(i), cpt) Then Beep()
                        End If
                    End If
                End If
            Next i
            ' Register 20 gets 1000 only if at least one point was confirmed.
            If MsgUser Then
                If Not NG.Write_SPI(20, 1000) Then Beep()
            End If
            MsgBox(Resource.GetObject("Txt_Ajust_SPI_Ok"))
        End If

        If CheckMesure2.Checked Then


            ' WA(121,190) is sent before the temperature points, and its reply in cpt is discarded
            ' by the next line.
            NG.Send_Capteur("WA(121,190)", cpt, True, 1000)
            cpt = 0
            ' Sixteen temperature points. The raw value of point i from SPI register 121 is stored
            ' at 200 + 2i, e.g. 0°C (i = 4) at 208.
            Dim tmpstr() As Integer = {-150, -100, -50, -20, 0, 10, 20, 30, 50, 100, 200, 300, 500, 700, 900, 1200}
            i = 0
            Do
Suite:
                reponse = Attente(Resource.GetObject("Txt_Ajust_PtX") & tmpstr(i).ToString & "°C?", "", False)
                If reponse <> "" Then
                    NG.Read_SPI(121, cpt)
                    If Not NG.Write_SPI(200 + i * 2, cpt) Then Beep()
                Else
                    ' Cancel moves to the next point by jumping back into the loop body. On the
                    ' last point it falls through, and the loop ends.
                    If i < 15 Then
                        i += 1
                        GoTo Suite
                    End If
                End If
                i += 1
            Loop Until i > 15
            MsgBox(Resource.GetObject("Txt_Ajust_SPI_Temp_Ok"))
        End If

    End Function

    ''' <summary>
    ''' Operator prompt shared by all routines. With Saisie True it returns the InputBox text, which
    ''' is empty on Cancel; with Saisie False it returns "?" for OK and an empty string for Cancel.
    ''' "?" is not numeric, so a confirm-only answer never passes an IsNumeric test. Numeric
    ''' defaults become text in the current culture.
    ''' </summary>
    Private Function Attente(ByVal message As String, Optional ByVal Defaut As String = "", Optional ByVal Saisie As Boolean = True) As String

        If Saisie Then
            Attente = InputBox(message, , Defaut)
        Else
            If MsgBox(message, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Attente = "?"
            Else
                Attente = ""
            End If
        End If

    End Function

    ''' <summary>
    ''' Adjusts pressure for row typ (1 to 4). References go to Saisie(i), and the matching readings
    ''' minus the zero reading go to Saisie(i) + 32.
    ''' </summary>
    Private Function Ajuste_Pression_200(ByVal typ%)
        Dim i%
        Dim Saisie%()
        Dim reponse$
        Dim cpt&, cpt0&
        Dim x As Integer
        Dim MsgUser As Boolean
        Dim Pressions(3, 7) As String
        Dim unite$()

        ' Nominal points, indexed by typ - 1, with the unit for each row in unite. typ must
        ' therefore be 1 to 4.
        Pressions(0, 0) = "-900" : Pressions(0, 1) = "-750" : Pressions(0, 2) = "-500" : Pressions(0, 3) = "-200" : Pressions(0, 4) = "200" : Pressions(0, 5) = "500" : Pressions(0, 6) = "750" : Pressions(0, 7) = "900"
        Pressions(1, 0) = "-9000" : Pressions(1, 1) = "-7500" : Pressions(1, 2) = "-5000" : Pressions(1, 3) = "-2000" : Pressions(1, 4) = "2000" : Pressions(1, 5) = "5000" : Pressions(1, 6) = "7500" : Pressions(1, 7) = "9000"
        Pressions(2, 0) = "-450" : Pressions(2, 1) = "-375" : Pressions(2, 2) = "-250" : Pressions(2, 3) = "-100" : Pressions(2, 4) = "100" : Pressions(2, 5) = "250" : Pressions(2, 6) = "375" : Pressions(2, 7) = "450"
        Pressions(3, 0) = "-1700" : Pressions(3, 1) = "-1000" : Pressions(3, 2) = "-500" : Pressions(3, 3) = "-250" : Pressions(3, 4) = "250" : Pressions(3, 5) = "500" : Pressions(3, 6) = "1000" : Pressions(3, 7) = "1700"

        Saisie = {52, 56, 60, 64, 68, 72, 76, 80}
        'CP201 = 0
        'CP202 = 1
        'CP203 = 2
        'CP204 = 3
        unite = {"Pa", "Pa", "mbar", "mbar"}
        ' Pression


        If CheckMesure1.Checked Then

            ' On OK, the current reading from command C(2) becomes the zero and is stored in 116.
            ' On Cancel, the zero already stored in 116 is used.
            reponse = Attente(Resource.GetObject("Txt_Ajust_Pres_CPT0"), "0", False)
            If reponse <> "" Then
                MsgUser = True
                NG.Send_Capteur("C(2)", cpt0, True, 1000)

                If Not NG.Write_Capteur(116, cpt0, True) Then Beep()
            Else
                NG.Read_Capteur(116, cpt0)
            End If

            For i = 0 To 7
                reponse = Attente(Resource.GetObject("Txt_Ajust_Pres_CPT") & Pressions(typ - 1, i) & " " & unite(typ - 1) & " ?", Pressions(typ - 1, i))
                ' C(2) is sent for every point, even on Cancel, but its reading is stored only for
                ' confirmed points.
                NG.Send_Capteur("C(2)", cpt, True, 1000)
                If reponse <> "" Then
                    MsgUser = True
                    ' Val reads only up to the first character it cannot parse and takes the dot
                    ' as separator, so 12,5 gives 12. Example for typ 1, point 0: the reference
                    ' -900 goes to 52, and the reading minus the zero goes to 84.
                    x = Val(reponse)
                    If Not NG.Write_Capteur(Saisie(i) + 32, cpt - cpt0, True) Then Beep()
                    If Not NG.Write_Capteur(Saisie(i), x, True) Then Beep()
                End If
            Next i
            ' Register 16 gets 1000 only when the zero or any point was confirmed.
            If MsgUser Then
                If Not NG.Write_Capteur(16, 1000, False) Then Beep()
            End If
        End If
    End Function

    ''' <summary>
    ''' Adjusts the air-speed probe. Five temperature points store a reading from C(3), and thirteen
    ''' speed points store the typed reference speeds.
    ''' </summary>
    Private Function Ajuste_Vitesse_200()
        Dim Flow(4) As String
        Dim CFM(12) As String
        Dim cpm As String
        Dim reponse$
        Dim cpt As Long
        Dim unite As String
        Dim i As Integer
        Dim desim As Char
        Dim desimv As Char


        Flow(0) = "-20"
        Flow(1) = "0"
        Flow(2) = "20"
        Flow(3) = "50"
        Flow(4) = "80"
        CFM(0) = "0"
        CFM(1) = "0.20"
        CFM(2) = "0.40"
        CFM(3) = "0.60"
        CFM(4) = "0.90"
        CFM(5) = "1.50"
        CFM(6) = "2.50"
        CFM(7) = "4.00"
        CFM(8) = "6.00"
        CFM(9) = "9.00"
        CFM(10) = "13.00"
        CFM(11) = "16.00"
        CFM(12) = "20.00"
        unite = "m/s"

        desim = Mid(CStr(0.5), 2, 1)
        If desim = "." Then desimv = "," Else desimv = "."


        If CheckMesure2.Checked Then ' Température
            For i = 0 To 4
                ' Puts the point's text into the current culture's decimal form; these
                ' whole-number values contain no separator.
                Flow(i) = Flow(i).Replace(desimv, desim)
                reponse = Attente("Ajuster le point a " & Flow(i) & " °C ?", Flow(i))
                ' Only OK matters here: the typed value is not stored, only the reading from C(3),
                ' at 204 + 4i, e.g. 50 °C (i = 3) at 216.
                If reponse <> "" Then
                    NG.Send_Capteur("C(3)", cpt, True, 1000)
                    If Not NG.Write_Capteur(204 + 4 * i, cpt, False) Then Beep() '\  Reset Point capteur

                End If
            Next i
        End If
        If CheckMesure1.Checked Then ' Vitesse

            ' A(11) is sent once before the speed points, and its reply in cpt is overwritten.
            NG.Send_Capteur("A(11)", cpt, True, 1000)


            For i = 0 To 12
                ' Point i's reference goes to 232 + 4i, e.g. 0.40 m/s (i = 2) at 240.
                cpm = Attente(Resource.GetObject("Txt_Ajust_Pres_CPT") & CFM(i) & " " & unite & " ?", CFM(i))
                If cpm <> "" Then
                    cpm = cpm.Replace(desimv, desim)


                    ' The speed is stored in hundredths. Example: "0,40" or "0.40" gives 40. Only
                    ' 0 to 2500 (0 to 25.00 m/s) is accepted; an entry that is no number gives -1.
                    cpt = If(IsNumeric(cpm), Convert.ToInt32(Convert.ToSingle(cpm) * 100), -1)

                    If cpt >= 0 And cpt <= 25 * 100 Then
                        If Not NG.Write_Capteur(232 + 4 * i, cpt, True) Then Beep()
                    Else
                        ' Decrementing i repeats the same point. This applies to an out-of-range
                        ' or non-numeric value and to Cancel, so each of the 13 points needs a
                        ' valid entry.
                        i = i - 1
                    End If
                Else
                    i = i - 1
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' Calibrates up to four analogue outputs. Each output is driven with A(10,0), taken as code
    ''' 10000, then with A(10,1), taken as 45000, and the operator types the measured output at
    ''' each. A line through the two pairs gives the codes stored for the ends of the range.
    ''' </summary>
    Private Function Ajuste_Sortie_Analogic()
        Dim pente!
        Dim OffsetV&, OffsetA&
        Dim Vmin!, Vmax!
        Dim D0%
        Dim reponse As String
        Dim ox!
        Dim temp As String
        Dim x%
        Dim desim As String
        Dim A%


        desim = Mid(CStr(0.5), 2, 1)
        ' Here reponse holds the separator that is not the culture's; it is used only for the
        ' replacements below.
        If desim = "." Then reponse = "," Else reponse = "."

        '##############################################################
        'Sorties  0->10V
        '##############################################################

        If CheckOutput1V.Checked Then
            ' Point 1
            NG.Send_Capteur("A(10,0)", x, True, 1000)
            ' Code the output is taken to have under A(10,0).
            OffsetV = 10000
            temp = ""
            ' Cancel, an empty entry or one that is no number repeats the prompt. A number must be
            ' entered to leave this step.
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out1_V_1"), 0.7, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmin = Convert.ToSingle(temp)

            'point 2
            NG.Send_Capteur(" ", D0, False, 1000)
            ' A(10,1) drives the high point, taken as code 45000.
            NG.Send_Capteur("A(10,1)", A, True, 1000)

            OffsetA = 45000
            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out1_V_2"), 10.3, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmax = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            ' pente is codes per volt and ox is the code for 0 V. Example: 0.7 and 10.3 V give
            ' 35000 / 9.6 = 3645.83 and ox = 45000 - 37552.08 = 7447.92, so 7448 goes to 20 and
            ' 43906, the code for 10 V, to 24. The two readings must differ, since their
            ' difference is the divisor.
            pente = (OffsetA - OffsetV) / (Vmax - Vmin)
            ox = OffsetA - (pente * Vmax)
            OffsetV = ox
            OffsetA = (pente * 10) + ox
            If Not NG.Write_Capteur(20, OffsetV, True) Then Beep()
            If Not NG.Write_Capteur(24, OffsetA, True) Then Beep()
        End If


        '##############################################################
        'Sorties  4->20mA
        '##############################################################
        If CheckOutput1A.Checked Then

            ' Current output 1 uses the same fit, but stores the codes for 4 and 20 mA, in
            ' registers 28 and 32.
            NG.Send_Capteur("A(10,0)", A, True, 1000)


            OffsetV = 10000


            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out1_A_1"), 4.5, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmin = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            NG.Send_Capteur("A(10,1)", A, True, 1000)
            OffsetA = 45000
            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out1_A_2"), 21.1, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmax = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            ' Example: 4.5 and 21.1 mA give pente = 35000 / 16.6 = 2108.43 and ox = 512.05.
            ' Assigning to Long rounds, so 8946 goes to 28 and 42681 to 32.
            pente = (OffsetA - OffsetV) / (Vmax - Vmin)


            ox = OffsetA - (pente * Vmax)
            OffsetV = (pente * 4) + ox
            OffsetA = (pente * 20) + ox
            If Not NG.Write_Capteur(28, OffsetV, True) Then Beep()
            If Not NG.Write_Capteur(32, OffsetA, True) Then Beep()


        End If



        ' Output 2 in volts follows the same steps as output 1, with the codes stored in 36 and
        ' 40.
        If CheckOutput2V.Checked Then
            NG.Send_Capteur("A(10,0)", A, True, 1000)


            OffsetV = 10000


            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out2_V_1"), 0.7, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmin = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            NG.Send_Capteur("A(10,1)", A, True, 1000)
            OffsetA = 45000
            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out2_V_2"), 10.3, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmax = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            pente = (OffsetA - OffsetV) / (Vmax - Vmin)
            ox = OffsetA - (pente * Vmax)
            OffsetV = ox
            OffsetA = (pente * 10) + ox
            If Not NG.Write_Capteur(36, OffsetV, True) Then Beep()
            If Not NG.Write_Capteur(40, OffsetA, True) Then Beep()
        End If

        ' Output 2 in milliamps stores its codes for 4 and 20 mA in 44 and 48.
        If CheckOutput2A.Checked Then
            NG.Send_Capteur("A(10,0)", A, True, 1000)


            OffsetV = 10000


            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out2_A_1"), 4.5, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmin = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            NG.Send_Capteur("A(10,1)", A, True, 1000)
            OffsetA = 45000
            temp = ""
            While Not IsNumeric(temp.Replace(reponse, desim))
                temp = Attente(Resource.GetObject("Txt_Ajust_out2_A_2"), 21.1, True)
            End While
            temp = temp.Replace(reponse, desim)
            Vmax = Convert.ToSingle(temp)


            NG.Send_Capteur(" ", D0, False, 1000)
            pente = (OffsetA - OffsetV) / (Vmax - Vmin)
            ox = OffsetA - (pente * Vmax)
            OffsetV = (pente * 4) + ox
            OffsetA = (pente * 20) + ox
            If Not NG.Write_Capteur(44, OffsetV, True) Then Beep()
            If Not NG.Write_Capteur(48, OffsetA, True) Then Beep()
        End If
        'Capteur en mode normal
        Fin_Ajustage()
    End Function

    ''' <summary>
    ''' Drives one channel output. voie is 1, 3 or 5 for channels 1 to 3 with O_10 False, and 2, 4
    ''' or 6 with O_10 True. The command is A(10,voie), or A(11,voie) when Up; e.g. channel 2, O_10
    ''' True, Up gives A(11,4). A channel outside 1 to 3 leaves voie at 0.
    ''' </summary>
    Private Function Ajuste_ATTATE(ByVal Channel As Byte, ByVal O_10 As Boolean, ByVal Up As Boolean)
        Dim voie%
        Dim x%

        If Channel = 1 And O_10 = True Then voie = 2 '0-10 volts
        If Channel = 2 And O_10 = True Then voie = 4     '0-10 volts 
        If Channel = 3 And O_10 = True Then voie = 6     '0-10 volts
        If Channel = 1 And O_10 = False Then voie = 1  ' 4-20 mA
        If Channel = 2 And O_10 = False Then voie = 3 ' 4-20 mA
        If Channel = 3 And O_10 = False Then voie = 5 ' 4-20 mA

        x = 10

        If Up Then x = x + 1
        ' x is also passed as the reply target, so it is overwritten.
        NG.Send_Capteur("A(" & x.ToString & "," & voie.ToString & ")", x, True, 1000)
    End Function

    ''' <summary>
    ''' Runs the adjustment for the model found in register 8. The form is disabled for the whole
    ''' sequence, and the device is put in adjustment mode first.
    ''' </summary>
    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        Dim x As Short
        Check()
        Me.Enabled = False
        NG.Mode_Capteur(True)
        ' Register 8 packs the type in bits 0-1, a subtype in bits 2-3 and the family in bits 4-7.
        ' Example: &H11 = 17 gives Type 1, x 0 and Gamme 1. A failed read skips every routine.
        If NG.Read_Capteur(8, Gamme) Then 'Ask Serial number
            Type = Gamme And 3
            x = (Gamme \ 4) And 3
            Gamme = (Gamme \ 16) And 15
            ' Like compares the decimal texts; with no wildcard characters this is plain equality,
            ' so 1 does not match 15.
            If CStr(Gamme) Like CStr(0) Then
                'LCC300 Tab
                If CStr(Type) Like CStr(1) Then 'Pressure ?
                    ' x + 1 selects pressure row 1 to 4 in Ajuste_Pression_200.
                    Ajuste_Pression_200(x + 1)
                    ' Each branch ends in Ajuste_Sortie_Analogic or Ajustage_ATT_ATE. Both call
                    ' Fin_Ajustage, which returns the device to normal mode and disposes this
                    ' form, so they must stay the last step. Without a branch it is called below.
                    Ajuste_Sortie_Analogic()
                ElseIf CStr(Type) Like CStr(0) Then 'Ki-Clip 
                    Ajuste_KiClip()
                    Ajuste_Sortie_Analogic()
                ElseIf CStr(Type) Like CStr(2) Then '6 Points CFM?
                    Ajuste_Vitesse_200()
                    Ajuste_Sortie_Analogic()
                End If
            ElseIf CStr(Gamme) Like CStr(1) Or CStr(Gamme) Like CStr(15) Then
                'LCC310 Tab &H11 For LCC310 &H1B for LCC302
                If CStr(Type) Like CStr(1) Then
                    ' Suite_Ajuste_SPI overwrites Type, but the branch has already been chosen.
                    Suite_Ajuste_SPI()
                    Ajuste_Sortie_Analogic()
                ElseIf CStr(Type) Like CStr(0) Then
                    Ajuste_KiClip()
                    Ajuste_Sortie_Analogic()
                ElseIf CStr(Type) Like CStr(3) Then
                    Ajuste_KiClip()
                    Ajuste_Sortie_Analogic()
                End If
            ElseIf CStr(Gamme) Like CStr(9) Then 'LCC300/302
                If CStr(Type) Like CStr(1) Then
                    Suite_Ajuste_SPI()
                    Ajuste_Sortie_Analogic()
                ElseIf CStr(Type) Like CStr(0) Then 'Ki-Clip 
                    Ajuste_KiClip()
                    Ajuste_Sortie_Analogic()
                End If
            ElseIf CStr(Gamme) Like CStr(2) Then 'EP
                ' This family runs the SPI routine without checking Type.
                Suite_Ajuste_SPI()
                Ajuste_Sortie_Analogic()
            ElseIf CStr(Gamme) Like CStr(4) Then
                ' Both channel-board families use the same routine, which calls Fin_Ajustage
                ' itself.
                Ajustage_ATT_ATE()
            ElseIf CStr(Gamme) Like CStr(8) Then
                Ajustage_ATT_ATE()
            End If
        End If
        ' A failed read, or a model with no branch above, still leaves adjustment mode.
        If Not Me.IsDisposed Then Fin_Ajustage()

    End Sub

    ''' <summary>
    ''' Ends the session. After a pause, register 8 is read and written back with its own value, and
    ''' a failed read skips the write. Normal mode is then set, and the form is re-enabled and
    ''' disposed, which raises Ajust_Frm_Disposed.
    ''' </summary>
    Private Function Fin_Ajustage()
        Dim value As Integer

        System.Windows.Forms.Application.DoEvents()
        System.Threading.Thread.Sleep(500)
        If NG.Read_Capteur(8, value) Then
            If Not NG.Write_Capteur(8, value, False) Then Beep()
        End If
        System.Windows.Forms.Application.DoEvents()
        System.Threading.Thread.Sleep(500)


        NG.Mode_Capteur(False)

        NG.Mode_Capteur(False)

        Me.Enabled = True
        Me.Dispose()
    End Function

    ''' <summary>
    ''' Undoes the constructor's disabling of the calling form, whatever disposed this one, and
    ''' gives that form focus.
    ''' </summary>
    Private Sub Ajust_Frm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Ref_Form.Enabled = True
        Ref_Form.Focus()
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Find runs at load, so the check boxes match the connected model before the operator chooses
    ''' any.
    ''' </summary>
    Private Sub Ajust_Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Find()


    End Sub

    ''' <summary>
    ''' Restores the default layout, then reads register 8 in adjustment mode and decodes it as
    ''' ButtonStart_Click does. The title, texts, visibility and enabled state of the boxes are then
    ''' set for each family and type. A failed read disables every measure and output box. The
    ''' device returns to normal mode at the end.
    ''' </summary>
    Private Function Find()
        Dim x%

        GroupBox1.Visible = True
        GroupBox2.Visible = False

        CheckOutput1V.Enabled = True
        CheckOutput1A.Enabled = True
        CheckOutput2V.Enabled = True
        CheckOutput2A.Enabled = True
        CheckMesure1.Visible = True
        CheckMesure2.Visible = True

        ' Check closes the port and passes the stored number to Check_COM; if the port is then
        ' closed, the next line opens it.
        Check()

        If Not NG.MSC.IsOpen Then NG.MSC.Open()
        Application.DoEvents()
        NG.Mode_Capteur(True)
        ' Waits 500 ms after entering adjustment mode before reading the identification.
        Threading.Thread.Sleep(500)

        If NG.Read_Capteur(8, Gamme) Then 'Ask Serial number
            x = Gamme
            Type = Gamme And 3
            Gamme = (Gamme \ 16) And 15

            'Sorties

            If CStr(Gamme) Like CStr(0) Then
                If CStr(Type) Like CStr(1) Then
                    ' The subtype in bits 2-3 picks the title; subtypes 2 and 3 measure in
                    ' millibar, 0 and 1 in pascal.
                    Select Case (x \ 4) And 3
                        Case 0
                            Me.Text = "CP201"
                        Case 1
                            Me.Text = "CP202"
                        Case 2
                            Me.Text = "CP203"
                        Case 3
                            Me.Text = "CP204"
                        Case Else
                            Me.Text = "CP200"
                    End Select
                    If ((x \ 4) And 3) = 2 Or ((x \ 4) And 3) = 3 Then
                        CheckMesure1.Text = "mBar"
                    Else
                        CheckMesure1.Text = "Pa"
                    End If

                    CheckMesure2.Text = ""
                    CheckMesure2.Visible = False

                    CheckMesure1.Enabled = True
                    CheckMesure2.Enabled = False
                ElseIf CStr(Type) Like CStr(0) Then
                    Me.Text = "TH200"
                    CheckMesure1.Text = "Ki-Clip (%HR)"
                    CheckMesure2.Text = "Ki-Clip (°C)"

                    CheckMesure1.Enabled = True
                    CheckMesure2.Enabled = True
                ElseIf CStr(Type) Like CStr(2) Then
                    CheckMesure1.Text = "m/s"
                    CheckMesure2.Text = "°C"

                    ' Subtype 1 of this type gets no enabled measure boxes.
                    If ((x \ 4) And 3) = 1 Then
                        Me.Text = "CTV210"
                        CheckMesure1.Enabled = False
                        CheckMesure2.Enabled = False
                    Else
                        Me.Text = "CTV200"
                        CheckMesure1.Enabled = True
                        CheckMesure2.Enabled = True
                    End If

                End If
            ElseIf CStr(Gamme) Like CStr(1) Then
                If CStr(Type) Like CStr(1) Then
                    ' Register 2816 gives the pressure range for the title and overwrites Type; a
                    ' failed read keeps the generic title.
                    If NG.Read_Capteur(2816, Type) Then
                        Select Case Type
                            Case 100
                                Me.Text = "CP301"
                            Case 500
                                Me.Text = "CP302"
                            Case 1000
                                Me.Text = "CP303"
                            Case 10000
                                Me.Text = "CP304"
                            Case Else
                                Me.Text = "CP300"
                        End Select
                    Else
                        Me.Text = "CP300"
                    End If
                    CheckMesure1.Text = "SPI (Pa)"
                    CheckMesure2.Text = "SPI (°C)"

                    CheckMesure1.Enabled = True
                    CheckMesure2.Enabled = True

                ElseIf CStr(Type) Like CStr(0) Then
                    Me.Text = "TH300"
                    CheckMesure1.Text = "Ki-Clip (%HR)"
                    CheckMesure2.Text = "Ki-Clip (°C)"

                    CheckMesure1.Enabled = True
                    CheckMesure2.Enabled = True
                ElseIf CStr(Type) Like CStr(2) Then
                    Me.Text = "CTV310"
                    CheckMesure1.Text = "m/s"
                    CheckMesure2.Text = "°C"
                    CheckMesure1.Enabled = False
                    CheckMesure2.Enabled = False
                ElseIf CStr(Type) Like CStr(3) Then
                    ' Type 3 shows only the temperature box, moved into the humidity box's place.
                    Me.Text = "TT300"
                    CheckMesure1.Text = "Ki-Clip (%HR)"
                    '---
                    CheckMesure1.Visible = False
                    CheckMesure2.Text = "Ki-Clip (°C)"
                    CheckMesure2.Visible = True
                    CheckMesure2.Top = CheckMesure1.Top
                    '---
                    CheckMesure1.Enabled = True
                    CheckMesure2.Enabled = True
                End If
            ElseIf CStr(Gamme) Like CStr(15) Then 'LCC302 
                ' Only the SPI temperature box is offered here, and it takes the top slot.
                If NG.Read_Capteur(2816, Type) Then
                    Select Case Type
                        Case 100
                            Me.Text = "EPK301"
                        Case 500
                            Me.Text = "EPK302"
                        Case 1000
                            Me.Text = "EPK303"
                        Case 10000
                            Me.Text = "EPK304"
                        Case Else
                            Me.Text = "EPK300"
                    End Select
                Else
                    Me.Text = "EPK300"
                End If
                CheckMesure1.Text = "SPI (Pa)"
                CheckMesure2.Text = "SPI (°C)"

                CheckMesure1.Enabled = False ' SPI Pa Value
                CheckMesure1.Visible = False ' SPI Pa Value
                CheckMesure2.Enabled = True ' SPI °C Value
                CheckMesure2.Visible = True
                CheckMesure2.Top = CheckMesure1.Top
            ElseIf CStr(Gamme) Like CStr(2) Then 'EP

                ' Pressure only: the temperature box and the second output pair are hidden.
                If NG.Read_Capteur(2816, Type) Then
                    Select Case Type
                        Case 100
                            Me.Text = "CPE301"
                        Case 500
                            Me.Text = "CPE302"
                        Case 1000
                            Me.Text = "CPE303"
                        Case 10000
                            Me.Text = "CPE304"
                        Case Else
                            Me.Text = "CPE300"
                    End Select
                Else
                    Me.Text = "CPE300"
                End If
                CheckMesure1.Text = "SPI (Pa)"
                CheckMesure2.Text = ""
                CheckMesure2.Visible = False

                CheckMesure2.Enabled = False
                CheckOutput2V.Enabled = False
                CheckOutput2A.Enabled = False
                CheckOutput2V.Visible = False
                CheckOutput2A.Visible = False

            ElseIf CStr(Gamme) Like CStr(8) Then
                ' Channel-board families: the measure and output group is hidden, and the six
                ' channel boxes are labelled. Boxes 1-3 use one suffix text and boxes 4-6 another,
                ' matching the two modes that Ajustage_ATT_ATE drives.
                GroupBox1.Visible = False
                GroupBox2.Visible = True
                Me.Text = "ATT300"
                Check_Voie1.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 1 " & Resource.GetObject("Txt_Ajust_ATT_2")
                Check_Voie2.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 2 " & Resource.GetObject("Txt_Ajust_ATT_2")
                Check_Voie3.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 3 " & Resource.GetObject("Txt_Ajust_ATT_2")
                Check_Voie4.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 1 " & Resource.GetObject("Txt_Ajust_ATT_3")
                Check_Voie5.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 2 " & Resource.GetObject("Txt_Ajust_ATT_3")
                Check_Voie6.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 3 " & Resource.GetObject("Txt_Ajust_ATT_3")


                CheckMesure2.Visible = False
                CheckMesure1.Visible = False
                CheckMesure1.Enabled = False
                CheckMesure2.Enabled = False

                CheckOutput1V.Enabled = False
                CheckOutput1A.Enabled = False
                CheckOutput2V.Enabled = False
                CheckOutput2A.Enabled = False
            ElseIf CStr(Gamme) Like CStr(4) Then ' ATEX
                GroupBox1.Visible = False
                GroupBox2.Visible = True
                Me.Text = "ATE300"
                Check_Voie1.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 1 " & Resource.GetObject("Txt_Ajust_ATT_2")
                Check_Voie2.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 2 " & Resource.GetObject("Txt_Ajust_ATT_2")
                Check_Voie3.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 3 " & Resource.GetObject("Txt_Ajust_ATT_2")
                Check_Voie4.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 1 " & Resource.GetObject("Txt_Ajust_ATT_3")
                Check_Voie5.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 2 " & Resource.GetObject("Txt_Ajust_ATT_3")
                Check_Voie6.Text = Resource.GetObject("Txt_Ajust_ATT_1") & " 3 " & Resource.GetObject("Txt_Ajust_ATT_3")


                CheckMesure2.Visible = False
                CheckMesure1.Visible = False
                CheckMesure1.Enabled = False
                CheckMesure2.Enabled = False

                CheckOutput1V.Enabled = False
                CheckOutput1A.Enabled = False
                CheckOutput2V.Enabled = False
                CheckOutput2A.Enabled = False
            ElseIf CStr(Gamme) Like CStr(9) Then
                If CStr(Type) Like CStr(1) Then
                    If NG.Read_Capteur(2816, Type) Then
                        Select Case Type
                            Case 100
                                Me.Text = "CPA301"
                            Case 500
                                Me.Text = "CPA302"
                            Case 1000
                                Me.Text = "CPA303"
                            Case 10000
                                Me.Text = "CPA304"
                            Case Else
                                Me.Text = "CPA300"
                        End Select
                    Else
                        Me.Text = "CPA300"
                    End If
                    CheckMesure1.Text = "SPI (Pa)"
                    CheckMesure2.Text = "" ' SPI°C
                    CheckMesure1.Enabled = True ' Pression
                    CheckMesure2.Visible = False
                    CheckMesure2.Enabled = False ' SPI °C
                ElseIf CStr(Type) Like CStr(0) Then
                    Me.Text = "THA300"
                    CheckMesure1.Text = "Ki-Clip (%HR)"
                    CheckMesure2.Text = "Ki-Clip (°C)"

                    CheckMesure1.Enabled = True
                    CheckMesure2.Enabled = True
                End If
            End If
        Else
            ' A failed identification read leaves nothing that can be adjusted.
            CheckMesure1.Text = ""
            CheckMesure2.Text = ""
            CheckMesure1.Enabled = False
            CheckMesure2.Enabled = False

            CheckOutput1V.Enabled = False
            CheckOutput1A.Enabled = False
            CheckOutput2V.Enabled = False
            CheckOutput2A.Enabled = False
        End If
        ' Leaves adjustment mode; ButtonStart_Click enters it again when the operator starts.
        NG.Mode_Capteur(False)
    End Function


End Class
