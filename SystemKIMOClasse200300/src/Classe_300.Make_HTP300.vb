' Builds this model's table of device functions. Each block makes one Windows Forms control, sets
' its limits, font and texts, then appends a new Struc_Fonction to Capteur. That entry holds a
' translated title, a trame number, a second number, an access mode, the control and this
' instance. After each entry, Pointeurs maps the trame key to the entry's index in Capteur, and
' Traduc keeps the resource key of the title. For choice controls, Obj_Items keeps the resource
' key of each choice text in display order. The values of Afficheur, Gamme, p_Gamme, p_Modbus and
' p_Type_Domaine at call time decide which entries are editable. With Option Strict Off,
' properties such as font, maximum and items on controls held in Object variables are resolved by
' late binding at run time.
Option Strict Off
Option Explicit On
Partial Public Class Classe_300

#Region "Public Members"
#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds Capteur from scratch. Each block below adds exactly one entry, whatever branch it
    ''' takes, so a call always ends with 43 entries at indexes 0 to 42.
    ''' </summary>
    Private Sub Make_HTP300(ByVal Obj As Object)

        'Trame 3 : Lecture - Numéro de Version du Soft
        '--------
        Capteur = Nothing
        Obj = New System.Windows.Forms.Label
        Obj.font = New Font("Arial", 10)
        ' Capteur was just set to Nothing, so ReDim Preserve creates a one-slot array and nothing
        ' from an earlier call is kept. Index 0 gets the version entry, and Pointeurs(3) becomes
        ' 0.
        ReDim Preserve Capteur(0)
        ' In every entry the second number is four times the key used in Pointeurs: 3 gives 12
        ' here, 100 gives 400, 503 gives 2012, and the entry carrying trame 1402 sits under key
        ' 701, giving 2804. A Label with typ_Mode.Read is used for values that are only displayed.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, 12, typ_Mode.Read, Obj, Me)
        ' Read after the ReDim, Capteur.Length - 1 is the slot just filled. Each Pointeurs line
        ' must therefore come after its own entry's ReDim and before the next block grows the
        ' array.
        Pointeurs(3) = Capteur.Length - 1
        Traduc(3) = "Txt_Fct_VersionSoft"

        'Trame 100 : Lecture Ecriture - Demande du Niveau de l'Alarme
        '----------
        Obj = New System.Windows.Forms.NumericUpDown
        ' Whole numbers from 0 to 9 only, since decimalplaces is 0.
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ' Each later block grows the array by one. Here Length is 1, so ReDim Preserve Capteur(1)
        ' gives two slots, the new entry goes at index 1, and Pointeurs(100) becomes 1.
        ReDim Preserve Capteur(Capteur.Length)
        ' The entry is editable only when Gamme is not Classe_200 and Afficheur is set; either
        ' condition alone makes it typ_Mode.None. Unlike the alarm-mode limits further down, this
        ' test reads Gamme rather than p_Gamme.
        If (Gamme = Struct_Gamme.Classe_200) Or Not (Afficheur) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.None, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.Read_Write, Obj, Me)
        End If
        Pointeurs(100) = Capteur.Length - 1
        Traduc(100) = "Txt_Fct_100"

        'Trame 101 : Demande Ecriture Etat de l'Etalonnage
        '----------
        Obj = New System.Windows.Forms.RadioButton
        ' Obj2 is given a new control before each later pair, so no two entries share a
        ' button.
        Dim Obj2 As Object
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' Only Afficheur decides here. The two radio buttons go in as the main control and the
        ' seventh argument.
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_101"), 101, 404, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_101"), 101, 404, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(101) = Capteur.Length - 1
        Traduc(101) = "Txt_Fct_101"
        ' Index 0 is the key of the first radio button, Obj, and index 1 that of Obj2. Keep
        ' them in the order the texts were set.
        Obj_Items(101, 0) = "Txt_DLL_PositionOn"
        Obj_Items(101, 1) = "Txt_DLL_PositionOff"

        'Trame 102 : Lecture Ecriture du Temps d'Echantillonage entre deux Mesure
        '----------
        Obj = New System.Windows.Forms.NumericUpDown
        ' Whole numbers from 0 to 10.
        Obj.maximum = 10
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_102"), 102, 408, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_102"), 102, 408, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(102) = Capteur.Length - 1
        Traduc(102) = "Txt_Fct_102"

        'Trame 103 : Ecriture de l'Etat Liaison RS232
        '----------
        Obj = New System.Windows.Forms.RadioButton
        ' This pair uses size 8 fonts, smaller than the other radio pairs, which use size 10.
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.font = New Font("Arial", 8)
        Obj2.font = New Font("Arial", 8)
        ' The array is grown before the texts are set. Only the ReDim has to come before the entry
        ' assignment and the Pointeurs line.
        ReDim Preserve Capteur(Capteur.Length)
        Obj.text = ReadResx("Txt_DLL_RS232_3")
        Obj2.text = ReadResx("Txt_DLL_RS232_4")
        ' Trame 103 is Read_Write whatever Afficheur holds, unlike its neighbours 101, 102 and
        ' 104.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 103, 412, typ_Mode.Read_Write, Obj, Me, Obj2)
        ' Obj_Items is indexed by trame number, not by Capteur index, so setting it before
        ' Pointeurs changes nothing. Index 0 matches Obj's text and index 1 matches Obj2's.
        Obj_Items(103, 0) = "Txt_DLL_RS232_3"
        Obj_Items(103, 1) = "Txt_DLL_RS232_4"
        Pointeurs(103) = Capteur.Length - 1
        Traduc(103) = "Txt_Fct_103"

        'Trame 104 : Etat d'envoi Automatique des Données RS232
        '----------
        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' As for trame 101, Afficheur alone turns this pair editable or typ_Mode.None.
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104"), 104, 416, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104"), 104, 416, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(104) = Capteur.Length - 1
        Traduc(104) = "Txt_Fct_104"
        ' Same keys as trame 101, in the same order as the texts given to Obj and Obj2.
        Obj_Items(104, 0) = "Txt_DLL_PositionOn"
        Obj_Items(104, 1) = "Txt_DLL_PositionOff"

        'Trame 105 : Lecture du Nombre de Mesures stockées dans la Mémoire
        '----------
        Obj = New System.Windows.Forms.Label
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' Display only: typ_Mode.Read with no flag check, like the version entry.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 105, 420, typ_Mode.Read, Obj, Me)
        Pointeurs(105) = Capteur.Length - 1
        Traduc(105) = "Txt_Fct_105"

        'Trame 106 : Sauvegarde dans la Mémoire
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        ' Whole numbers from 1 to 32; 0 cannot be entered.
        Obj.maximum = 32
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' Trames 106 and 107 depend on p_Modbus rather than Afficheur. Without it, both are
        ' typ_Mode.None.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 106, 424, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 106, 424, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(106) = Capteur.Length - 1
        Traduc(106) = "Txt_Fct_106"

        'Trame 200 : Lecture Ecriture de la Liste d Unite de Mesure
        '-----------
        Combo_UniteHTP(Obj, 200)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' The four unit entries 200 to 203 take second numbers 800, 804, 808 and 812. All four are
        ' Read_Write with no flag check.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), 200, 800, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(200) = Capteur.Length - 1
        Traduc(200) = "Txt_DLL_Str_Unite1"

        ' Same pattern for the second unit, trame 201 with 804. Each call leaves its own control
        ' in Obj before it is stored.
        Combo_UniteHTP(Obj, 201)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), 201, 804, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(201) = Capteur.Length - 1
        Traduc(201) = "Txt_DLL_Str_Unite2"

        ' Third unit, trame 202 with 808.
        Combo_UniteHTP(Obj, 202)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), 202, 808, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(202) = Capteur.Length - 1
        Traduc(202) = "Txt_DLL_Str_Unite3"

        ' Fourth unit, trame 203 with 812.
        Combo_UniteHTP(Obj, 203)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite4"), 203, 812, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(203) = Capteur.Length - 1
        Traduc(203) = "Txt_DLL_Str_Unite4"

        'Trame 301 : Lecture Ecriture du Seuil Bas 1
        '----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Thresholds span -99999 to 99999 as whole numbers. The same limits are used by every
        ' threshold entry in this method.
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ' Tag "1" goes with the 800 passed below. Trames 304 and 305 use tag "2" together with
        ' 804.
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        ' The seventh argument is left empty because there is no second control. The eighth, 800,
        ' equals the second number of unit entry 200.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini1"), 301, 1204, typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(301) = Capteur.Length - 1
        Traduc(301) = "Txt_DLL_Output_Mini1"

        'Trame 302 : Lecture Ecriture du Seuil Haut 1
        '----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ' Same tag and same 800 as trame 301, so both thresholds of pair 1 carry the same values.
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi1"), 302, 1208, typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(302) = Capteur.Length - 1
        Traduc(302) = "Txt_DLL_Output_Maxi1"

        'Trame 304 : Lecture Ecriture du Seuil Bas 2
        '----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ' Tag "2" and the 804 below pair this threshold with unit entry 201, whose second number
        ' is 804.
        Obj.tag = "2"
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini2"), 304, 1216, typ_Mode.Read_Write, Obj, Me, , 804)
        Pointeurs(304) = Capteur.Length - 1
        Traduc(304) = "Txt_DLL_Output_Mini2"

        'Trame 305 : Lecture Ecriture du Seuil Haut 2
        '----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(Capteur.Length)
        ' Same tag "2" and 804 as trame 304.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi2"), 305, 1220, typ_Mode.Read_Write, Obj, Me, , 804)
        Pointeurs(305) = Capteur.Length - 1
        Traduc(305) = "Txt_DLL_Output_Maxi2"

        'Trame 400 : Lecture Ecriture ON/OFF Signal Sonore
        '-----------
        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' The beep switch is always Read_Write. Obj shows the on text and Obj2 the off text,
        ' matching Obj_Items indexes 0 and 1 below.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Beep_Alarme"), 400, 1600, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(400) = Capteur.Length - 1
        Traduc(400) = "Txt_DLL_Beep_Alarme"
        Obj_Items(400, 0) = "Txt_DLL_PositionOn"
        Obj_Items(400, 1) = "Txt_DLL_PositionOff"

        'Trame 401 : Lecture Ecriture ON/OFF Alarme Seuil Bas 1
        '-----------
        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        ' Obj shows the minus text, so Obj_Items(401, 0) below must stay the minus key.
        Obj.text = ReadResx("Txt_DLL_Securite-")
        Obj2.text = ReadResx("Txt_DLL_Securite+")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' Always Read_Write, with no Afficheur check.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Securite"), 401, 1604, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(401) = Capteur.Length - 1
        Traduc(401) = "Txt_DLL_Securite"
        Obj_Items(401, 0) = "Txt_DLL_Securite-"
        Obj_Items(401, 1) = "Txt_DLL_Securite+"

        'Trame 402 : Lecture Ecriture Mode Alarme 1
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Classe_200 allows modes 1 to 2, and any other p_Gamme allows 1 to 4. The combo for trame
        ' 403 still lists four modes either way.
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' The last argument, 1608, is this entry's own second number, and thresholds 404 and
            ' 405 pass the same 1608, tying the three to alarm 1. Alarm 2 uses 1628, alarm 3 uses
            ' 1648 and alarm 4 uses 1668, each its mode entry's number. All twelve mode and
            ' threshold entries pass 796 as the eighth argument.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.Read_Write, Obj, Me, , 796, 1608)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.None, Obj, Me, , 796, 1608)
        End If
        Pointeurs(402) = Capteur.Length - 1
        Traduc(402) = "Txt_DLL_ChoixAlarme"

        'Trame 403 : Lecture Ecriture Mode Alarme 1 (renvoie Val+'Maxi'+'Mini')
        '-----------
        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        ' Items are added in mode order, so combo index i shows the text whose key is
        ' Obj_Items(403, i). The key lines below must keep this order.
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))

        ReDim Preserve Capteur(Capteur.Length)
        ' For alarms 1 and 2, Afficheur alone decides between Read_Write and typ_Mode.None for
        ' mode, thresholds and tempo.
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(403) = Capteur.Length - 1
        Traduc(403) = "Txt_DLL_ChoixAlarmeMode"
        ' Four keys, indexes 0 to 3, one per combo item added above.
        Obj_Items(403, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(403, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(403, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(403, 3) = "Txt_DLL_AlarmeMode4"

        'Trame 404 : Lecture Ecriture Seuil Bas 1
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Passes 796 and 1608 like mode entry 402, so this low threshold belongs to alarm 1.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.Read_Write, Obj, Me, , 796, 1608)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.None, Obj, Me, , 796, 1608)
        End If
        Pointeurs(404) = Capteur.Length - 1
        Traduc(404) = "Txt_DLL_AlarmeSeuil1"

        'Trame 405 : Lecture Ecriture Seuil Haut 1
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Same 796 and 1608 as trames 402 and 404. Only the trame, second number and title
            ' differ.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.Read_Write, Obj, Me, , 796, 1608)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.None, Obj, Me, , 796, 1608)
        End If
        Pointeurs(405) = Capteur.Length - 1
        Traduc(405) = "Txt_DLL_AlarmeSeuil2"

        'Trame 406 : Lecture Ecriture Tempo 1
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        ' Size 8 font; a delay from 0 to 60 in whole steps.
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' The eighth and ninth arguments are empty, and the tenth carries the text "Sec.". The
            ' same slot carries "mbar" and "%HR" for trames 500 and 501.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.None, Obj, Me, , , , "Sec.")
        End If
        Pointeurs(406) = Capteur.Length - 1
        Traduc(406) = "Txt_DLL_ChoixAlarmeTempo"

        'Trame 407 : Lecture Ecriture Mode Alarme 2
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Same range rule as alarm 1, from p_Gamme.
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Here the last argument is 1628, this entry's own second number, which thresholds 409
            ' and 410 repeat.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.Read_Write, Obj, Me, , 796, 1628)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.None, Obj, Me, , 796, 1628)
        End If
        Pointeurs(407) = Capteur.Length - 1
        Traduc(407) = "Txt_DLL_ChoixAlarme"

        'Trame 408 : Lecture Ecriture Mode Alarme 2 (renvoie Val+'Maxi'+'Mini')
        '-----------
        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Same four items and the same key order as trame 403.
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

        'Trame 409 : Lecture Ecriture Seuil Bas 2
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' 796 and 1628 tie this threshold to mode entry 407 of alarm 2.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.Read_Write, Obj, Me, , 796, 1628)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.None, Obj, Me, , 796, 1628)
        End If
        Pointeurs(409) = Capteur.Length - 1
        Traduc(409) = "Txt_DLL_AlarmeSeuil1"

        'Trame 410 : Lecture Ecriture Seuil Haut 2
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Same ties as trame 409: 796 and 1628.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.Read_Write, Obj, Me, , 796, 1628)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.None, Obj, Me, , 796, 1628)
        End If
        Pointeurs(410) = Capteur.Length - 1
        Traduc(410) = "Txt_DLL_AlarmeSeuil2"

        'Trame 411 : Lecture Ecriture Tempo 2
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Same "Sec." slot as trame 406. Afficheur still decides the mode for alarm 2.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.None, Obj, Me, , , , "Sec.")
        End If
        Pointeurs(411) = Capteur.Length - 1
        Traduc(411) = "Txt_DLL_ChoixAlarmeTempo"

        'Trame 412 : Lecture Ecriture Mode Alarme 3
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' From alarm 3 on, mode, thresholds and tempo are Read_Write with no Afficheur check,
        ' unlike alarms 1 and 2.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 412, 1648, typ_Mode.Read_Write, Obj, Me, , 796, 1648)
        Pointeurs(412) = Capteur.Length - 1
        Traduc(412) = "Txt_DLL_ChoixAlarme"

        'Trame 413 : Lecture Ecriture Mode Alarme 3 (renvoie Val+'Maxi'+'Mini')
        '-----------
        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        ' Always Read_Write. The four keys below follow the item order, as for trames 403 and 408.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 413, 1652, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(413) = Capteur.Length - 1
        Traduc(413) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(413, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(413, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(413, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(413, 3) = "Txt_DLL_AlarmeMode4"

        'Trame 414 : Lecture Ecriture Seuil Bas 3
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' 796 and 1648 tie this threshold to mode entry 412.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 414, 1656, typ_Mode.Read_Write, Obj, Me, , 796, 1648)
        Pointeurs(414) = Capteur.Length - 1
        Traduc(414) = "Txt_DLL_AlarmeSeuil1"

        'Trame 415 : Lecture Ecriture Seuil Haut 3
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' Same ties as trame 414.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 415, 1660, typ_Mode.Read_Write, Obj, Me, , 796, 1648)
        Pointeurs(415) = Capteur.Length - 1
        Traduc(415) = "Txt_DLL_AlarmeSeuil2"

        'Trame 416 : Lecture Ecriture Tempo 3
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' Always Read_Write, with the same "Sec." slot as the other tempo entries.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 416, 1664, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Pointeurs(416) = Capteur.Length - 1
        Traduc(416) = "Txt_DLL_ChoixAlarmeTempo"

        'Trame 417 : Lecture Ecriture Mode Alarme 4
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The last argument, 1668, is this entry's own second number, repeated by thresholds 419
        ' and 420.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 417, 1668, typ_Mode.Read_Write, Obj, Me, , 796, 1668)
        Pointeurs(417) = Capteur.Length - 1
        Traduc(417) = "Txt_DLL_ChoixAlarme"

        'Trame 418 : Lecture Ecriture Mode Alarme 4 (renvoie Val+'Maxi'+'Mini')
        '-----------
        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length)
        ' Always Read_Write, with the same four items and keys as the other alarm-mode combos.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 418, 1672, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(418) = Capteur.Length - 1
        Traduc(418) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(418, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(418, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(418, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(418, 3) = "Txt_DLL_AlarmeMode4"

        'Trame 419 : Lecture Ecriture Seuil Bas 4
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' 796 and 1668 tie this threshold to mode entry 417.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 419, 1676, typ_Mode.Read_Write, Obj, Me, , 796, 1668)
        Pointeurs(419) = Capteur.Length - 1
        Traduc(419) = "Txt_DLL_AlarmeSeuil1"

        'Trame 420 : Lecture Ecriture Seuil Haut 4
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' Same ties as trame 419.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 420, 1680, typ_Mode.Read_Write, Obj, Me, , 796, 1668)
        Pointeurs(420) = Capteur.Length - 1
        Traduc(420) = "Txt_DLL_AlarmeSeuil2"

        'Trame 421 : Lecture Ecriture Tempo 4
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length)
        ' The last tempo entry; always Read_Write.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 421, 1684, typ_Mode.Read_Write, Obj, Me, , , , "Sec.")
        Pointeurs(421) = Capteur.Length - 1
        Traduc(421) = "Txt_DLL_ChoixAlarmeTempo"

        'Trame 500 : Lecture Ecriture de la Temp 0
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' From -50 to 50 in steps of 0.1, shown with one decimal, so for example 12.3 can be
        ' entered.
        Obj.maximum = 50
        Obj.minimum = -50
        Obj.decimalplaces = 1
        Obj.increment = 0.1
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        ' The tenth argument is the text "mbar".
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_500_HTP"), 500, 2000, typ_Mode.Read_Write, Obj, Me, , , , "mbar")
        Pointeurs(500) = Capteur.Length - 1
        Traduc(500) = "Txt_Fct_500_HTP"
        ' Index 0 holds the entry's own title key rather than a choice text, so the same key is
        ' stored in both Traduc and Obj_Items.
        Obj_Items(500, 0) = "Txt_Fct_500_HTP"

        'Trame 501 : Lecture Ecriture de la Temp 1
        '-----------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 50
        Obj.minimum = -50
        Obj.decimalplaces = 1
        Obj.increment = 0.1
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        ' Same limits, step and tag as trame 500; the tenth argument is "%HR".
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_501_HTP"), 501, 2004, typ_Mode.Read_Write, Obj, Me, , , , "%HR")
        Pointeurs(501) = Capteur.Length - 1
        Traduc(501) = "Txt_Fct_501_HTP"
        Obj_Items(501, 0) = "Txt_Fct_501_HTP"

        'Trame ° F
        '---------
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' No increment is set here, so this control keeps the NumericUpDown default step of 1,
        ' unlike trames 500 and 501.
        Obj.maximum = 50
        Obj.minimum = -50
        Obj.decimalplaces = 1
        Obj.tag = "1"
        Obj2 = New System.Windows.Forms.NumericUpDown
        Obj2.font = New Font("Arial", 10)
        ' The Obj2 limits are computed from Obj's, so Obj's limits must be set first: 50 * 1.8 =
        ' 90 and -50 * 1.8 = -90.
        Obj2.maximum = Obj.maximum * 1.8
        Obj2.minimum = Obj.minimum * 1.8
        Obj2.decimalplaces = 1
        ' The tag "°F" marks the second control, while Obj keeps tag "1".
        Obj2.tag = "°F"
        ReDim Preserve Capteur(Capteur.Length)
        ' Added after trame 501 but under key 503, so its second number is 2012. Obj2 goes in as
        ' the seventh argument.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_503_HTP"), 503, 2012, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(503) = Capteur.Length - 1
        Traduc(503) = "Txt_Fct_503_HTP"

        'Trame 502 : Lecture Ecriture de la Temp0
        '-----------
        Obj = New System.Windows.Forms.Label
        ' The label starts with the tag text "00-00-0000".
        Obj.tag = "00-00-0000"
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        ' The title and mode are picked by domain. Pression with Classe_300 gives the SPI title
        ' and Read; Pression with another Gamme gives the plain 105 title and typ_Mode.None;
        ' Hygrometrie gives the KiClip title and Read; any other domain gives typ_Mode.None.
        If p_Type_Domaine = typ_Domaine.Pression Then
            If Gamme = Struct_Gamme.Classe_300 Then
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_SPI"), 1402, 2804, typ_Mode.Read, Obj, Me)
                ' Traduc is filled under 701, the Pointeurs key, not under the trame number 1402
                ' carried by the entry.
                Traduc(701) = "Txt_Fct_105_SPI"
            Else
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 1402, 2804, typ_Mode.None, Obj, Me)
                Traduc(701) = "Txt_Fct_105"
            End If
        Else
            If p_Type_Domaine = typ_Domaine.Hygrometrie Then
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_KiClip"), 1402, 2804, typ_Mode.Read, Obj, Me)
                Traduc(701) = "Txt_Fct_105_KiClip"
            Else
                ' The title here is the literal "..." without ReadResx, and this branch leaves
                ' Traduc(701) unassigned.
                Capteur(Capteur.Length - 1) = New Struc_Fonction("...", 1402, 2804, typ_Mode.None, Obj, Me)
            End If
        End If

        ' The entry carries trame 1402, but it is filed under key 701, and 2804 is four times 701.
        Pointeurs(701) = Capteur.Length - 1

        'Trame 107 : Selection de la Vitesse de Transmission
        '----------
        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        ' Six rates are added in increasing order. Their combo indexes 0 to 5 match Obj_Items(107,
        ' 0) to Obj_Items(107, 5) below.
        Obj.items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_115200Bps"))
        ReDim Preserve Capteur(Capteur.Length)
        ' Like trame 106, only p_Modbus makes this editable.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 107, 428, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 107, 428, typ_Mode.None, Obj, Me)
        End If
        ' Added last, so Pointeurs(107) is 42, the final index of the 43-entry array. Capteur is
        ' not in trame order, so an entry's position cannot be worked out from its trame number;
        ' Pointeurs holds it.
        Pointeurs(107) = Capteur.Length - 1
        Traduc(107) = "Txt_Fct_107"
        ' Keys are in the same order as the items added above. Reordering one list without the
        ' other would pair a combo index with the wrong rate text.
        Obj_Items(107, 0) = "Txt_DLL_2400Bps"
        Obj_Items(107, 1) = "Txt_DLL_4800Bps"
        Obj_Items(107, 2) = "Txt_DLL_9600Bps"
        Obj_Items(107, 3) = "Txt_DLL_19200Bps"
        Obj_Items(107, 4) = "Txt_DLL_38400Bps"
        Obj_Items(107, 5) = "Txt_DLL_115200Bps"

    End Sub

#End Region

End Class
