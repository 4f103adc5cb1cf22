' Builds the table of settings for the KIMO ATT. For each setting it creates a Windows Forms
' control and wraps it in a new Struc_Fonction appended to Capteur, together with a caption read
' through ReadResx, an id, a second number that is always four times the id, and an access mode.
' Right after each append, Pointeurs(id) records the entry's index in Capteur and Traduc(id)
' records its caption key. For the list and button-pair controls, Obj_Items(id, i) also records
' the key of item i, which gives a lookup from an id to its entry and texts. The access mode comes
' from the Afficheur and p_Modbus flags and falls back to typ_Mode.None when the governing flag is
' off; the version entry is always Read and ids 700 to 705 are always Read_Write.
#Region "Imports"
Imports System
Imports System.Math
Imports System.Resources
Imports System.Windows.Forms
Imports System.Drawing
#End Region

Partial Public Class Classe_300

#Region "Module KIMO ATT"

    '
    ' Création des objets associés aux KIMO ATT 
    '------------------------------------------
    Private Sub Make_ATT(ByVal Obj As Object)

        '
        ' Génération des objects de numéro de version
        '   + Nombre de mesureurs possibles
        '---------------------------------------------------

        ' 1 ) Numéro de version
        Capteur = Nothing
        ' Obj is a ByVal parameter, so the value the caller passes is thrown away here and the
        ' caller's own variable never changes; inside the method it is only a reused holder for
        ' each new control. Because it is typed Object, every member set on it below (font,
        ' maximum, items, tag) is resolved at run time, so a misspelt member fails only when that
        ' line actually runs.
        Obj = New System.Windows.Forms.Label
        With Obj
            .font = New Font("Arial", 10)
        End With
        ' Capteur was set to Nothing just before, and ReDim Preserve on a Nothing array simply
        ' creates a one-element array. Each call therefore rebuilds the table from scratch, and
        ' the version entry always lands at index 0. Pointeurs, Traduc and Obj_Items are not
        ' cleared; only the ids written below are overwritten.
        ReDim Preserve Capteur(0)
        ' The arguments are, in order: the translated caption, the id 3, the number 12, the mode,
        ' the control and this class instance. The number 12 is four times the id, a ratio every
        ' entry in this method keeps, such as 100 with 400 and 705 with 2820. The version label is
        ' typ_Mode.Read whatever the flags are.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), _
                                 3, _
                                 12, _
                                 typ_Mode.Read, _
                                 Obj, _
                                 Me)
        ' Taking Capteur.Length - 1 right after the append gives the slot just filled, so
        ' Pointeurs(3) is 0. Any later read of Pointeurs(id) is valid only after this method has
        ' run.
        Pointeurs(3) = Capteur.Length - 1
        ' Traduc keeps the resource key rather than the text, while the caption text itself was
        ' looked up once above with the same key.
        Traduc(3) = "Txt_Fct_VersionSoft"

        '  2 ) Nombre de mesureurs possibles
        Obj = New System.Windows.Forms.NumericUpDown
        ' The count spinner accepts whole numbers from 0 to 9.
        With Obj
            .maximum = 9
            .minimum = 0
            .decimalplaces = 0
            .font = New Font("Arial", 10)
        End With

        ' From here on each block grows Capteur by exactly one. ReDim Preserve with upper bound
        ' Capteur.Length keeps the old items and adds one slot at index Capteur.Length - 1. For
        ' example, with one entry present the upper bound becomes 1, the length becomes 2, and the
        ' new entry goes to index 1. This line relies on Capteur no longer being Nothing, which
        ' the first entry guarantees.
        ReDim Preserve Capteur(Capteur.Length)
        ' Both branches build the same entry and differ only in the mode: Read_Write with
        ' Afficheur, None without it. The entry's position in Capteur therefore never depends on
        ' the flag.
        If Not Afficheur Then
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), _
                                 100, _
                                 400, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)
        Else
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), _
                                 100, _
                                 400, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me)
        End If
        ' Pointeurs(100) is 1 because the version entry took index 0.
        Pointeurs(100) = Capteur.Length - 1
        Traduc(100) = "Txt_Fct_100"

        '
        ' Génération des objects de la date de calibration
        '-------------------------------------------------
        Obj = New System.Windows.Forms.Label
        With Obj
            ' The tag starts as a dash-separated placeholder date; no text is given to the label
            ' at creation.
            .tag = "00-00-0000"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' Unlike id 100, the calibration date never becomes writable here: Afficheur only switches
        ' it between Read and None.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), _
                                 101, _
                                 404, _
                                 typ_Mode.Read, _
                                 Obj, _
                                 Me)                     ' classe
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), _
                                 101, _
                                 404, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)                     ' classe
        End If
        ' Pointeurs(101) is 2.
        Pointeurs(101) = Capteur.Length - 1
        Traduc(101) = "Txt_Fct_105"

        '
        ' Génération des objects de l'adresse réseau du KIMO
        '--------------------------------------------------
        Obj = New System.Windows.Forms.NumericUpDown
        ' SoftVersion is read at this point, so it must already be set before Make_ATT is called.
        ' The cut-off is 17: a version of 16 gives a range of 1 to 32, while 17 or more gives 1 to
        ' 255.
        If Convert.ToInt32(SoftVersion) >= 17 Then
            Obj.maximum = 255
        Else
            Obj.maximum = 32
        End If

        ' With minimum 1, the spinner never offers 0 as an address. These settings are written on
        ' Obj directly instead of through a With block, which has the same effect.
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)

        ReDim Preserve Capteur(Capteur.Length)
        ' The address becomes Read_Write only when both Afficheur and p_Modbus are true. Either
        ' flag alone leaves it at None, and And evaluates both plain Boolean flags, which has no
        ' side effect here.
        If Afficheur And p_Modbus Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), _
                                 102, _
                                 408, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me)
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), _
                                 102, _
                                 408, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)
        End If
        ' Pointeurs(102) is 3.
        Pointeurs(102) = Capteur.Length - 1
        Traduc(102) = "Txt_Fct_106"

        '
        ' Génération des objects de la vitesse de communication
        '------------------------------------------------------
        Obj = New System.Windows.Forms.ComboBox
        With Obj
            .font = New Font("Arial", 10)
            ' The six speeds are added in rising order. That order must stay aligned with the
            ' Obj_Items(103, i) keys written after the entry; for example, combo index 2 and
            ' Obj_Items(103, 2) both name 9600 Bps.
            .items.Add(ReadResx("Txt_DLL_2400Bps"))
            .items.Add(ReadResx("Txt_DLL_4800Bps"))
            .items.Add(ReadResx("Txt_DLL_9600Bps"))
            .items.Add(ReadResx("Txt_DLL_19200Bps"))
            .items.Add(ReadResx("Txt_DLL_38400Bps"))
            .items.Add(ReadResx("Txt_DLL_115200Bps"))
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The speed entry depends only on p_Modbus, not on Afficheur, unlike the address entry
        ' just above.
        If p_Modbus Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), _
                                 103, _
                                 412, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me)
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), _
                                 103, _
                                 412, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)
        End If
        ' Pointeurs(103) is 4.
        Pointeurs(103) = Capteur.Length - 1
        Traduc(103) = "Txt_Fct_107"
        ' Indices 0 to 5 repeat the six Add calls above, key for key. Reordering or changing one
        ' list without the other would leave combo index i and Obj_Items(103, i) naming different
        ' speeds.
        Obj_Items(103, 0) = "Txt_DLL_2400Bps"
        Obj_Items(103, 1) = "Txt_DLL_4800Bps"
        Obj_Items(103, 2) = "Txt_DLL_9600Bps"
        Obj_Items(103, 3) = "Txt_DLL_19200Bps"
        Obj_Items(103, 4) = "Txt_DLL_38400Bps"
        Obj_Items(103, 5) = "Txt_DLL_115200Bps"

        '
        ' Génération des objects de la configuration du KIMO ATT
        ' ------------------------------------------------------
        Obj = New System.Windows.Forms.RadioButton
        ' Obj2 is the second button of the pair and is passed to Struc_Fonction after Me.
        ' Like Obj, it is declared As Object, so its members are bound at run time.
        Dim Obj2 As Object = New System.Windows.Forms.RadioButton
        With Obj
            ' Modbus
            .text = ReadResx("Txt_DLL_ATT_Modbus")
            ' Obj2 is named explicitly because the With block only covers Obj.
            Obj2.text = ReadResx("Txt_DLL_ATT_Classic")
            ' Both buttons use Arial 8, while every other control in this method uses Arial 10.
            .font = New Font("Arial", 8)
            Obj2.font = New Font("Arial", 8)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' Id 104 uses the longer Struc_Fonction form: after Me come the second button, then 0, 0
        ' and an empty string. The pair is built and stored in both branches, and only the mode
        ' depends on p_Modbus.
        If p_Modbus Then
            ' Modbus
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104_ATT"), _
                                 104, _
                                 416, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")                  ' Classique
        Else
            ' Without p_Modbus, the same two buttons are still stored, with typ_Mode.None.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104_ATT"), _
                                 104, _
                                 416, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")                  ' Classique
        End If
        ' Pointeurs(104) is 5.
        Pointeurs(104) = Capteur.Length - 1
        Traduc(104) = "Txt_Fct_104_ATT"
        ' Index 0 is the key for Obj, the Modbus button, and index 1 is the key for Obj2,
        ' the Classic button. This matches the order in which both buttons are passed to
        ' Struc_Fonction.
        Obj_Items(104, 0) = "Txt_DLL_ATT_Modbus"
        Obj_Items(104, 1) = "Txt_DLL_ATT_Classic"


        '
        ' Unitée de la première sortie numérique
        ' --------------------------------------
        Call Combo_UniteATT(Obj, 200)
        ' Obj is handed to Combo_UniteATT together with id 200, and the font set next applies to
        ' whatever Obj refers to once that call returns.
        With Obj
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The three output unit entries 200, 201 and 202 pass Nothing where the radio entries pass
        ' a second button. After that comes an extra value equal to their own second number: 800,
        ' 804 and 808. Afficheur alone chooses Read_Write or None.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), _
                                 200, _
                                 800, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 800, _
                                 0, "")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), _
                                 200, _
                                 800, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 800, _
                                 0, "")
        End If
        ' Pointeurs(200) is 6.
        Pointeurs(200) = Capteur.Length - 1
        Traduc(200) = "Txt_DLL_Str_Unite1"

        '
        ' Unitée de la deuxième sortie numérique
        ' --------------------------------------
        Call Combo_UniteATT(Obj, 201)
        ' Same pattern as unit 1, with id 201 and the value 804 in both numeric slots.
        With Obj
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' Like unit 1, this entry is Read_Write only when Afficheur is set.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), _
                                 201, _
                                 804, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 804, _
                                 0, "")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), _
                                 201, _
                                 804, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 804, _
                                 0, "")
        End If
        ' Pointeurs(201) is 7.
        Pointeurs(201) = Capteur.Length - 1
        Traduc(201) = "Txt_DLL_Str_Unite2"

        '
        ' Unitée de la troisième sortie numérique
        ' ---------------------------------------
        Call Combo_UniteATT(Obj, 202)
        ' Unit 3 repeats the pattern with id 202 and the value 808.
        With Obj
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), _
                                 202, _
                                 808, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 808, _
                                 0, "")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), _
                                 202, _
                                 808, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 808, _
                                 0, "")
        End If
        ' Pointeurs(202) is 8.
        Pointeurs(202) = Capteur.Length - 1
        Traduc(202) = "Txt_DLL_Str_Unite3"

        '
        ' Armement de l'entrée 1 par le capteur de température
        ' ----------------------------------------------------
        Obj = New System.Windows.Forms.RadioButton
        ' Each input gets a fresh pair of buttons. Reusing the Obj2 left over from id 104 would
        ' hand the same control to two entries.
        Obj2 = New System.Windows.Forms.RadioButton

        With Obj
            .text = ReadResx("Txt_DLL_PositionOn")
            ' As with id 104, Obj2 is addressed by name inside the With block. The first button
            ' carries the On text and the second the Off text.
            Obj2.text = ReadResx("Txt_DLL_PositionOff")
            .font = New Font("Arial", 10)
            Obj2.font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The input 1 pair follows Afficheur only, and it uses the same long constructor form as
        ' id 104: second button, 0, 0, empty string.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel1"), _
                                 300, _
                                 1200, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel1"), _
                                 300, _
                                 1200, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")
        End If
        ' Pointeurs(300) is 9.
        Pointeurs(300) = Capteur.Length - 1
        Traduc(300) = "Txt_DLL_Select_Channel1"
        ' Index 0 is the key for Obj, the On button, and index 1 is the key for Obj2, the
        ' Off button. Inputs 2 and 3 use the same order.
        Obj_Items(300, 0) = "Txt_DLL_PositionOn"
        Obj_Items(300, 1) = "Txt_DLL_PositionOff"


        ' 
        ' CUnité de la sortie
        ' -------------------
        Obj = New System.Windows.Forms.ComboBox
        With Obj
            ' The four decimal formats are literal strings rather than resource keys, so no
            ' Obj_Items entries are written for ids 301, 305 and 309. Item index i shows i digits
            ' after the point; for example, index 2 is 0.00.
            .items.Add("0")
            .items.Add("0.0")
            .items.Add("0.00")
            .items.Add("0.000")
            .font = New Font("Arial", 10)
        End With

        ReDim Preserve Capteur(Capteur.Length)
        ' All three decimal entries share the caption key Txt_DLL_Virgule_Position. Only the id
        ' and second number tell them apart: 301/1204, 305/1220 and 309/1236.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), _
                                 301, _
                                 1204, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me)
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), _
                                 301, _
                                 1204, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)
        End If
        ' Pointeurs(301) is 10.
        Pointeurs(301) = Capteur.Length - 1
        Traduc(301) = "Txt_DLL_Virgule_Position"


        ' This spinner holds the minimum for input 1, and the next one holds the maximum. Both
        ' accept whole numbers from -9999 to 99999 and carry the tag 1.
        Obj = New System.Windows.Forms.NumericUpDown
        With Obj
            .font = New Font("Arial", 10)
            .maximum = 99999
            .minimum = -9999
            .decimalplaces = 0
            .tag = "1"
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' Both the minimum (302) and the maximum (303) of input 1 carry 800 as their extra value,
        ' the same number as the second field of unit entry 200. Inputs 2 and 3 do the same with
        ' 804 and 808, matching units 201 and 202.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini1"), _
                                 302, _
                                 1208, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 800, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini1"), _
                                 302, _
                                 1208, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 800, _
                                 0, "")
        End If
        ' Pointeurs(302) is 11.
        Pointeurs(302) = Capteur.Length - 1
        Traduc(302) = "Txt_DLL_Input_Mini1"

        Obj = New System.Windows.Forms.NumericUpDown
        With Obj
            .font = New Font("Arial", 10)
            .maximum = 99999
            .minimum = -9999
            .decimalplaces = 0
            .tag = "1"
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The maximum uses the same extra value 800 and the same Afficheur rule as the minimum
        ' just above.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi1"), _
                                 303, _
                                 1212, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 800, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi1"), _
                                 303, _
                                 1212, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 800, _
                                 0, "")
        End If
        ' Pointeurs(303) is 12.
        Pointeurs(303) = Capteur.Length - 1
        Traduc(303) = "Txt_DLL_Input_Maxi1"


        '
        ' Armement de l'entrée 2 par le capteur de température
        '-----------------------------------------------------
        Obj = New System.Windows.Forms.RadioButton
        ' Input 2 gets its own new pair, for the same reason as input 1.
        Obj2 = New System.Windows.Forms.RadioButton

        With Obj
            .text = ReadResx("Txt_DLL_PositionOn")
            Obj2.text = ReadResx("Txt_DLL_PositionOff")
            .font = New Font("Arial", 10)
            Obj2.font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The block is identical to input 1 except for the caption key, id 304 and second number
        ' 1216.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel2"), _
                                 304, _
                                 1216, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel2"), _
                                 304, _
                                 1216, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")
        End If
        ' Pointeurs(304) is 13.
        Pointeurs(304) = Capteur.Length - 1
        Traduc(304) = "Txt_DLL_Select_Channel2"
        Obj_Items(304, 0) = "Txt_DLL_PositionOn"
        Obj_Items(304, 1) = "Txt_DLL_PositionOff"


        ' 
        ' CUnité de la sortie
        ' -------------------
        Obj = New System.Windows.Forms.ComboBox
        ' These are the same four literal formats as for input 1, again with no Obj_Items keys.
        With Obj
            .items.Add("0")
            .items.Add("0.0")
            .items.Add("0.00")
            .items.Add("0.000")
            .font = New Font("Arial", 10)
        End With

        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), _
                                 305, _
                                 1220, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me)
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), _
                                 305, _
                                 1220, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)
        End If
        ' Pointeurs(305) is 14.
        Pointeurs(305) = Capteur.Length - 1
        Traduc(305) = "Txt_DLL_Virgule_Position"


        Obj = New System.Windows.Forms.NumericUpDown
        With Obj
            .font = New Font("Arial", 10)
            .maximum = 99999
            .minimum = -9999
            .decimalplaces = 0
            .tag = "1"
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The input 2 minimum carries 804, linking it by number to unit entry 201.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini2"), _
                                 306, _
                                 1224, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 804, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini2"), _
                                 306, _
                                 1224, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 804, _
                                 0, "")
        End If
        ' Pointeurs(306) is 15.
        Pointeurs(306) = Capteur.Length - 1
        Traduc(306) = "Txt_DLL_Input_Mini2"

        Obj = New System.Windows.Forms.NumericUpDown
        With Obj
            .font = New Font("Arial", 10)
            .maximum = 99999
            .minimum = -9999
            .decimalplaces = 0
            .tag = "1"
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The input 2 maximum also carries 804.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi2"), _
                                 307, _
                                 1228, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 804, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi2"), _
                                 307, _
                                 1228, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 804, _
                                 0, "")
        End If
        ' Pointeurs(307) is 16.
        Pointeurs(307) = Capteur.Length - 1
        Traduc(307) = "Txt_DLL_Input_Maxi2"


        '
        ' Armement de l'entrée 3 par le capteur de température
        '-----------------------------------------------------
        Obj = New System.Windows.Forms.RadioButton
        ' Input 3 builds its third independent button pair.
        Obj2 = New System.Windows.Forms.RadioButton

        With Obj
            .text = ReadResx("Txt_DLL_PositionOn")
            Obj2.text = ReadResx("Txt_DLL_PositionOff")
            .font = New Font("Arial", 10)
            Obj2.font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The block is identical to the other inputs except for id 308 and second number 1232.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel3"), _
                                 308, _
                                 1232, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel3"), _
                                 308, _
                                 1232, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Obj2, _
                                 0, _
                                 0, "")
        End If
        ' Pointeurs(308) is 17.
        Pointeurs(308) = Capteur.Length - 1
        Traduc(308) = "Txt_DLL_Select_Channel3"
        Obj_Items(308, 0) = "Txt_DLL_PositionOn"
        Obj_Items(308, 1) = "Txt_DLL_PositionOff"

        ' 
        ' CUnité de la sortie
        ' -------------------
        Obj = New System.Windows.Forms.ComboBox
        ' These are the same four literal formats, giving an entry for id 309.
        With Obj
            .items.Add("0")
            .items.Add("0.0")
            .items.Add("0.00")
            .items.Add("0.000")
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), _
                                 309, _
                                 1236, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me)
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), _
                                 309, _
                                 1236, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me)
        End If
        ' Pointeurs(309) is 18.
        Pointeurs(309) = Capteur.Length - 1
        Traduc(309) = "Txt_DLL_Virgule_Position"

        Obj = New System.Windows.Forms.NumericUpDown
        With Obj
            .font = New Font("Arial", 10)
            .maximum = 99999
            .minimum = -9999
            .decimalplaces = 0
            .tag = "1"
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The input 3 minimum carries 808, matching unit entry 202.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini3"), _
                                 310, _
                                 1240, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 808, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini3"), _
                                 310, _
                                 1240, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 808, _
                                 0, "")
        End If
        ' Pointeurs(310) is 19.
        Pointeurs(310) = Capteur.Length - 1
        Traduc(310) = "Txt_DLL_Input_Mini3"

        Obj = New System.Windows.Forms.NumericUpDown
        With Obj
            .font = New Font("Arial", 10)
            .maximum = 99999
            .minimum = -9999
            .decimalplaces = 0
            .tag = "1"
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' The input 3 maximum also carries 808.
        If Afficheur Then
            ' Connexion Inter-Site
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi3"), _
                                 311, _
                                 1244, _
                                 typ_Mode.Read_Write, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 808, _
                                 0, "")
        Else
            ' Connexion classique
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi3"), _
                                 311, _
                                 1244, _
                                 typ_Mode.None, _
                                 Obj, _
                                 Me, _
                                 Nothing, _
                                 808, _
                                 0, "")
        End If
        ' Pointeurs(311) is 20.
        Pointeurs(311) = Capteur.Length - 1
        Traduc(311) = "Txt_DLL_Input_Maxi3"

        '
        ' Nom de l'entreprise
        '---------------------------------------------------
        Obj = New System.Windows.Forms.Label
        ' Ids 700 to 705 all get the literal caption aaa instead of a ReadResx text, the tag 0,
        ' and typ_Mode.Read_Write regardless of Afficheur or p_Modbus.
        With Obj
            .tag = "0"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        ' This is the short constructor form: no second control and no extra values.
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", _
                             700, _
                             2800, _
                             typ_Mode.Read_Write, _
                             Obj, _
                             Me)
        ' Unlike every entry above, no Traduc key is written for ids 700 to 705. This method
        ' leaves those Traduc slots as they were.
        Pointeurs(700) = Capteur.Length - 1

        '
        ' Num campagne
        '---------------------------------------------------
        Obj = New System.Windows.Forms.Label
        With Obj
            .tag = "0"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", _
                             701, _
                             2804, _
                             typ_Mode.Read_Write, _
                             Obj, _
                             Me)
        ' Pointeurs(701) is 22.
        Pointeurs(701) = Capteur.Length - 1

        '
        ' Nom du projet
        '---------------------------------------------------
        Obj = New System.Windows.Forms.Label
        With Obj
            .tag = "0"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", _
                             702, _
                             2808, _
                             typ_Mode.Read_Write, _
                             Obj, _
                             Me)
        ' Pointeurs(702) is 23.
        Pointeurs(702) = Capteur.Length - 1

        '
        ' Projet Localisation
        '---------------------------------------------------
        Obj = New System.Windows.Forms.Label
        With Obj
            .tag = "0"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", _
                             703, _
                             2812, _
                             typ_Mode.Read_Write, _
                             Obj, _
                             Me)
        ' Pointeurs(703) is 24.
        Pointeurs(703) = Capteur.Length - 1

        '
        ' Utilisateur
        '---------------------------------------------------
        Obj = New System.Windows.Forms.Label
        With Obj
            .tag = "0"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", _
                             704, _
                             2816, _
                             typ_Mode.Read_Write, _
                             Obj, _
                             Me)
        ' Pointeurs(704) is 25.
        Pointeurs(704) = Capteur.Length - 1

        '
        ' Observateur
        '---------------------------------------------------
        Obj = New System.Windows.Forms.Label
        With Obj
            .tag = "0"
            .font = New Font("Arial", 10)
        End With
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", _
                             705, _
                             2820, _
                             typ_Mode.Read_Write, _
                             Obj, _
                             Me)
        ' Pointeurs(705) ends at 26. Every block appends exactly one entry whatever the flags, so
        ' the method always stores 27 entries, and each id maps to the same index on every call.
        Pointeurs(705) = Capteur.Length - 1
    End Sub

#End Region

End Class
