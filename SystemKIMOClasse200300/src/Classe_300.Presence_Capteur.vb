' Works out which sensor answers on a serial port, names it, and builds the matching sensor
' object; it also fills unit combo boxes for two model families. Presence_Capteur opens the port,
' switches the device into sensor mode, and reads the option word at address 8 and the soft
' version at 12. It unpacks the option bits into the p_ fields and composes p_Designation from
' domain, range and a trailing digit. Presence_Same_Capteur checks a port against those stored
' fields. Lecture runs Presence_Capteur, picks a Make_ builder from p_Gamme and then calls Read.
' Both detection routines end at a label that calls Com.Mode_Capteur(False).
Option Strict Off
Option Explicit On 


Partial Public Class Classe_300

    ''' <summary>
    ''' Bounds are inclusive in Visual Basic, so this holds 711 entries, indexed 0 to 710.
    ''' </summary>
    Public Pointeurs(710) As Byte

    Private Traduc(710) As String
    ''' <summary>
    ''' One row per control number Nbr (0 to 710) and 24 columns. A column holds the resource key of
    ''' the translated combo item at that index.
    ''' </summary>
    Private Obj_Items(710, 23) As String

    ''' <summary>
    ''' Obj is ByRef, so the caller's variable ends up holding the new ComboBox. Nbr values other
    ''' than 200 to 203, including the default -1, leave the box empty.
    ''' </summary>
    Private Function Combo_Unite_EPK(ByRef Obj As Object, Optional ByVal Nbr As Integer = -1) As Object
        Obj = New ComboBox
        ' 202 and 203 offer only Pa, and record no resource keys.
        If Nbr = 202 Or Nbr = 203 Then
            Obj.Items.Add("Pa")
        ElseIf Nbr = 200 Or Nbr = 201 Then
            ' Item 0 is the translated "off" entry, so its key goes in column 0 of row Nbr.
            If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
            Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
            Obj.Items.Add("Pa")
            Obj.Items.Add("mmH2O")
            Obj.Items.Add("inWg")
            Obj.Items.Add("mbar")
            ' The extra unit depends on the current Designation. For example, "EPK304" gets six
            ' items here, and other designations get five.
            If Designation = "EPK304" Then Obj.Items.Add("mmHg")
            If Nbr = 201 Then
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")
                ' Flow units are added only for 201 and only when SQR is set. That gives 13 items
                ' in all, or 14 when the designation is EPK304.
                If SQR Then
                    Obj.Items.Add("m/s")
                    Obj.Items.Add("fpm")
                    Obj.Items.Add("m3/h")
                    Obj.Items.Add("L/s")
                    Obj.Items.Add("cfm")
                    Obj.Items.Add("m3/s")
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Obj is replaced by a new ComboBox holding 12 items. When Nbr is 0 or more, the keys of the
    ''' translated items are stored in row Nbr of Obj_Items.
    ''' </summary>
    Private Function Combo_UniteHTP(ByRef Obj As Object, Optional ByVal Nbr As Integer = -1) As Object
        Obj = New ComboBox
        If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
        Obj.Items.Add("°C")
        Obj.Items.Add("°F")
        Obj.Items.Add("%HR")
        ' The keys go into columns 0 and 4 to 9, matching the item indices: "Off" is 0, °C 1, °F 2,
        ' %HR 3, and Info_1 to Info_4 are 4 to 9. With Nbr = -1 nothing is recorded.
        If Nbr >= 0 Then Obj_Items(Nbr, 4) = "Txt_DLL_Unite_Info_1"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_1"))
        If Nbr >= 0 Then Obj_Items(Nbr, 5) = "Txt_DLL_Unite_Info_2"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_2"))
        If Nbr >= 0 Then Obj_Items(Nbr, 6) = "Txt_DLL_Unite_Info_22"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_22"))
        If Nbr >= 0 Then Obj_Items(Nbr, 7) = "Txt_DLL_Unite_Info_3"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_3"))
        If Nbr >= 0 Then Obj_Items(Nbr, 8) = "Txt_DLL_Unite_Info_32"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_32"))
        If Nbr >= 0 Then Obj_Items(Nbr, 9) = "Txt_DLL_Unite_Info_4"
        Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_4"))
        ' mbar and mmHg are items 10 and 11. No key is stored for them, because they are fixed
        ' text.
        Obj.Items.Add("mbar")
        Obj.Items.Add("mmHg")
    End Function

#Region " Détection de la présence d'un capteur "

    ''' <summary>
    ''' Class-level field with one slot. Lecture declares a local of the same name, which hides this
    ''' field inside that method.
    ''' </summary>
    Public Capteur(0) As Object
    Private PB As New Label


#Region "Gestion des capteurs"

    ''' <summary>
    ''' Serial protocol object shared by every method here; its MSC port is reconfigured by each
    ''' detection call.
    ''' </summary>
    Public Com As New Protocole_200_300

#End Region

    ''' <summary>
    ''' Returns True when a nonempty designation was built. Side effects: the port is left open on
    ''' ComPort, and p_Designation, p_SoftVersion, myOption and the flag fields are updated.
    ''' </summary>
    Function Presence_Capteur(ByVal ComPort As Integer) As Boolean
        Dim Lng As Long
        Dim Err As Exception

        Presence_Capteur = False
        ' The port number cannot be changed on an open port, so the port is closed first.
        If Com.MSC.IsOpen = True Then Com.MSC.Close()
        Com.MSC.Port = ComPort
        ' A port that cannot be opened has no sensor behind it.
        Try
            Com.MSC.Open()
        Catch Err
            Return False
        End Try
        ' Gives the freshly opened port a short settling time of 50 ms before the first exchange.
        Threading.Thread.Sleep(50)
        Application.DoEvents()
        ' Every read below happens in sensor mode, and Fin leaves it again.
        Com.Mode_Capteur(True)
        ' If the option word cannot be read, the designation is cleared and the result is False.
        If Com.Read_Capteur(8, myOption) Then       'lecture du champ option
            'Soft
            Com.Read_Capteur(12, p_SoftVersion)
            ' A zero option word means no known sensor. The flag fields keep their previous values
            ' in that case.
            If myOption = 0 Then
                p_Designation = ""
            Else
                ' With Option Strict Off, each masked value becomes a Boolean (nonzero gives
                ' True). Bits 8 to 13 feed the flags, for example &H1200 sets p_Afficheur and
                ' p_SQR.
                p_Afficheur = myOption And &H1000
                p_Only220V = myOption And &H800
                p_Modbus = myOption And &H400
                p_SQR = myOption And &H200
                p_Relais = myOption And &H100
                ' Bits 0-1 give the domain and bits 4-7 the range. For example, option &H0231
                ' gives domain 1 and range (&H231 \ 16) And &HF = 3.
                p_Type_Domaine = CType(myOption And 3, typ_Domaine)    'Qqs capteurs...
                p_Gamme = CType((myOption \ 16) And &HF, Struct_Gamme)
                p_DixiemePa = myOption And &H2000&

                ' A GoTo Fin returns a complete name with no trailing digit. Pressure ranges other
                ' than HTP fall through to the suffix code below.
                Select Case p_Type_Domaine 'récupération de la class du capteur
                    Case typ_Domaine.Hygrometrie
                        If p_Gamme = Struct_Gamme.Classe_ATE300 Then
                            p_Designation = "ATE300"
                            GoTo Fin
                        ElseIf p_Gamme = Struct_Gamme.Classe_ATT300 Then
                            p_Designation = "ATT300"
                            GoTo Fin
                        ElseIf p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "TH300"
                            GoTo Fin
                        ElseIf p_Gamme = Struct_Gamme.Classe_200 Then
                            p_Designation = "TH200"
                            GoTo Fin
                        ElseIf p_Gamme = Struct_Gamme.Classe_CPA_THA Then
                            p_Designation = "THA300"
                            ' THA300 takes the " H" marker here, because its branch jumps past the
                            ' shared suffix step.
                            If p_Only220V Then p_Designation &= " H"
                            GoTo Fin
                        Else
                            p_Designation = ""
                            GoTo Fin
                        End If
                    Case typ_Domaine.Pression
                        If p_Gamme = Struct_Gamme.Classe_CPE300 Then
                            p_Designation = "CPE30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "CP30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_200 Then
                            p_Designation = "CP20"
                        ElseIf p_Gamme = Struct_Gamme.Classe_CPA_THA Then
                            p_Designation = "CPA30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_Etalon Then
                            p_Designation = "EPK30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_HTP Then
                            p_Designation = "HTP300"
                            GoTo Fin
                        Else
                            p_Designation = ""
                            GoTo Fin
                        End If
                    Case typ_Domaine.Vitesse
                        If p_Gamme = Struct_Gamme.Classe_200 Then
                            ' Bits 2-3 equal to 1 select CTV210; any other value gives CTV200.
                            If (myOption \ 4 And 3) = 1 Then p_Designation = "CTV210" Else p_Designation = "CTV200"
                            GoTo Fin
                        ElseIf p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "CTV310"
                            GoTo Fin
                        Else
                            p_Designation = ""
                            GoTo Fin
                        End If
                    Case typ_Domaine.Temperature
                        If p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "TT300"
                            GoTo Fin
                        Else
                            p_Designation = ""
                            GoTo Fin
                        End If
                    Case Else
                        p_Designation = ""
                        GoTo Fin
                End Select

                ' For range 200 the digit comes from bits 2-3, so values 0 to 3 give "1" to "4".
                ' For example, CP20 with bits 2-3 = 2 becomes "CP203".
                If p_Gamme = Struct_Gamme.Classe_200 Then
                    Select Case (myOption \ 4) And 3
                        Case 0
                            p_Designation &= "1"
                        Case 1
                            p_Designation &= "2"
                        Case 2
                            p_Designation &= "3"
                        Case 3
                            p_Designation &= "4"
                        Case Else
                            p_Designation = ""
                    End Select
                Else
                    Try
                        ' Other ranges take their digit from the value read at &HB00. A read of
                        ' 100, 500, 1000 or 10000 gives "1", "2", "3" or "4", and any other value
                        ' gives "0". For example, CP30 with 500 becomes "CP302".
                        If Com.Read_Capteur(&HB00, Lng) Then
                            Select Case Lng
                                Case 100
                                    p_Designation &= "1"
                                Case 500
                                    p_Designation &= "2"
                                Case 1000
                                    p_Designation &= "3"
                                Case 10000
                                    p_Designation &= "4"
                                Case Else
                                    p_Designation &= "0"
                            End Select
                        ElseIf Com.Read_Capteur(2816, Lng) Then
                            Select Case Lng
                                Case 100
                                    p_Designation &= "1"
                                Case 500
                                    p_Designation &= "2"
                                Case 1000
                                    p_Designation &= "3"
                                Case 10000
                                    p_Designation &= "4"
                                Case Else
                                    p_Designation &= "0"
                            End Select
                        End If
                    Catch Err
                        ' A failed read still gives a digit, so the name keeps its usual length.
                        p_Designation &= "0"
                    End Try
                    ' For example, a CP302 on the 220 V variant ends as "CP302 H".
                    If p_Only220V Then p_Designation &= " H"
                End If
            End If
        Else
            p_Designation = ""
        End If
Fin:
        ' The result depends only on whether a designation was produced.
        If p_Designation <> "" Then Presence_Capteur = True Else Presence_Capteur = False
        Com.Mode_Capteur(False)
    End Function

    ''' <summary>
    ''' Returns True when the device on ComPort matches the stored flags and, for TH models, is on
    ''' the same side of soft version 15. If no designation was stored yet, it decodes one as
    ''' Presence_Capteur does.
    ''' </summary>
    Public Function Presence_Same_Capteur(ByVal ComPort As Integer) As Boolean
        Dim SoftVersion As String, LastDesignation As String
        Dim tmp As Boolean

        Presence_Same_Capteur = False
        ' Kept so the previous name can be restored when this check produces none.
        LastDesignation = p_Designation
        If Com.MSC.IsOpen = True Then Com.MSC.Close()

        Com.MSC.Port = ComPort
        ' Unlike Presence_Capteur, the port is not reopened before entering sensor mode.
        Com.Mode_Capteur(True)
        If Com.Read_Capteur(8, myOption) Then       'lecture du champ option
            ' With a stored designation, each option bit is compared with its stored flag. The
            ' first mismatch jumps to Suite with the result still False.
            If p_Designation <> "" Then
                tmp = myOption And &H1000
                If p_Afficheur <> tmp Then GoTo Suite
                tmp = myOption And &H800
                If p_Only220V <> tmp Then GoTo Suite
                tmp = myOption And &H400
                If p_Modbus <> tmp Then GoTo Suite
                tmp = myOption And &H200
                ' SQR only matters for the pressure domain, so the other domains ignore that bit.
                If p_Type_Domaine = typ_Domaine.Pression And p_SQR <> tmp Then GoTo Suite
                tmp = myOption And &H100
                If p_Relais <> tmp Then GoTo Suite
                ' Domain and range are compared numerically against the enum fields, using the
                ' same bit fields as the decoding.
                If p_Type_Domaine <> (myOption And 3) Then GoTo Suite
                If p_Gamme <> ((myOption \ 16) And &HF) Then GoTo Suite
            Else
                ' No stored designation, so the flags are decoded and stored just as in
                ' Presence_Capteur.
                p_Afficheur = myOption And &H1000
                p_Only220V = myOption And &H800
                p_Modbus = myOption And &H400
                p_SQR = myOption And &H200
                p_Relais = myOption And &H100
                p_Type_Domaine = CType(myOption And 3, typ_Domaine)    'Qqs capteurs...
                p_Gamme = CType((myOption \ 16) And &HF, Struct_Gamme)
                p_DixiemePa = myOption And &H2000&

                Select Case p_Type_Domaine 'récupération de la class du capteur
                    Case typ_Domaine.Hygrometrie
                        If p_Gamme = Struct_Gamme.Classe_ATE300 Then
                            p_Designation = "ATE300"
                            GoTo Lecture_Soft
                        ElseIf p_Gamme = Struct_Gamme.Classe_ATT300 Then
                            p_Designation = "ATT300"
                            GoTo Lecture_Soft
                        ElseIf p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "TH300"
                            GoTo Lecture_Soft
                        ElseIf p_Gamme = Struct_Gamme.Classe_200 Then
                            p_Designation = "TH200"
                            GoTo Lecture_Soft
                        ElseIf p_Gamme = Struct_Gamme.Classe_CPA_THA Then
                            p_Designation = "THA300"
                            If p_Only220V Then p_Designation &= " H"
                            GoTo Lecture_Soft
                        Else
                            p_Designation = ""
                            GoTo Lecture_Soft
                        End If
                    Case typ_Domaine.Pression
                        If p_Gamme = Struct_Gamme.Classe_CPE300 Then
                            p_Designation = "CPE30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "CP30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_200 Then
                            p_Designation = "CP20"
                        ElseIf p_Gamme = Struct_Gamme.Classe_CPA_THA Then
                            p_Designation = "CPA30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_Etalon Then
                            p_Designation = "EPK30"
                        ElseIf p_Gamme = Struct_Gamme.Classe_HTP Then
                            p_Designation = "HTP300"
                            GoTo Lecture_Soft
                        Else
                            p_Designation = ""
                            GoTo Lecture_Soft
                        End If
                    Case typ_Domaine.Vitesse
                        If p_Gamme = Struct_Gamme.Classe_200 Then
                            If (myOption \ 4 And 3) = 1 Then p_Designation = "CTV210" Else p_Designation = "CTV200"
                            GoTo Lecture_Soft
                        ElseIf p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "CTV310"
                            GoTo Lecture_Soft
                        Else
                            p_Designation = ""
                            GoTo Lecture_Soft
                        End If
                    Case typ_Domaine.Temperature
                        If p_Gamme = Struct_Gamme.Classe_300 Then
                            p_Designation = "TT300"
                            GoTo Lecture_Soft
                        Else
                            p_Designation = ""
                            GoTo Lecture_Soft
                        End If
                    Case Else
                        p_Designation = ""
                        GoTo Lecture_Soft
                End Select

                If p_Gamme = Struct_Gamme.Classe_200 Then
                    Select Case (myOption \ 4) And 3
                        Case 0
                            p_Designation &= "1"
                        Case 1
                            p_Designation &= "2"
                        Case 2
                            p_Designation &= "3"
                        Case 3
                            p_Designation &= "4"
                        Case Else
                            p_Designation = ""
                    End Select
                Else
                    ' The value at 2816 is read into myOption itself, so after this branch
                    ' myOption no longer holds the option word. Unlike Presence_Capteur, there is
                    ' no retry and no exception handler here.
                    If Com.Read_Capteur(2816, myOption) Then
                        Select Case myOption
                            Case 100
                                p_Designation &= "1"
                            Case 500
                                p_Designation &= "2"
                            Case 1000
                                p_Designation &= "3"
                            Case 10000
                                p_Designation &= "4"
                            Case Else
                                p_Designation &= "0"
                        End Select
                    End If
                    If p_Only220V Then p_Designation &= " H"
                End If
            End If
        Else
            p_Designation = ""
        End If

