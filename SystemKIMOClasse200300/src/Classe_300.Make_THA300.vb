' Builds the ordered table Capteur of device parameter entries and three lookups keyed by function
' code. Each entry pairs a caption, a function code, a second number, an access mode and a new
' Windows Forms control. Entries are appended one by one with ReDim Preserve, so each entry's
' index follows block order and shifts whenever a block is added, removed or made conditional.
' Pointeurs maps a code to that index, Traduc to the caption's resource key, and Obj_Items(code,
' i) to the resource key of choice i of a radio pair or combo. Modes and limits depend on Gamme,
' p_Gamme, Afficheur, p_Modbus, SoftVersion and myOption, so these must be set before the call.
#Region "Imports"

Imports System
Imports System.Resources
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

#End Region

Partial Public Class Classe_300

#Region "Make information instrument 350"
    ''' <summary>
    ''' Obj is reassigned at the top of each block, and Obj2 holds the second control of a pair.
    ''' After each Struc_Fonction call the same three steps follow: store UBound(Capteur) in
    ''' Pointeurs, store the caption key in Traduc, and, for choice controls, store the item keys in
    ''' Obj_Items.
    ''' </summary>
    Private Sub Make_THA300(ByVal Obj As Object)
        Dim Obj2 As Object
        ' Clears the table so the ReDim Preserve below creates a one-element array and the version
        ' entry lands at index 0. A second call therefore rebuilds the list instead of appending
        ' to the old one.
        Capteur = Nothing

        'Version soft
        Obj = New Windows.Forms.Label
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(0)
        ' Across the table the second number is four times the function code (3 gives 12, 103
        ' gives 412, 502 gives 2008), except the last entry. Read mode pairs with a Label, which
        ' only displays the value.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, 12, typ_Mode.Read, Obj, Me)
        ' On the fresh list UBound is 0, so Pointeurs(3) = 0.
        Pointeurs(3) = UBound(Capteur)
        Traduc(3) = "Txt_Fct_VersionSoft"

        'Temperature d'alarme
        Obj = New Windows.Forms.NumericUpDown
        ' Limits the value to the single digits 0 to 9, with no decimals.
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The entry is None when the range is Classe_200 or when there is no display, and
        ' Read_Write only for a non-Classe_200 device with a display. This test uses Gamme, while
        ' the alarm blocks below test p_Gamme.
        If (Gamme = Struct_Gamme.Classe_200) Or (Not Afficheur) Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.None, Obj, Me)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.Read_Write, Obj, Me)
        End If
        Pointeurs(100) = UBound(Capteur)
        Traduc(100) = "Txt_Fct_100"

        'RS232
        Obj = New Windows.Forms.RadioButton
        Obj2 = New Windows.Forms.RadioButton
        Obj.font = New Font("Arial", 8)
        Obj2.font = New Font("Arial", 8)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Both branches build the same entry (code 101, 404). Only the button texts and their keys
        ' differ, so Obj_Items(101, 0) must stay matched to Obj and Obj_Items(101, 1) to Obj2.
        If Gamme = Struct_Gamme.Classe_200 Then
            Obj.text = ReadResx("Txt_DLL_RS232_1")
            Obj2.text = ReadResx("Txt_DLL_RS232_2")
            ' Obj2 is passed as the seventh argument; single-control entries leave that slot
            ' empty.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 101, 404, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(101, 0) = "Txt_DLL_RS232_1"
            Obj_Items(101, 1) = "Txt_DLL_RS232_2"
        Else
            Obj.text = ReadResx("Txt_DLL_RS232_3")
            Obj2.text = ReadResx("Txt_DLL_RS232_4")
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 101, 404, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(101, 0) = "Txt_DLL_RS232_3"
            Obj_Items(101, 1) = "Txt_DLL_RS232_4"
        End If
        Pointeurs(101) = UBound(Capteur)
        Traduc(101) = "Txt_Fct_103"

        'Adresse
        Obj = New Windows.Forms.Label
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' A read-only Label, like the version entry.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 102, 408, typ_Mode.Read, Obj, Me)
        Pointeurs(102) = UBound(Capteur)
        Traduc(102) = "Txt_Fct_105"

        'Modbus
        Obj = New Windows.Forms.NumericUpDown
        ' SoftVersion must convert to an integer, or Convert.ToInt32 throws and no later entry is
        ' added. Example: "16" allows up to 255, while "15" caps the value at 32. The lower limit
        ' is 1 in both cases.
        If Convert.ToInt32(SoftVersion) >= 16 Then
            Obj.maximum = 255
        Else
            Obj.maximum = 32
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The Modbus address and speed entries are Read_Write only when p_Modbus is True;
        ' otherwise they get mode None with the same codes.
        If p_Modbus = True Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 103, 412, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 103, 412, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(103) = UBound(Capteur)
        Traduc(103) = "Txt_Fct_106"

        'Vitesse modbus
        Obj = New Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        ' Item order matters: combo index i corresponds to Obj_Items(104, i) set below, so index 0
        ' is 2400 and index 5 is 115200.
        Obj.items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_115200Bps"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If p_Modbus = True Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 104, 416, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 104, 416, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(104) = UBound(Capteur)
        Traduc(104) = "Txt_Fct_107"
        Obj_Items(104, 0) = "Txt_DLL_2400Bps"
        Obj_Items(104, 1) = "Txt_DLL_4800Bps"
        Obj_Items(104, 2) = "Txt_DLL_9600Bps"
        Obj_Items(104, 3) = "Txt_DLL_19200Bps"
        Obj_Items(104, 4) = "Txt_DLL_38400Bps"
        Obj_Items(104, 5) = "Txt_DLL_115200Bps"

        'Unite 1 de mesure
        Combo_Unite_CPA_THA(Obj, 200)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' All four unit entries share the caption key Txt_DLL_Str_Unite. Their second numbers run
        ' 800, 804, 808 and 812 for codes 200 to 203.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 200, 800, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(200) = UBound(Capteur)
        ' Traduc keeps a numbered key, unlike the shared caption key read on the line above, so
        ' each unit entry has its own stored key.
        Traduc(200) = "Txt_DLL_Str_Unite1"

        'unite 2 de mesure
        Combo_Unite_CPA_THA(Obj, 201)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 201, 804, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(201) = UBound(Capteur)
        Traduc(201) = "Txt_DLL_Str_Unite2"

        'unite 3 de mesure
        Combo_Unite_CPA_THA(Obj, 202)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 202, 808, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(202) = UBound(Capteur)
        Traduc(202) = "Txt_DLL_Str_Unite3"

        'unite 4 de mesure
        Combo_Unite_CPA_THA(Obj, 203)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 203, 812, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(203) = UBound(Capteur)
        Traduc(203) = "Txt_DLL_Str_Unite4"

        'ramdac mini 1
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        ' Tag "1" and the trailing 800 both match the first unit entry (code 200, second number
        ' 800). The output-2 pair below uses tag "2" and 804, matching the second unit entry.
        Obj.tag = "1"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The empty argument skips the companion-control slot so that 800 and 0 reach the later
        ' optional parameters.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini1"), 301, 1204, typ_Mode.Read_Write, Obj, Me, , 800, 0)
        Pointeurs(301) = UBound(Capteur)
        Traduc(301) = "Txt_DLL_Output_Mini1"

        'ramdac maxi 1
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        Obj.tag = "1"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Same limits as the minimum entry (-9999 to 99999); only the code (302, 1208) and the
        ' caption differ.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi1"), 302, 1208, typ_Mode.Read_Write, Obj, Me, , 800, 0)
        Pointeurs(302) = UBound(Capteur)
        Traduc(302) = "Txt_DLL_Output_Maxi1"

        'ramdac mini 2
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Codes jump from 302 to 304, and the second number keeps the four-times rule (304 gives
        ' 1216).
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini2"), 304, 1216, typ_Mode.Read_Write, Obj, Me, , 804, 0)
        Pointeurs(304) = UBound(Capteur)
        Traduc(304) = "Txt_DLL_Output_Mini2"

        'ramdac maxi 2
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi2"), 305, 1220, typ_Mode.Read_Write, Obj, Me, , 804, 0)
        Pointeurs(305) = UBound(Capteur)
        Traduc(305) = "Txt_DLL_Output_Maxi2"

        'Position bp lecture
        Obj = New Windows.Forms.RadioButton
        Obj2 = New Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' A radio pair: Obj_Items(400, 0) names the first button and Obj_Items(400, 1) the second,
        ' in the same order as Obj and Obj2.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Beep_Alarme"), 400, 1600, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(400) = UBound(Capteur)
        Traduc(400) = "Txt_DLL_Beep_Alarme"
        Obj_Items(400, 0) = "Txt_DLL_PositionOn"
        Obj_Items(400, 1) = "Txt_DLL_PositionOff"

        'mode securite
        Obj = New Windows.Forms.RadioButton
        Obj2 = New Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_Securite-")
        Obj2.text = ReadResx("Txt_DLL_Securite+")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Same radio-pair layout as the block above, with keys ending in "-" for the first button
        ' and "+" for the second.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Securite"), 401, 1604, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(401) = UBound(Capteur)
        Traduc(401) = "Txt_DLL_Securite"
        Obj_Items(401, 0) = "Txt_DLL_Securite-"
        Obj_Items(401, 1) = "Txt_DLL_Securite+"

        'alarme locale mode
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Allows choices 1 to 2 for Classe_200 and 1 to 4 otherwise. The minimum of 1 excludes
        ' zero.
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Each alarm setting in the first two groups is Read_Write with a display and None without
        ' one. Code and limits are the same either way.
        If Afficheur Then
            ' 1608 is this entry's own second number. Thresholds 404 and 405 repeat 796 and 1608,
            ' so the three entries of this group carry the same pair of trailing values.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.Read_Write, Obj, Me, , 796, 1608)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.None, Obj, Me, , 796, 1608)
        End If
        Pointeurs(402) = UBound(Capteur)
        Traduc(402) = "Txt_DLL_ChoixAlarme"

        'Ajout mai 2003
        'Choix Alarme1 Local
        Obj = New Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        ' The four mode items line up with Obj_Items(403, 0..3) below, and the combo index equals
        ' the item index.
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(403) = UBound(Capteur)
        Traduc(403) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(403, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(403, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(403, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(403, 3) = "Txt_DLL_AlarmeMode4"

        '1er Seuil
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            ' Allows -99999 to 99999 in whole numbers, a wider negative range than the ramp
            ' outputs (-9999).
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.Read_Write, Obj, Me, , 796, 1608)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.None, Obj, Me, , 796, 1608)
        End If
        Pointeurs(404) = UBound(Capteur)
        Traduc(404) = "Txt_DLL_AlarmeSeuil1"

        '2eme Seuil
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.Read_Write, Obj, Me, , 796, 1608)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.None, Obj, Me, , 796, 1608)
        End If
        Pointeurs(405) = UBound(Capteur)
        Traduc(405) = "Txt_DLL_AlarmeSeuil2"

        'Temps Tempo du 1er Seuil
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            ' The three skipped arguments leave the companion and both trailing numbers empty, so
            ' "Sec." reaches the unit parameter. The range is 0 to 60 and the font is smaller (8).
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.None, Obj, Me, , , , "Sec.")
        End If
        Pointeurs(406) = UBound(Capteur)
        Traduc(406) = "Txt_DLL_ChoixAlarmeTempo"

        'Alarme limit X+ Y+
        'Choix Alarme3 PF Local
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.Read_Write, Obj, Me, , 796, 1628)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.None, Obj, Me, , 796, 1628)
        End If
        Pointeurs(407) = UBound(Capteur)
        Traduc(407) = "Txt_DLL_ChoixAlarme"

        'Ajout mai 2003
        'Choix Alarme1 LocPFal
        Obj = New Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, 1632, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, 1632, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(408) = UBound(Capteur)
        Traduc(408) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(408, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(408, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(408, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(408, 3) = "Txt_DLL_AlarmeMode4"

        '1er Seuil
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            ' Points back to 1628, the choice entry of the second group, as 404 and 405 point to
            ' 1608.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.Read_Write, Obj, Me, , 796, 1628)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.None, Obj, Me, , 796, 1628)
        End If
        Pointeurs(409) = UBound(Capteur)
        Traduc(409) = "Txt_DLL_AlarmeSeuil1"

        '2eme Seuil
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.Read_Write, Obj, Me, , 796, 1628)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.None, Obj, Me, , 796, 1628)
        End If
        Pointeurs(410) = UBound(Capteur)
        Traduc(410) = "Txt_DLL_AlarmeSeuil2"

        'Temps Tempo du 1er Seuil
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.None, Obj, Me, , , , "Sec.")
        End If
        Pointeurs(411) = UBound(Capteur)
        Traduc(411) = "Txt_DLL_ChoixAlarmeTempo"

        ' Tests bit 2048 of myOption. Example: myOption = 2048 gives a nonzero result and skips
        ' the block, while myOption = 1 gives 0 and adds codes 412 to 421. When skipped, those
        ' Pointeurs, Traduc and Obj_Items slots are not written here. Entries inside are always
        ' Read_Write, whatever Afficheur is.
        If (myOption And 2048) = 0 Then
            'Alarme 4 et plus 
            'Alarme locale mode
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            If p_Gamme = Struct_Gamme.Classe_200 Then
                Obj.maximum = 2
            Else
                Obj.maximum = 4
            End If
            Obj.minimum = 1
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' Third group, tied to 1648; its thresholds 414 and 415 repeat 796 and 1648.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 412, 1648, typ_Mode.Read_Write, Obj, Me, , 796, 1648)
            Pointeurs(412) = UBound(Capteur)
            Traduc(412) = "Txt_DLL_ChoixAlarme"

            'Ajout mai 2003
            'Choix Alarme1 Local
            Obj = New Windows.Forms.ComboBox
            Obj.font = New Font("Arial", 10)
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' The item keys follow the same 0 to 3 order as the combo items added above.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 413, 1652, typ_Mode.Read_Write, Obj, Me)
            Pointeurs(413) = UBound(Capteur)
            Traduc(413) = "Txt_DLL_ChoixAlarmeMode"
            Obj_Items(413, 0) = "Txt_DLL_AlarmeMode1"
            Obj_Items(413, 1) = "Txt_DLL_AlarmeMode2"
            Obj_Items(413, 2) = "Txt_DLL_AlarmeMode3"
            Obj_Items(413, 3) = "Txt_DLL_AlarmeMode4"

            '1er Seuil
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 414, 1656, typ_Mode.Read_Write, Obj, Me, , 796, 1648)
            Pointeurs(414) = UBound(Capteur)
            Traduc(414) = "Txt_DLL_AlarmeSeuil1"

            '2eme Seuil
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 415, 1660, typ_Mode.Read_Write, Obj, Me, , 796, 1648)
            Pointeurs(415) = UBound(Capteur)
            Traduc(415) = "Txt_DLL_AlarmeSeuil2"

            'Temps Tempo du 1er Seuil
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 8)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' Same 0 to 60 range and "Sec." unit as the tempo entries of the first two groups, but
            ' without the Afficheur test.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 416, 1664, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
            Pointeurs(416) = UBound(Capteur)
            Traduc(416) = "Txt_DLL_ChoixAlarmeTempo"

            'Alarme limit X+ Y+
            'Choix Alarme3 PF Local
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            If p_Gamme = Struct_Gamme.Classe_200 Then
                Obj.maximum = 2
            Else
                Obj.maximum = 4
            End If
            Obj.minimum = 1
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' Fourth group, tied to 1668; its thresholds 419 and 420 repeat 796 and 1668.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 417, 1668, typ_Mode.Read_Write, Obj, Me, , 796, 1668)
            Pointeurs(417) = UBound(Capteur)
            Traduc(417) = "Txt_DLL_ChoixAlarme"

            'Ajout mai 2003
            'Choix Alarme1 LocPFal
            Obj = New Windows.Forms.ComboBox
            Obj.font = New Font("Arial", 10)
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' Combo items and Obj_Items(418, 0..3) must keep the same order.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 418, 1672, typ_Mode.Read_Write, Obj, Me)
            Pointeurs(418) = UBound(Capteur)
            Traduc(418) = "Txt_DLL_ChoixAlarmeMode"
            Obj_Items(418, 0) = "Txt_DLL_AlarmeMode1"
            Obj_Items(418, 1) = "Txt_DLL_AlarmeMode2"
            Obj_Items(418, 2) = "Txt_DLL_AlarmeMode3"
            Obj_Items(418, 3) = "Txt_DLL_AlarmeMode4"

            '1er Seuil
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 419, 1676, typ_Mode.Read_Write, Obj, Me, , 796, 1668)
            Pointeurs(419) = UBound(Capteur)
            Traduc(419) = "Txt_DLL_AlarmeSeuil1"

            '2eme Seuil
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 420, 1680, typ_Mode.Read_Write, Obj, Me, , 796, 1668)
            Pointeurs(420) = UBound(Capteur)
            Traduc(420) = "Txt_DLL_AlarmeSeuil2"

            'Temps Tempo du 1er Seuil
            Obj = New Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 8)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' Last entry added only when bit 2048 is clear. The next entry's index is one lower
            ' when the bit is set.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 421, 1684, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
            Pointeurs(421) = UBound(Capteur)
            Traduc(421) = "Txt_DLL_ChoixAlarmeTempo"
        End If

        '' Correction echelle de H2S
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 50
        Obj.minimum = -50
        Obj.decimalplaces = 1
        ' NumericUpDown steps by 1 by default. Setting 0.1 makes the arrows move in tenths,
        ' matching the one decimal place, across -50.0 to 50.0.
        Obj.increment = 0.1
        Obj.tag = "1"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' "%HR" reaches the unit parameter through three skipped arguments, as "Sec." does for the
        ' tempo entries.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_500"), 500, 2000, typ_Mode.Read_Write, Obj, Me, , , , "%HR")
        Pointeurs(500) = UBound(Capteur)
        Traduc(500) = "Txt_Fct_500"
        ' The single item key equals the caption key.
        Obj_Items(500, 0) = "Txt_Fct_500"

        '' Correction echelle de NH3
        Obj = New Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 50
        Obj.minimum = -50
        ' No Increment is set here: the °F companion below makes Struc_Fonction step both boxes
        ' by 0.1, as the H2S entry above does.
        Obj.decimalplaces = 1
        Obj.tag = "1"
        Obj2 = New Windows.Forms.NumericUpDown
        Obj2.font = New Font("Arial", 10)
        ' The second box's range is the first box's range times 1.8, with no offset: 50 becomes 90
        ' and -50 becomes -90. The multiplication reads Obj's limits, so it must come after they
        ' are set above.
        Obj2.maximum = Obj.maximum * 1.8
        Obj2.minimum = Obj.minimum * 1.8
        Obj2.decimalplaces = 1
        ' The tag holds a unit string here, where the other numeric entries tag "1" or "2".
        Obj2.tag = "°F"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Obj2 goes in the companion slot, the same slot the radio pairs use for their second
        ' button.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_502"), 502, 2008, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(502) = UBound(Capteur)
        Traduc(502) = "Txt_Fct_502"

        '------------------------------------------------------------------------------- 
        'Pour la clef Clip
        '------------------------------------------------------------------------------- 
        ' Date de calibration
        Obj = New Windows.Forms.Label
        ' Starts the label's tag with a zero-filled pattern in the shape dd-mm-yyyy.
        Obj.tag = "00-00-0000"
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Read-only label. Here the second number is twice the code (1402 gives 2804), not four
        ' times as in every earlier entry.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_105_KiClip"), 1402, 2804, typ_Mode.Read, Obj, Me)
        ' The lookups use 701, not the code 1402 passed to Struc_Fonction, so Pointeurs(701) and
        ' Traduc(701) are the ones that reach this entry.
        Pointeurs(701) = UBound(Capteur)
        Traduc(701) = "Txt_Fct_105_KiClip"

    End Sub

#End Region
End Class
