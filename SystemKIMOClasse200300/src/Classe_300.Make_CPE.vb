' Builds the table of device functions this class exposes. Each entry pairs a translated caption,
' a function code, a second number, an access mode and a newly created WinForms control, and some
' entries also get a second radio button, an extra number or a unit text; the result is a
' Struc_Fonction appended to Capteur. After each append, Pointeurs, indexed by function code,
' receives the entry's index in Capteur, and Traduc receives the caption's resource key. Other
' code can then find an entry by its code and read its caption again in another language. For
' combo boxes and radio pairs, Obj_Items(code, i) records the resource key of the i-th item or
' button text, in the order the texts were added. SoftVersion and p_Modbus change the port range
' and whether the port and speed entries can be edited.
Partial Public Class Classe_300

#Region "Configuration"

    ''' <summary>Procedure de creation d'un objet avec une fonction associé</summary>
    Private Sub Make_CPE(ByVal Obj As Object)
        '-----------------------------------------
        'Procedure de creation de la description de la fonction
        'Version Soft
        Capteur = Nothing
        '-----------------------------------------
        'Procedure de creation de la description de la fonction
        'Version Soft
        Obj = New Label
        ' Obj is typed Object, so font, maximum, items and the other properties set in this method
        ' are resolved by late binding at run time; a misspelt property name fails only when its
        ' line runs, not at compile time.
        Obj.font = New System.Drawing.Font("Arial", 10)
        ' Capteur was set to Nothing just above, so ReDim Preserve with upper bound 0 creates a
        ' fresh one-element array. Every later block uses ReDim Preserve Capteur(Capteur.Length)
        ' instead, which keeps the existing entries and adds one empty slot at the end; for
        ' example, length 5 becomes length 6.
        ReDim Preserve Capteur(0)
        ' Capteur.Length - 1 is the slot just created. In most entries of this table the number
        ' after the code is four times the code: 3 gives 12, 100 gives 400 and 303 gives 1212.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, 12, typ_Mode.Read, Obj, Me)
        ' Pointeurs maps a function code to a position in Capteur, so lookups by code work
        ' whatever order the blocks run in. It must be written right after the append, while
        ' Capteur.Length - 1 still points at this entry.
        Pointeurs(3) = Capteur.Length - 1
        ' Traduc stores the resource key rather than the translated text, so the caption can be
        ' read again through ReadResx when the language changes.
        Traduc(3) = "Txt_Fct_VersionSoft"

        'Description de la fonction - 100
        '--FRANCAIS--------------------------------------------------------------------------
        'Voir fonctions traduites 100 à 170
        '------------------------------------------------------------------------------------
        Obj = New NumericUpDown
        ' The range runs from 0 to 9, and decimalplaces 0 limits the control to whole numbers.
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' Read_Write makes this entry editable, unlike the Read entries built around labels.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400,
                                                       typ_Mode.Read_Write, Obj, Me)
        Pointeurs(100) = Capteur.Length - 1
        Traduc(100) = "Txt_Fct_100"

        'Mode de fonctionnement Usb/RS232
        Dim Obj2 As Object
        ' A radio-button entry uses two controls: Obj is the first button and Obj2, passed after
        ' Me, is the second. Their texts are set before the Struc_Fonction is built.
        Obj = New RadioButton
        Obj2 = New RadioButton
        ' This pair uses font size 8, while the other controls in this method use 10.
        Obj.font = New System.Drawing.Font("Arial", 8)
        Obj2.font = New System.Drawing.Font("Arial", 8)
        ReDim Preserve Capteur(Capteur.Length)
        Obj.Text = ReadResx("Txt_DLL_RS232_3")
        Obj2.Text = ReadResx("Txt_DLL_RS232_4")
        ' The caption key Txt_Fct_103 is registered under code 101, and Traduc below stores the
        ' same key; change both together.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 101, 404,
                                                       typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(101) = Capteur.Length - 1
        Traduc(101) = "Txt_Fct_103"
        ' For radio pairs, Obj_Items column 0 holds the resource key of Obj's text and column 1
        ' holds Obj2's, matching the texts assigned above.
        Obj_Items(101, 0) = "Txt_DLL_RS232_3"
        Obj_Items(101, 1) = "Txt_DLL_RS232_4"

        'Description de la fonction - Mode de communication s'établir/maintenir
        Obj = New Label
        ' This read-only label starts with a tag in the same pattern as the SPI version label
        ' further down.
        Obj.tag = "00-00-0000"
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 102, 408, typ_Mode.Read, Obj, Me)
        Pointeurs(102) = Capteur.Length - 1
        Traduc(102) = "Txt_Fct_105"

        'Description de la fonction - Choix du Port
        Obj = New NumericUpDown
        ' Worked example: a SoftVersion of "18" or more allows ports 1 to 255, while "17" allows 1
        ' to 32. If SoftVersion cannot be converted to an integer, Convert.ToInt32 throws here and
        ' the entries after this point are not built.
        If Convert.ToInt32(SoftVersion) >= 18 Then
            Obj.maximum = 255
        Else
            Obj.maximum = 32
        End If
        ' Port numbering starts at 1, so 0 cannot be entered in either range.
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' With p_Modbus set, the port entry is editable; otherwise it is still created with mode
        ' None. Pointeurs(103) therefore exists in both cases, and only the mode differs.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 103, 412,
                                                             typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 103, 412,
                                                             typ_Mode.None, Obj, Me)
        End If
        Pointeurs(103) = Capteur.Length - 1
        Traduc(103) = "Txt_Fct_106"

        'Description de la fonction - Unité
        Combo_UniteCPE(Obj)
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' The unit entry's second number, 800, is the same value that the output and threshold
        ' entries below pass as their optional argument.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 200, 800,
                                                         typ_Mode.Read_Write, Obj, Me)
        Pointeurs(200) = Capteur.Length - 1
        Traduc(200) = "Txt_DLL_Str_Unite"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999 : Obj.minimum = -999
        Obj.decimalplaces = 0
        ' The output entries get tag "1" and the purge and delay entries get tag "0"; the tag
        ' stays on the control for other code to read.
        Obj.tag = "1"

        ReDim Preserve Capteur(Capteur.Length)
        ' The empty argument skips Obj2 because this is a single control, so 800 goes into the
        ' next optional parameter.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini"), 301, 1204,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(301) = Capteur.Length - 1
        Traduc(301) = "Txt_DLL_Output_Mini"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999 : Obj.minimum = -999
        Obj.decimalplaces = 0
        Obj.tag = "1"

        ReDim Preserve Capteur(Capteur.Length)
        ' Same range, tag and 800 argument as the minimum output entry, so the two limits accept
        ' the same values.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi"), 302, 1208,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(302) = Capteur.Length - 1
        Traduc(302) = "Txt_DLL_Output_Maxi"

        'Description de la fonction - Purge
        Obj = New RadioButton
        Obj2 = New RadioButton
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj2.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Obj.Text = ReadResx("Txt_DLL_PositionOn")
        Obj2.Text = ReadResx("Txt_DLL_PositionOff")
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_Purge"), 303, 1212,
                                                       typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(303) = Capteur.Length - 1
        Traduc(303) = "Txt_Fct_Purge"
        Obj_Items(303, 0) = "Txt_DLL_PositionOn"
        Obj_Items(303, 1) = "Txt_DLL_PositionOff"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 60
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.tag = "0"
        ReDim Preserve Capteur(Capteur.Length)
        ' The three empty arguments skip Obj2 and the next two optional parameters, so the
        ' ReadResx seconds text becomes the unit. The range 1 to 60 excludes zero.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOnTime"), 304, 1216,
                                                         typ_Mode.Read_Write, Obj, Me, , , , ReadResx("Txt_DLL_Secondes"))
        Pointeurs(304) = Capteur.Length - 1
        Traduc(304) = "Txt_Fct_PurgeOnTime"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.tag = "0"
        ReDim Preserve Capteur(Capteur.Length)
        ' This entry allows 1 to 9999 and uses a minutes unit, so the off time is counted in a
        ' larger unit than the on time.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOffTime"), 305, 1220,
                                                         typ_Mode.Read_Write, Obj, Me, , , , ReadResx("Txt_DLL_Minutes"))
        Pointeurs(305) = Capteur.Length - 1
        Traduc(305) = "Txt_Fct_PurgeOffTime"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 60
        ' Unlike the two purge times, the minimum here is 0, so a zero delay can be entered.
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.tag = "0"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_TimeDelay"), 306, 1224,
                                                         typ_Mode.Read_Write, Obj, Me, , , , ReadResx("Txt_DLL_Secondes"))
        Pointeurs(306) = Capteur.Length - 1
        Traduc(306) = "Txt_Fct_TimeDelay"

        'Description de la fonction - Beep pendant l'alarme
        Obj = New RadioButton
        Obj2 = New RadioButton
        Obj.Text = ReadResx("Txt_DLL_PositionOn")
        Obj2.Text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj2.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Beep_Alarme"), 400, 1600,
                                                         typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(400) = Capteur.Length - 1
        Traduc(400) = "Txt_DLL_Beep_Alarme"
        Obj_Items(400, 0) = "Txt_DLL_PositionOn"
        Obj_Items(400, 1) = "Txt_DLL_PositionOff"

        'Description de la fonction - Sécurité aux goulots
        Obj = New RadioButton
        Obj2 = New RadioButton
        ' Obj carries the minus text and Obj2 the plus text; Obj_Items(401, 0) and (401, 1) repeat
        ' that order.
        Obj.Text = ReadResx("Txt_DLL_Securite-")
        Obj2.Text = ReadResx("Txt_DLL_Securite+")
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj2.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Securite"), 401, 1604,
                                                         typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(401) = Capteur.Length - 1
        Traduc(401) = "Txt_DLL_Securite"
        Obj_Items(401, 0) = "Txt_DLL_Securite-"
        Obj_Items(401, 1) = "Txt_DLL_Securite+"

        'Description de la fonction - Type d'alarme Seuil 1
        Obj = New ComboBox
        Obj.font = New System.Drawing.Font("Arial", 10)
        ' Adding the items in this order fixes indices 0 to 3, and Obj_Items(402, i) lists the
        ' keys in the same order so that index i maps back to its key.
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 402, 1608,
                                                         typ_Mode.Read_Write, Obj, Me)
        Pointeurs(402) = Capteur.Length - 1
        Traduc(402) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(402, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(402, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(402, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(402, 3) = "Txt_DLL_AlarmeMode4"

        'Description de la fonction - Seuil 1
        Obj = New NumericUpDown
        ' Thresholds take whole numbers from -999 to 9999 and pass 800 like the output limits.
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 403, 1612,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(403) = Capteur.Length - 1
        Traduc(403) = "Txt_DLL_AlarmeSeuil1"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999 : Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 404, 1616,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(404) = Capteur.Length - 1
        Traduc(404) = "Txt_DLL_AlarmeSeuil2"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The unit here is the literal "Sec.", not a ReadResx text as in the purge and delay
        ' entries, so it is the same in every language.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 405, 1620, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Pointeurs(405) = Capteur.Length - 1
        Traduc(405) = "Txt_DLL_ChoixAlarmeTempo"

        'Description de la fonction - Type d'alarme Seuil 1
        Obj = New ComboBox
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 406, 1624, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(406) = Capteur.Length - 1
        Traduc(406) = "Txt_DLL_ChoixAlarmeMode"
        ' These keys must follow the Items.Add order above; otherwise an index would map to the
        ' wrong key.
        Obj_Items(406, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(406, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(406, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(406, 3) = "Txt_DLL_AlarmeMode4"

        'Description de la fonction - Seuil 1
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The second group's first threshold mirrors code 403 with the same range and 800
        ' argument.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 407, 1628,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(407) = Capteur.Length - 1
        Traduc(407) = "Txt_DLL_AlarmeSeuil1"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999 : Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 408, 1632, typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(408) = Capteur.Length - 1
        Traduc(408) = "Txt_DLL_AlarmeSeuil2"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 60 : Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The second group's delay uses the same 0 to 60 range and literal unit as code 405.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 409, 1636, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Pointeurs(409) = Capteur.Length - 1
        Traduc(409) = "Txt_DLL_ChoixAlarmeTempo"

        'Description de la fonction - Type d'alarme Seuil 1
        Obj = New ComboBox
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 410, 1640,
                                                         typ_Mode.Read_Write, Obj, Me)
        Pointeurs(410) = Capteur.Length - 1
        Traduc(410) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(410, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(410, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(410, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(410, 3) = "Txt_DLL_AlarmeMode4"

        'Description de la fonction - Seuil 1
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 411, 1644,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(411) = Capteur.Length - 1
        Traduc(411) = "Txt_DLL_AlarmeSeuil1"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999 : Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' Codes 411 to 413 repeat the threshold and delay settings of the earlier groups.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 412, 1648,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(412) = Capteur.Length - 1
        Traduc(412) = "Txt_DLL_AlarmeSeuil2"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 60 : Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 413, 1652,
                                                         typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Pointeurs(413) = Capteur.Length - 1
        Traduc(413) = "Txt_DLL_ChoixAlarmeTempo"

        'Description de la fonction - Type d'alarme Seuil 1
        Obj = New ComboBox
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        ' The fourth and last alarm group starts here, with code 414.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 414, 1656,
                                                         typ_Mode.Read_Write, Obj, Me)
        Pointeurs(414) = Capteur.Length - 1
        Traduc(414) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(414, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(414, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(414, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(414, 3) = "Txt_DLL_AlarmeMode4"

        'Description de la fonction - Seuil 1
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 415, 1660,
                                                         typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(415) = Capteur.Length - 1
        Traduc(415) = "Txt_DLL_AlarmeSeuil1"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = -999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 416, 1664, typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(416) = Capteur.Length - 1
        Traduc(416) = "Txt_DLL_AlarmeSeuil2"

        'Description de la fonction
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' Code 417 closes the fourth group with the same delay range as the others.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 417, 1668, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Pointeurs(417) = Capteur.Length - 1
        Traduc(417) = "Txt_DLL_ChoixAlarmeTempo"

        'Description de la fonction - Temps d'intégration
        Obj = New NumericUpDown
        ' The integration entry accepts whole numbers from 0 to 9 and passes no unit text.
        Obj.font = New System.Drawing.Font("Arial", 10)
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TxtIntegration"), 500, 2000,
                                                         typ_Mode.Read_Write, Obj, Me)
        Pointeurs(500) = Capteur.Length - 1
        Traduc(500) = "Txt_DLL_TxtIntegration"

        'Description de la fonction - Temps entre 2 périodes d'Autozero
        Obj = New NumericUpDown
        Obj.font = New System.Drawing.Font("Arial", 10)
        ' The autozero interval accepts 0 to 60, and no unit text is passed, unlike the alarm
        ' delays.
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, 2004,
                                                         typ_Mode.Read_Write, Obj, Me)
        Pointeurs(501) = Capteur.Length - 1
        Traduc(501) = "Txt_DLL_TempoAutozero"

        'Description de la fonction - Version du SPI
        Obj = New Label
        Obj.tag = "00-00-0000"
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' This entry passes 1402 and 2804 but is stored in Pointeurs and Traduc under 701, so
        ' lookups for it must use 701. 2804 is four times 701, which matches the pattern of the
        ' other entries.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_SPI"), 1402, 2804,
                                typ_Mode.Read, Obj, Me)
        Pointeurs(701) = Capteur.Length - 1
        Traduc(701) = "Txt_Fct_105_SPI"

        'Vitesse de communication avec l'analyseur - Spare
        Obj = New ComboBox
        Obj.font = New System.Drawing.Font("Arial", 10)
        ' The six speeds are added in ascending order as indices 0 to 5, and Obj_Items(104, 0) to
        ' (104, 5) list the same keys in the same order.
        Obj.items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_115200Bps"))

        ReDim Preserve Capteur(Capteur.Length)
        ' The same p_Modbus rule as for the port applies: the entry is editable only with p_Modbus
        ' set, and it is registered under 104 either way.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 104, 416,
                                                             typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 104, 416,
                                                             typ_Mode.None, Obj, Me)
        End If
        Pointeurs(104) = Capteur.Length - 1
        Traduc(104) = "Txt_Fct_107"
        Obj_Items(104, 0) = "Txt_DLL_2400Bps"
        Obj_Items(104, 1) = "Txt_DLL_4800Bps"
        Obj_Items(104, 2) = "Txt_DLL_9600Bps"
        Obj_Items(104, 3) = "Txt_DLL_19200Bps"
        Obj_Items(104, 4) = "Txt_DLL_38400Bps"
        Obj_Items(104, 5) = "Txt_DLL_115200Bps"

    End Sub

#End Region

End Class
