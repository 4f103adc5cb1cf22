' Fills the Capteur table with one Struc_Fonction per device function. Each entry pairs a label
' read through ReadResx, a function number, an address argument, an access mode and a newly
' created WinForms input control. Entries are added in a fixed order by growing Capteur one slot
' at a time. After each one is added, Pointeurs receives its index under the function number,
' Traduc receives the label's resource key, and Obj_Items receives the key of each choice.
' Instance values such as Gamme, p_Gamme, Afficheur, p_Modbus, p_Type_Domaine, SQR, SoftVersion,
' p_SoftVersion and myOption are only read here; most of them only switch an entry between
' Read_Write and None or change a control's range, and bit 2048 of myOption drops ten entries.
' Pointeurs, Traduc and Obj_Items are written but never resized or cleared, so they must already
' accept indexes up to 701 and choice positions up to 5.
Partial Public Class Classe_300

#Region "Make_ Create Fonction"

#Region "Créations"

    ''' <summary>
    ''' Rebuilds the parameter table in Capteur from scratch. Each entry is one Struc_Fonction
    ''' holding the label, the function number, the register address, the access mode and the input
    ''' control(s). Pointeurs(function) records the entry's position in Capteur. Traduc(function)
    ''' keeps the resource key of the label, and Obj_Items(function, i) keeps the resource key of
    ''' the i-th choice. Obj and Obj2 are only scratch variables that receive a new control for each
    ''' entry.
    ''' </summary>
    Private Sub Make_CPA300(ByVal Obj As Object)


        ' *********************************************************************************************************
        ' Date : 17/03/2006 / Fb : 2.14 / Modif : Création sur CPA300
        ' *********************************************************************************************************

        Capteur = Nothing

        ' *********************************************************************************************************
        ' Fonction 3 : VersionSoft
        ' *********************************************************************************************************      
        Obj = New Label
        ' Every control gets its own new Font object, so no Font is shared between entries.
        Obj.font = New Font("Arial", 10)
        ' Capteur was just set to Nothing, so Capteur.Length would throw a NullReferenceException
        ' here. ReDim Preserve on a Nothing array simply creates a one-slot array, which gives
        ' this first entry index 0.
        ReDim Preserve Capteur(0)
        ' The address argument of every entry is four times its function number (here 3 × 4 = 12),
        ' except the last entry, keyed 701. A new entry that follows the pattern for function n
        ' would take n × 4.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, 12, typ_Mode.Read, Obj, Me)
        ' Capteur.Length - 1 is the slot just added by the preceding ReDim, so Pointeurs must be
        ' written after that ReDim and before the next one. Pointeurs is indexed directly by
        ' function number, not by position.
        Pointeurs(3) = Capteur.Length - 1
        Traduc(3) = "Txt_Fct_VersionSoft"

        ' *********************************************************************************************************
        ' Fonction 100 : SPI Deltamètre - Ancien Alarme SPI
        ' *********************************************************************************************************        
        Obj = New NumericUpDown
        ' Obj is typed As Object, so these assignments are late-bound and matched
        ' case-insensitively. A misspelled property compiles and only fails with
        ' MissingMemberException when this method runs.
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ' Each ReDim Preserve allocates a new array one slot longer and copies the existing
        ' entries. For example, Length 1 becomes Capteur(1), Length 2, and the empty new slot is
        ' index 1.
        ReDim Preserve Capteur(Capteur.Length)
        ' The entry is added in both branches; the condition only picks the mode, so the indexes
        ' of later entries don't depend on Gamme or Afficheur. Mode None is chosen for Classe_200
        ' or when Afficheur is False, and VB's Or evaluates both sides.
        If Gamme = Struct_Gamme.Classe_200 Or Not Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.None, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.Read_Write, Obj, Me)
        End If
        ' This runs after either branch, so Pointeurs(100) is always set.
        Pointeurs(100) = Capteur.Length - 1
        Traduc(100) = "Txt_Fct_100"

        ' *********************************************************************************************************
        ' Fonction 101 : Activation de la sortie SPI
        ' *********************************************************************************************************
        Dim Obj2 As Object

        ' A two-choice function uses a pair of RadioButtons. The first one goes in the control
        ' argument and the second in the argument after Me, and Obj_Items(n, 0) and Obj_Items(n,
        ' 1) hold their text keys in that same order.
        Obj = New RadioButton
        Obj2 = New RadioButton

        ' Only this radio pair uses Arial 8; the later pairs use Arial 10.
        Obj.font = New Font("Arial", 8)
        Obj2.font = New Font("Arial", 8)

        ReDim Preserve Capteur(Capteur.Length)
        ' Classe_200 gets the RS232_1 and RS232_2 texts, and every other range gets RS232_3 and
        ' RS232_4. The function number, address and mode are the same in both branches; only the
        ' choice texts and their stored keys differ.
        If Gamme = Struct_Gamme.Classe_200 Then
            Obj.text = ReadResx("Txt_DLL_RS232_1")
            Obj2.text = ReadResx("Txt_DLL_RS232_2")
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 101, 404, typ_Mode.Read_Write, Obj, Me, Obj2)
            ' Obj_Items(101, i) is filled inside each branch, so the stored keys always match the
            ' texts just given to Obj and Obj2.
            Obj_Items(101, 0) = "Txt_DLL_RS232_1"
            Obj_Items(101, 1) = "Txt_DLL_RS232_2"
        Else
            Obj.text = ReadResx("Txt_DLL_RS232_3")
            Obj2.text = ReadResx("Txt_DLL_RS232_4")
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 101, 404, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(101, 0) = "Txt_DLL_RS232_3"
            Obj_Items(101, 1) = "Txt_DLL_RS232_4"
        End If
        Pointeurs(101) = Capteur.Length - 1
        ' Traduc must hold the key the label was actually read with, which is Txt_Fct_103 for
        ' function 101. Storing a key named after 101 would give a different text when the label
        ' is read again from Traduc.
        Traduc(101) = "Txt_Fct_103"

        ' *********************************************************************************************************
        ' Fonction 102 : Nombre de block de mesure
        ' *********************************************************************************************************
        Obj = New Label
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' The Label gets no range or items, which fits its Read mode. Its label key Txt_Fct_105 is
        ' kept again in Traduc(102).
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 102, 408, typ_Mode.Read, Obj, Me)
        Pointeurs(102) = Capteur.Length - 1
        Traduc(102) = "Txt_Fct_105"

        ' *********************************************************************************************************
        ' Fonction 103 : ADDRESS MODBUS
        ' *********************************************************************************************************
        Obj = New NumericUpDown

        ' Convert.ToInt32 throws on a value it cannot convert, which stops the rebuild and leaves
        ' Capteur holding only the entries added so far. A version of 16 or more allows addresses
        ' up to 255 and anything lower allows up to 32; for example, 16 gives 255 and 15 gives 32.
        If Convert.ToInt32(SoftVersion) >= 16 Then
            Obj.maximum = 255
        Else
            Obj.maximum = 32
        End If

        ' The Minimum of 1 is set after the Maximum. NumericUpDown raises its Value to a new
        ' Minimum above it, so this control starts at 1 instead of 0.
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' p_Modbus only decides between Read_Write and None; the entry and its Pointeurs slot
        ' exist either way.
        If p_Modbus = True Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 103, 412, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 103, 412, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(103) = Capteur.Length - 1
        Traduc(103) = "Txt_Fct_106"

        ' *********************************************************************************************************
        ' Fonction 104 : Vitesse Modbus
        ' *********************************************************************************************************
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        ' Items are added in list order, from 2400 at index 0 to 115200 at index 5. The six
        ' Obj_Items(104, i) keys below must list the same keys at the same positions, since item
        ' i's text comes from key i.
        Obj.items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_115200Bps"))

        ReDim Preserve Capteur(Capteur.Length)
        If p_Modbus = True Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 104, 416, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 104, 416, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(104) = Capteur.Length - 1
        Traduc(104) = "Txt_Fct_107"
        ' The largest choice position used anywhere is 5, here. Obj_Items' second dimension must
        ' allow it, or this line throws IndexOutOfRangeException.
        Obj_Items(104, 0) = "Txt_DLL_2400Bps"
        Obj_Items(104, 1) = "Txt_DLL_4800Bps"
        Obj_Items(104, 2) = "Txt_DLL_9600Bps"
        Obj_Items(104, 3) = "Txt_DLL_19200Bps"
        Obj_Items(104, 4) = "Txt_DLL_38400Bps"
        Obj_Items(104, 5) = "Txt_DLL_115200Bps"

        ' *********************************************************************************************************
        ' Fonction 200, 201, 202, 203 : Unité1 / Unité2 / Unité3 / Unité4
        ' *********************************************************************************************************
        Combo_Unite_CPA_THA(Obj, 200)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' All four unit entries read their label from the same key, Txt_DLL_Str_Unite. Traduc,
        ' however, stores the numbered keys Txt_DLL_Str_Unite1 to Txt_DLL_Str_Unite4, so the
        ' stored key differs from the one read here.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 200, 800, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(200) = Capteur.Length - 1
        Traduc(200) = "Txt_DLL_Str_Unite1"

        ' Units 2 to 4 repeat the same steps. Only the number passed to Combo_Unite_CPA_THA, the
        ' function number (201 to 203) and the address (804, 808, 812) change.
        Combo_Unite_CPA_THA(Obj, 201)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 201, 804, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(201) = Capteur.Length - 1
        Traduc(201) = "Txt_DLL_Str_Unite2"

        Combo_Unite_CPA_THA(Obj, 202)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 202, 808, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(202) = Capteur.Length - 1
        Traduc(202) = "Txt_DLL_Str_Unite3"

        Combo_Unite_CPA_THA(Obj, 203)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite"), 203, 812, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(203) = Capteur.Length - 1
        Traduc(203) = "Txt_DLL_Str_Unite4"

        ' *********************************************************************************************************
        ' Fonction 301, 302 - 304, 305 - 306, 307, 308, 309 - 400, 401, 402, 403 - 404, 405, 406 - 407, 408, 409, 410, 411
        ' OBSOLETE
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        ' Tag "1" and the final argument 800, which is the address of unit entry 200, tie these
        ' limits to the first unit. The entries for 304 and 305 use Tag "2" and 804, the address
        ' of unit entry 201.
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        ' Nothing fills the second-control argument, which these entries leave empty, so that 800
        ' reaches the next parameter.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini1"), 301, 1204, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Pointeurs(301) = Capteur.Length - 1
        Traduc(301) = "Txt_DLL_Output_Mini1"

        ' No entry is created for 303. Function numbers don't need to be consecutive, because
        ' Pointeurs is indexed by the number itself.
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi1"), 302, 1208, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Pointeurs(302) = Capteur.Length - 1
        Traduc(302) = "Txt_DLL_Output_Maxi1"

        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini2"), 304, 1216, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Pointeurs(304) = Capteur.Length - 1
        Traduc(304) = "Txt_DLL_Output_Mini2"

        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -9999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi2"), 305, 1220, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Pointeurs(305) = Capteur.Length - 1
        Traduc(305) = "Txt_DLL_Output_Maxi2"

        ' *********************************************************************************************************
        ' Fonction 306 : Etat du ventilateur Position de Purge
        ' *********************************************************************************************************

        Obj = New RadioButton
        Obj2 = New RadioButton

        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)

        ' The ReDim and the text assignments all happen before the entry is built, so their order
        ' among themselves doesn't matter.
        ReDim Preserve Capteur(Capteur.Length)
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_Purge"), 306, 1224, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(306) = Capteur.Length - 1
        Traduc(306) = "Txt_Fct_Purge"
        ' Index 0 is the text of the first radio button (Obj) and index 1 the second (Obj2), as
        ' passed to Struc_Fonction.
        Obj_Items(306, 0) = "Txt_DLL_PositionOn"
        Obj_Items(306, 1) = "Txt_DLL_PositionOff"

        ' *********************************************************************************************************
        ' Fonction 307 : Temps de purge de la sonde
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 60
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ' On 307 to 309 the Tag "0" matches decimalplaces 0. Entries 604, 605 and 613 likewise set
        ' Tag to their number of decimal places, but as an integer.
        Obj.tag = "0"
        ReDim Preserve Capteur(Capteur.Length)
        ' After Nothing come 0, 0 and a unit text read through ReadResx. The unit's resource key
        ' is not kept in Traduc or Obj_Items.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOnTime"), 307, 1228, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, ReadResx("Txt_DLL_Secondes"))
        Pointeurs(307) = Capteur.Length - 1
        Traduc(307) = "Txt_Fct_PurgeOnTime"

        ' *********************************************************************************************************
        ' Fonction 308 : Temps de hors purge
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 9999
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.tag = "0"
        ReDim Preserve Capteur(Capteur.Length)
        ' This follows the same pattern as 307, but with a minutes unit and a range of 1 to 9999.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOffTime"), 308, 1232, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, ReadResx("Txt_DLL_Minutes"))
        Pointeurs(308) = Capteur.Length - 1
        Traduc(308) = "Txt_Fct_PurgeOffTime"

        ' *********************************************************************************************************
        ' Fonction 309 : Délai de fonctionnement.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 60
        ' Zero is allowed here, unlike 307 and 308, whose minimum is 1.
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.tag = "0"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_TimeDelay"), 309, 1236, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, ReadResx("Txt_DLL_Secondes"))
        Pointeurs(309) = Capteur.Length - 1
        Traduc(309) = "Txt_Fct_TimeDelay"

        ' *********************************************************************************************************
        ' Fonction 400 : Bip d'alarme.
        ' *********************************************************************************************************
        Obj = New RadioButton
        Obj2 = New RadioButton

        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")

        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)

        ReDim Preserve Capteur(Capteur.Length)
        ' This uses the same On/Off keys as 306, with On as the first choice (Obj, index 0) and
        ' Off as the second.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Beep_Alarme"), 400, 1600, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(400) = Capteur.Length - 1
        Traduc(400) = "Txt_DLL_Beep_Alarme"
        Obj_Items(400, 0) = "Txt_DLL_PositionOn"
        Obj_Items(400, 1) = "Txt_DLL_PositionOff"

        ' *********************************************************************************************************
        ' Fonction 401 : Mode de sécurité relais.
        ' *********************************************************************************************************
        Obj = New RadioButton
        Obj2 = New RadioButton

        ' The minus text goes to the first button and becomes choice 0; the plus text is choice 1.
        ' Obj_Items below keeps that order.
        Obj.text = ReadResx("Txt_DLL_Securite-")
        Obj2.text = ReadResx("Txt_DLL_Securite+")

        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)

        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Securite"), 401, 1604, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(401) = Capteur.Length - 1
        Traduc(401) = "Txt_DLL_Securite"
        Obj_Items(401, 0) = "Txt_DLL_Securite-"
        Obj_Items(401, 1) = "Txt_DLL_Securite+"

        ' *********************************************************************************************************
        ' Fonction 402 : Choix du relais d'alarme.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Classe_200 allows relay 1 or 2, and any other range allows 1 to 4. The same test on
        ' p_Gamme is repeated for 407, 412 and 417.
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' For 402 to 411, Afficheur only switches the mode between Read_Write and None. The 412 to
        ' 421 block below has no such test and is always Read_Write.
        If Afficheur Then
            ' The two trailing numbers are 796 and 1608, and 1608 is this entry's own address.
            ' Thresholds 404 and 405 pass the same pair, which groups them with this relay choice.
            ' The later groups do the same with 1628, 1648 and 1668.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1608)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.None, Obj, Me, Nothing, 796, 1608)
        End If
        Pointeurs(402) = Capteur.Length - 1
        Traduc(402) = "Txt_DLL_ChoixAlarme"

        ' *********************************************************************************************************
        ' Fonction 403 : Mode du relais d'alarme n°1
        ' *********************************************************************************************************
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        ' The four mode items sit at indexes 0 to 3, and Obj_Items(403, 0..3) below must keep
        ' their order.
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(403) = Capteur.Length - 1
        Traduc(403) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(403, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(403, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(403, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(403, 3) = "Txt_DLL_AlarmeMode4"

        ' *********************************************************************************************************
        ' Fonction 404 : Seuil1 Ancien SPI
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Thresholds allow -99999 to 99999 with no decimals, which is wider on the negative side
        ' than 301 to 305.
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1608)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.None, Obj, Me, Nothing, 796, 1608)
        End If
        Pointeurs(404) = Capteur.Length - 1
        Traduc(404) = "Txt_DLL_AlarmeSeuil1"

        ' This is the second threshold of the first group, at address 1620. It carries the same
        ' 796, 1608 pair as 404.
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1608)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.None, Obj, Me, Nothing, 796, 1608)
        End If
        Pointeurs(405) = Capteur.Length - 1
        Traduc(405) = "Txt_DLL_AlarmeSeuil2"

        Obj = New NumericUpDown
        ' The delay uses Arial 8 and takes the fixed string "Sec." as its unit. Unlike the units
        ' of 307 to 309, that string is not read through ReadResx.
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.None, Obj, Me, Nothing, 0, 0, "Sec.")
        End If
        Pointeurs(406) = Capteur.Length - 1
        Traduc(406) = "Txt_DLL_ChoixAlarmeTempo"

        ' *********************************************************************************************************
        ' Fonction 407 : Choix du relais d'alarme.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1628)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.None, Obj, Me, Nothing, 796, 1628)
        End If
        Pointeurs(407) = Capteur.Length - 1
        Traduc(407) = "Txt_DLL_ChoixAlarme"

        ' *********************************************************************************************************
        ' Fonction 408 : Mode du relais d'alarme
        ' *********************************************************************************************************
        Obj = New ComboBox
        ' The mode items and their four Obj_Items keys follow the same order as 403.
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, 1632, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, 1632, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(408) = Capteur.Length - 1
        Traduc(408) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(408, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(408, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(408, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(408, 3) = "Txt_DLL_AlarmeMode4"

        ' *********************************************************************************************************
        ' Fonction 409 : Seuil1 Ancien SPI
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1628)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.None, Obj, Me, Nothing, 796, 1628)
        End If
        Pointeurs(409) = Capteur.Length - 1
        Traduc(409) = "Txt_DLL_AlarmeSeuil1"

        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1628)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.None, Obj, Me, Nothing, 796, 1628)
        End If
        Pointeurs(410) = Capteur.Length - 1
        Traduc(410) = "Txt_DLL_AlarmeSeuil2"

        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.None, Obj, Me, Nothing, 0, 0, "Sec.")
        End If
        Pointeurs(411) = Capteur.Length - 1
        Traduc(411) = "Txt_DLL_ChoixAlarmeTempo"

        ' 2048 is bit 11 of myOption, and the third and fourth groups (412 to 421) are added only
        ' when that bit is clear. With the bit set, Capteur ends with 43 entries instead of 53,
        ' and every later entry moves down ten slots. For example, function 500 lands at index 30
        ' instead of 40, so entries must be found through Pointeurs, not by position.
        If (myOption And 2048) = 0 Then

            ' This method does not clear Pointeurs, Traduc or Obj_Items. When bit 2048 is set,
            ' their slots for 412 to 421 keep whatever was there before this call.
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            If p_Gamme = Struct_Gamme.Classe_200 Then
                Obj.maximum = 2
            Else
                Obj.maximum = 4
            End If
            Obj.minimum = 1
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            ' Unlike 402 and 407, this entry is always Read_Write. Its 796, 1648 pair names its
            ' own address, as in the earlier groups.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 412, 1648, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1648)
            Pointeurs(412) = Capteur.Length - 1
            Traduc(412) = "Txt_DLL_ChoixAlarme"

            ' *********************************************************************************************************
            ' Fonction 413 : Mode du relais d'alarme
            ' *********************************************************************************************************
            Obj = New ComboBox
            Obj.font = New Font("Arial", 10)
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 413, 1652, typ_Mode.Read_Write, Obj, Me)
            Pointeurs(413) = Capteur.Length - 1
            Traduc(413) = "Txt_DLL_ChoixAlarmeMode"
            Obj_Items(413, 0) = "Txt_DLL_AlarmeMode1"
            Obj_Items(413, 1) = "Txt_DLL_AlarmeMode2"
            Obj_Items(413, 2) = "Txt_DLL_AlarmeMode3"
            Obj_Items(413, 3) = "Txt_DLL_AlarmeMode4"

            ' *********************************************************************************************************
            ' Fonction 414 : Seuil1 Ancien SPI
            ' *********************************************************************************************************
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            ' This threshold and 415 are tied to relay choice 1648 through the same trailing pair.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 414, 1656, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1648)
            Pointeurs(414) = Capteur.Length - 1
            Traduc(414) = "Txt_DLL_AlarmeSeuil1"

            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 415, 1660, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1648)
            Pointeurs(415) = Capteur.Length - 1
            Traduc(415) = "Txt_DLL_AlarmeSeuil2"

            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 8)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            ' This delay carries the same fixed "Sec." unit as 406 and 411.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 416, 1664, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
            Pointeurs(416) = Capteur.Length - 1
            Traduc(416) = "Txt_DLL_ChoixAlarmeTempo"

            ' *********************************************************************************************************
            ' Fonction 417 : Choix du relais d'alarme.
            ' *********************************************************************************************************
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            If p_Gamme = Struct_Gamme.Classe_200 Then
                Obj.maximum = 2
            Else
                Obj.maximum = 4
            End If

            Obj.minimum = 1
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            ' The fourth group uses addresses 1668 to 1684, and thresholds 419 and 420 share this
            ' entry's 1668.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 417, 1668, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1668)
            Pointeurs(417) = Capteur.Length - 1
            Traduc(417) = "Txt_DLL_ChoixAlarme"

            ' *********************************************************************************************************
            ' Fonction 418 : Mode du relais d'alarme
            ' *********************************************************************************************************
            Obj = New ComboBox
            Obj.font = New Font("Arial", 10)
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
            Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 418, 1672, typ_Mode.Read_Write, Obj, Me)
            Pointeurs(418) = Capteur.Length - 1
            Traduc(418) = "Txt_DLL_ChoixAlarmeMode"
            Obj_Items(418, 0) = "Txt_DLL_AlarmeMode1"
            Obj_Items(418, 1) = "Txt_DLL_AlarmeMode2"
            Obj_Items(418, 2) = "Txt_DLL_AlarmeMode3"
            Obj_Items(418, 3) = "Txt_DLL_AlarmeMode4"

            ' *********************************************************************************************************
            ' Fonction 419 : Seuil1 Ancien SPI
            ' *********************************************************************************************************
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 419, 1676, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1668)
            Pointeurs(419) = Capteur.Length - 1
            Traduc(419) = "Txt_DLL_AlarmeSeuil1"

            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 99999
            Obj.minimum = -99999
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 420, 1680, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1668)
            Pointeurs(420) = Capteur.Length - 1
            Traduc(420) = "Txt_DLL_AlarmeSeuil2"

            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 8)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 421, 1684, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
            Pointeurs(421) = Capteur.Length - 1
            Traduc(421) = "Txt_DLL_ChoixAlarmeTempo"
        End If
        ' *********************************************************************************************************
        ' Fonction 500 : Intégration.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The integration setting is a 0 to 9 integer at address 2000 (500 × 4), always
        ' Read_Write.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TxtIntegration"), 500, 2000, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(500) = Capteur.Length - 1
        Traduc(500) = "Txt_DLL_TxtIntegration"

        ' *********************************************************************************************************
        ' Fonction 501 : Temporisation de l'autozero en seconde.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The mode is Read_Write only for Classe_300 or Classe_CPA_THA; every other range gets
        ' None.
        If Gamme = Struct_Gamme.Classe_300 Or Gamme = Struct_Gamme.Classe_CPA_THA Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, 2004, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, 2004, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(501) = Capteur.Length - 1
        Traduc(501) = "Txt_DLL_TempoAutozero"

        ' *********************************************************************************************************
        ' Fonction 600 : Temperature en °C utiliser pour la compensation
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 1300
        Obj.minimum = -200
        Obj.decimalplaces = 0

        Obj2 = New NumericUpDown
        Obj2.font = New Font("Arial", 10)
        ' Obj2 mirrors Obj's range through °C × 1.8 + 32. For example, 1300 gives 2372 and -200
        ' gives -328, so Obj's maximum and minimum must be set before these lines.
        Obj2.maximum = Obj.maximum * 1.8 + 32
        Obj2.minimum = Obj.minimum * 1.8 + 32
        Obj2.decimalplaces = 0
        Obj2.tag = "°C"

        ReDim Preserve Capteur(Capteur.Length)
        ' Comparison binds tighter than And, so this reads (p_Type_Domaine = Pression) And SQR.
        ' VB's And evaluates both sides, unlike AndAlso.
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Compensation"), 600, 2400, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Compensation"), 600, 2400, typ_Mode.None, Obj, Me, Obj2)
        End If

        Pointeurs(600) = Capteur.Length - 1
        Traduc(600) = "Txt_DLL_Temp_Compensation"

        ' *********************************************************************************************************
        ' Fonction 603 : Source de la mesure de la pression (1=CV   2=D/2V²)
        ' *********************************************************************************************************
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        ' The three source choices take positions 0 to 2, and Obj_Items(603, 0..2) below must keep
        ' that order.
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse2"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse3"))

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Moyen_Mesure"), 603, 2412, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Moyen_Mesure"), 603, 2412, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(603) = Capteur.Length - 1
        Traduc(603) = "Txt_DLL_Moyen_Mesure"
        Obj_Items(603, 0) = "Txt_DLL_SourceVitesse1"
        Obj_Items(603, 1) = "Txt_DLL_SourceVitesse2"
        Obj_Items(603, 2) = "Txt_DLL_SourceVitesse3"

        ' *********************************************************************************************************
        ' Fonction 604 : Pression de la mesure en mode 1.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' The range is 0.0001 to 9.9999, with four decimal places and a step of 0.0001. Setting
        ' the Minimum also raises the starting Value from 0 to 0.0001.
        Obj.maximum = 9.9999
        Obj.minimum = 0.0001
        Obj.decimalplaces = 4
        Obj.increment = 0.0001
        Obj.tag = 4

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CV"), 604, 2416, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CV"), 604, 2416, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(604) = Capteur.Length - 1
        Traduc(604) = "Txt_DLL_Coef_CV"

        ' *********************************************************************************************************
        ' Fonction 605 : Pression de la mesure en mode 2.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 0.2
        Obj.decimalplaces = 3
        Obj.increment = 0.001
        Obj.tag = 3

        ReDim Preserve Capteur(Capteur.Length)
        ' Entries 605 to 612 are writable in the Vitesse domain as well as in Pression with SQR.
        ' Entries 600, 603, 604, 613 and 614 are writable only in the second case.
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CC"), 605, 2420, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CC"), 605, 2420, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(605) = Capteur.Length - 1
        Traduc(605) = "Txt_DLL_Coef_CC"

        ' *********************************************************************************************************
        ' Fonction 606 : Choix de la méthode de mesure du débit. (Section ou Tube)
        ' *********************************************************************************************************
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_SourceGaine1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceGaine2"))
        ' The third choice exists only in the Pression domain, and its Obj_Items key below is
        ' added under the same test. This keeps the items and Obj_Items(606, i) in step: two
        ' choices in Vitesse and three in Pression.
        If p_Type_Domaine = typ_Domaine.Pression Then Obj.items.Add(ReadResx("Txt_DLL_SourceGaine3"))

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Section"), 606, 2424, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Section"), 606, 2424, typ_Mode.None, Obj, Me)
        End If

        Pointeurs(606) = Capteur.Length - 1
        Traduc(606) = "Txt_DLL_Debit_Section"
        Obj_Items(606, 0) = "Txt_DLL_SourceGaine1"
        Obj_Items(606, 1) = "Txt_DLL_SourceGaine2"
        If p_Type_Domaine = typ_Domaine.Pression Then Obj_Items(606, 2) = "Txt_DLL_SourceGaine3"

        ' *********************************************************************************************************
        ' Fonction 610 : Longueur du canal de mesure du débit.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' 118.11023622047244 is 3000 / 25.4, which is Obj2's 3000 mm expressed in inches. Both
        ' controls therefore span the same length, and any change to 3000 needs the same change
        ' here.
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0

        Obj2 = New NumericUpDown
        Obj2.font = New Font("Arial", 10)
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Long"), 610, 2440, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Long"), 610, 2440, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(610) = Capteur.Length - 1
        Traduc(610) = "Txt_DLL_Debit_Long"

        ' *********************************************************************************************************
        ' Fonction 611 : Largeur du canal de mesure du débit.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        ' The width entry uses the same inch and millimetre pair as the length entry, at address
        ' 2444.
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0

        Obj2 = New NumericUpDown
        Obj2.font = New Font("Arial", 10)
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Larg"), 611, 2444, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Larg"), 611, 2444, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(611) = Capteur.Length - 1
        Traduc(611) = "Txt_DLL_Debit_Larg"

        ' *********************************************************************************************************
        ' Fonction 612 : Diamètre du canal de mesure du débit.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        ' The diameter entry uses the same inch and millimetre pair, at address 2448.
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0

        Obj2 = New NumericUpDown
        Obj2.font = New Font("Arial", 10)
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Dia"), 612, 2448, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Dia"), 612, 2448, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(612) = Capteur.Length - 1
        Traduc(612) = "Txt_DLL_Debit_Dia"

        ' *********************************************************************************************************
        ' Fonction 613 : Coefficiant de débit.
        ' *********************************************************************************************************
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)

        ' From p_SoftVersion 19 onward the coefficient has one decimal (0.1 to 9999.9); before
        ' that it has two (0.01 to 999.99). For example, version 18 takes the second branch. As
        ' with SoftVersion, a value that cannot be converted throws here.
        If Convert.ToInt32(p_SoftVersion) >= 19 Then
            Obj.maximum = 9999.9
            Obj.minimum = 0.1
            Obj.decimalplaces = 1
            Obj.increment = 0.1
            Obj.tag = 1
        Else
            Obj.maximum = 999.99
            Obj.minimum = 0.01
            Obj.decimalplaces = 2
            Obj.increment = 0.01
            Obj.tag = 2
        End If

        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CD"), 613, 2452, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CD"), 613, 2452, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(613) = Capteur.Length - 1
        Traduc(613) = "Txt_DLL_Coef_CD"

        ' *********************************************************************************************************
        ' Fonction 614 : Unité de pression pour le calcul du débit
        ' *********************************************************************************************************
        Combo_UnitePression(Obj)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_UnitePressionDebit"), 614, 2456, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_UnitePressionDebit"), 614, 2456, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(614) = Capteur.Length - 1
        Traduc(614) = "Txt_DLL_UnitePressionDebit"

        ' *********************************************************************************************************
        ' Fonction 701
        ' *********************************************************************************************************
        Obj = New Label
        ' This is the only Label here that gets a Tag before it is stored.
        Obj.tag = "00-00-0000"
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' The entry itself gets function number 1402 and address 2804, which is twice that number
        ' rather than four times. Pointeurs and Traduc, however, use 701, so lookups by 701 reach
        ' it.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_SPI"), 1402, 2804, typ_Mode.Read, Obj, Me)
        Pointeurs(701) = Capteur.Length - 1
        Traduc(701) = "Txt_Fct_105_SPI"

    End Sub

#End Region

#End Region


End Class