Lecture_Soft:
        ' The version goes into a local variable and is only compared; p_SoftVersion is left
        ' unchanged.
        Com.Read_Capteur(12, SoftVersion)
        If p_Designation <> "" Then
            ' A TH model only counts as the same device when the stored and new soft versions are
            ' both above 15 or both 15 and below. For example, 14 against 16 gives False.
            ' Convert.ToInt32 throws if either version string is not numeric. The result falls
            ' through to Suite, which leaves sensor mode.
            If InStr(p_Designation, "TH2") Or InStr(p_Designation, "TH3") Then                  'vérifier  les versions de soft pour les TH
                If Convert.ToInt32(p_SoftVersion) > 15 And Convert.ToInt32(SoftVersion) > 15 Then
                    Presence_Same_Capteur = True
                ElseIf Convert.ToInt32(p_SoftVersion) <= 15 And Convert.ToInt32(SoftVersion) <= 15 Then
                    Presence_Same_Capteur = True
                Else
                    Presence_Same_Capteur = False
                End If
            Else
                Presence_Same_Capteur = True
            End If
        Else
            Presence_Same_Capteur = False
            ' No name could be built, so the earlier designation is put back and the result is
            ' False.
            p_Designation = LastDesignation
        End If
Suite:
        ' Common exit: leaves sensor mode on a match, on a mismatch, and on the version check.
        Com.Mode_Capteur(False)
    End Function

    ''' <summary>
    ''' Returns False when no sensor is detected or when Read fails. Otherwise the object built for
    ''' the detected range is read.
    ''' </summary>
    Function Lecture(ByVal ComPort As Integer) As Boolean
        Dim Capteur As Object

        Lecture = True
        If Presence_Capteur(ComPort) = True Then
            Select Case p_Gamme
                ' This arm covers Classe_300 and every enum value ordered before it, such as
                ' Classe_200, with one builder.
                Case Is <= Struct_Gamme.Classe_300
                    Call Make_200_300(Capteur)
                Case Struct_Gamme.Classe_CPE300
                    Call Make_CPE(Capteur)
                Case Struct_Gamme.Classe_ATE300
                    Call Make_ATE(Capteur)
                Case Struct_Gamme.Classe_ATT300
                    Call Make_ATT(Capteur)
                Case Struct_Gamme.Classe_CPA_THA
                    If p_Type_Domaine = typ_Domaine.Pression Then
                        Call Make_CPA300(Capteur)
                    Else
                        Call Make_THA300(Capteur)
                    End If
                Case Struct_Gamme.Classe_Etalon
                    Call Make_EPK(Capteur)
                Case Struct_Gamme.Classe_HTP
                    Call Make_HTP300(Capteur)
                ' An unknown range builds nothing, but Read is still called below.
                Case Else
            End Select
            ' Read runs after the Make_ call, so it sees whatever state the chosen builder set up.
            If Not Read() Then Lecture = False
        Else
            Lecture = False
        End If
    End Function

#End Region

End Class
