' Builds the table Capteur of Struc_Fonction entries for one device setup, one entry per setting,
' each pairing a Windows Forms control with a translated label, a function number, a hex value and
' an access mode. Entries are appended one at a time by growing the array by one slot. After each
' append, the new index is written to Pointeurs under the function number and the resource key to
' Traduc, with item keys of choice controls in Obj_Items, so entries can be found by number
' wherever they landed. Gamme, p_Gamme, Afficheur, p_Modbus, the domain fields, SQR, myOption and
' the software version fields decide each entry's typ_Mode and its control limits. Under Option
' Strict Off the Object variables Obj and Obj2 hold any control, and their properties are set by
' late binding.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Classe_300

#Region " Ajouts et suppressions effectués par ClassCleanup "


    ''' <summary>
    ''' Rebuilds the whole table on each call, and the order in Capteur is the order of the blocks
    ''' below. The domain changes which entries exist, so an entry's position is not fixed and
    ''' should be looked up through Pointeurs. Only Capteur is cleared. Pointeurs, Traduc and
    ''' Obj_Items slots are overwritten per function number, so a number not registered in this run
    ''' keeps whatever it held before.
    ''' </summary>
    Private Sub Make_200_300(ByVal Obj As System.Object)

        ' Setting Capteur to Nothing lets the ReDim Preserve Capteur(0) below start a fresh
        ' one-slot array, so a second call does not append to the previous table.
        Capteur = Nothing

        '====> Version
        Obj = New Label
        ' Obj is typed Object, so font, maximum, text and the other members are resolved by late
        ' binding at run time; a misspelled member still compiles and only fails when its line
        ' runs.
        Obj.font = New Font("Arial", 10)
        ' The first entry lands at index 0. Every later block uses ReDim Preserve
        ' Capteur(Capteur.Length), which grows the array by exactly one slot, keeps the existing
        ' entries and leaves the new slot at Capteur.Length - 1.
        ReDim Preserve Capteur(0) ' Font
        ' The third argument is four times the number used to index Pointeurs throughout the
        ' table: 3 gives &HC = 12, 100 gives &H190 = 400 and 200 gives &H320 = 800. New entries
        ' follow the same rule.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, &HC, typ_Mode.Read, Obj, Me)
        ' Pointeurs maps the function number to the entry's position in Capteur, here 0. Traduc
        ' keeps the resource key that was passed to ReadResx for the same label.
        Pointeurs(3) = Capteur.Length - 1
        Traduc(3) = "Txt_Fct_VersionSoft"
        '====>

        '====> 100: Calibration
        Obj = New NumericUpDown
        ' Calibration accepts whole numbers from 0 to 9.
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length ) ' Offset
        ' The entry is typ_Mode.None when Gamme is Classe_200 or Afficheur is False. Only a
        ' non-Classe_200 device with a display gets Read_Write. The entry is created in both
        ' cases, so Pointeurs(100) is always set.
        If Gamme = Struct_Gamme.Classe_200 Or Not Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, &H190, typ_Mode.None, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, &H190, typ_Mode.Read_Write, Obj, Me)
        End If
        Pointeurs(100) = Capteur.Length - 1
        Traduc(100) = "Txt_Fct_100"
        '====>

        '====> Position de l'affichage
        Obj = New RadioButton
        ' A two-state setting uses a pair of RadioButtons: Obj is the first choice and Obj2,
        ' passed as the seventh argument, is the second. Obj2 is declared here and reused by later
        ' blocks, each of which first assigns it a new control.
        Dim Obj2 As Object = New RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Position_Aff
        ' The display position entry is editable only with a display. Without one it is still
        ' registered, as None, so the lookup by 101 works either way.
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_101"), 101, &H194, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_101"), 101, &H194, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(101) = Capteur.Length - 1
        Traduc(101) = "Txt_Fct_101"
        ' Obj_Items(101, i) holds the resource key of choice i, in the order of the controls: 0
        ' for Obj, 1 for Obj2.
        Obj_Items(101, 0) = "Txt_DLL_PositionOn"
        Obj_Items(101, 1) = "Txt_DLL_PositionOff"
        '====>

        '====> Temps d'affichage normal
        Obj = New NumericUpDown
        ' The display time accepts whole numbers from 0 to 10, and its mode follows Afficheur like
        ' entry 101.
        Obj.maximum = 10
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Temps Normal
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_102"), 102, &H198, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_102"), 102, &H198, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(102) = Capteur.Length - 1
        Traduc(102) = "Txt_Fct_102"
        '====>

        '====> Type de sortie RS232
        Obj = New RadioButton
        Obj2 = New RadioButton
        Obj.font = New Font("Arial", 8)
        Obj2.font = New Font("Arial", 8)
        ReDim Preserve Capteur(Capteur.Length) ' Type RS232
        ' Entry 103 is Read_Write in both branches. Gamme decides only which pair of texts and
        ' Obj_Items keys is used: RS232_1 and RS232_2 for Classe_200, RS232_3 and RS232_4 for
        ' every other range. These two buttons use font size 8.
        If Gamme = Struct_Gamme.Classe_200 Then
            Obj.text = ReadResx("Txt_DLL_RS232_1")
            Obj2.text = ReadResx("Txt_DLL_RS232_2")
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 103, &H19C, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(103, 0) = "Txt_DLL_RS232_1"
            Obj_Items(103, 1) = "Txt_DLL_RS232_2"
        Else
            Obj.text = ReadResx("Txt_DLL_RS232_3")
            Obj2.text = ReadResx("Txt_DLL_RS232_4")
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 103, &H19C, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(103, 0) = "Txt_DLL_RS232_3"
            Obj_Items(103, 1) = "Txt_DLL_RS232_4"
        End If
        Pointeurs(103) = Capteur.Length - 1
        Traduc(103) = "Txt_Fct_103"
        '====>

        '====> Position de l'accumulation
        Obj = New RadioButton
        Obj2 = New RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Accumulation
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104"), 104, &H1A0, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104"), 104, &H1A0, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(104) = Capteur.Length - 1
        Traduc(104) = "Txt_Fct_104"
        Obj_Items(104, 0) = "Txt_DLL_PositionOn"
        Obj_Items(104, 1) = "Txt_DLL_PositionOff"
        '====>

        '====> Consommation
        Obj = New Label
        ' Consumption is shown in a Label and is always typ_Mode.Read, with no dependence on range
        ' or display.
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Consommation
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 105, &H1A4, typ_Mode.Read, Obj, Me)
        Pointeurs(105) = Capteur.Length - 1
        Traduc(105) = "Txt_Fct_105"
        '====>

        '====> Addresse MODBUS
        Obj = New NumericUpDown
        ' Convert.ToInt32(SoftVersion) of 18 or more allows addresses 1 to 255, below 18 only 1 to
        ' 32. A value Convert.ToInt32 cannot convert raises an exception, which would leave
        ' Capteur partly built.
        If Convert.ToInt32(SoftVersion) >= 18 Then
            Obj.maximum = 255
        Else
            Obj.maximum = 32
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Num_Modbus
        ' p_Modbus alone decides whether address 106 is editable. The same flag governs speed
        ' entry 107, which is appended at the end of the method.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 106, &H1A8, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 106, &H1A8, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(106) = Capteur.Length - 1
        Traduc(106) = "Txt_Fct_106"
        '====>

        Combo_Unite(Obj, 200)
        ' Combo_Unite is called with Obj for slot 200, and this line then sets Obj.font, so the
        ' code relies on Obj holding a control with a font member after the call. Slots 201 to 203
        ' repeat the pattern.
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Unite1
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), 200, &H320, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(200) = Capteur.Length - 1
        Traduc(200) = "Txt_DLL_Str_Unite1"

        Combo_Unite(Obj, 201)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Unite2
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), 201, &H324, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(201) = Capteur.Length - 1
        Traduc(201) = "Txt_DLL_Str_Unite2"

        Combo_Unite(Obj, 202)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Unite3
        ' Units 3 and 4 are editable only when Gamme compares greater than Classe_200, which
        ' depends on the numeric order of the Struct_Gamme values. Units 1 and 2 are Read_Write
        ' without condition.
        If Gamme > Struct_Gamme.Classe_200 Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), 202, &H328, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), 202, &H328, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(202) = Capteur.Length - 1
        Traduc(202) = "Txt_DLL_Str_Unite3"

        Combo_Unite(Obj, 203)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Unite4
        If Gamme > Struct_Gamme.Classe_200 Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite4"), 203, &H32C, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite4"), 203, &H32C, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(203) = Capteur.Length - 1
        Traduc(203) = "Txt_DLL_Str_Unite4"
        '====>

        '====> Calibration Utilisateur
        '=> Min Out1
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ' Both output 1 entries carry tag "1" and both output 2 entries carry tag "2". The four
        ' limits accept whole numbers from -99999 to 99999.
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length) ' Min OUT 1
        ' The seventh argument, the second control, is left out. The eighth is 800, the same value
        ' as &H320 of unit entry 200. The output 2 entries pass 804, equal to &H324 of entry 201.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini1"), 301, &H4B4, typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(301) = Capteur.Length - 1
        Traduc(301) = "Txt_DLL_Output_Mini1"
        '=> Max Out1
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length) ' Max OUT 1
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi1"), 302, &H4B8, typ_Mode.Read_Write, Obj, Me, , 800)
        Pointeurs(302) = Capteur.Length - 1
        Traduc(302) = "Txt_DLL_Output_Maxi1"
        '=> Min Out2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(Capteur.Length) ' Min OUT 2
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini2"), 304, &H4C0, typ_Mode.Read_Write, Obj, Me, , 804)
        Pointeurs(304) = Capteur.Length - 1
        Traduc(304) = "Txt_DLL_Output_Mini2"
        '=> Max Out2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(Capteur.Length) ' Max OUT 2
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi2"), 305, &H4C4, typ_Mode.Read_Write, Obj, Me, , 804)
        Pointeurs(305) = Capteur.Length - 1
        Traduc(305) = "Txt_DLL_Output_Maxi2"
        '=> Purge
        If Type_Domaine = typ_Domaine.Pression Then
            ' Position purge
            Obj = New RadioButton
            ' Purge entries 306 to 309 are created only when Type_Domaine is Pression. For any
            ' other domain these four numbers get no Capteur slot, so every later entry sits four
            ' positions lower in Capteur. This test reads Type_Domaine, while later domain tests
            ' read p_Type_Domaine.
            Obj2 = New RadioButton
            Obj.font = New Font("Arial", 10)
            Obj2.font = New Font("Arial", 10)
            ReDim Preserve Capteur(Capteur.Length) ' Position Purge
            Obj.text = ReadResx("Txt_DLL_PositionOn")
            Obj2.text = ReadResx("Txt_DLL_PositionOff")
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_Purge"), 306, &H4C8, typ_Mode.Read_Write, Obj, Me, Obj2)
            Pointeurs(306) = Capteur.Length - 1
            Traduc(306) = "Txt_Fct_Purge"
            Obj_Items(306, 0) = "Txt_DLL_PositionOn"
            Obj_Items(306, 1) = "Txt_DLL_PositionOff"
            ' Période de cyclage
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 60
            Obj.minimum = 1
            Obj.decimalplaces = 0
            Obj.tag = "0"
            ReDim Preserve Capteur(Capteur.Length) ' Purge: On Time
            ' The eighth and ninth arguments are 0, and the tenth is a unit text from ReadResx.
            ' On-time takes 1 to 60 with the seconds text, off-time (308) 1 to 9999 with the
            ' minutes text, and delay (309) 0 to 60 with the seconds text.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOnTime"), 307, &H4CC, typ_Mode.Read_Write, Obj, Me, , 0, 0, ReadResx("Txt_DLL_Secondes"))
            Pointeurs(307) = Capteur.Length - 1
            Traduc(307) = "Txt_Fct_PurgeOnTime"
            ' Fréquence de cyclage
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 9999
            Obj.minimum = 1
            Obj.decimalplaces = 0
            Obj.tag = "0"
            ReDim Preserve Capteur(Capteur.Length) ' Purge: Off Time
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOffTime"), 308, &H4D0, typ_Mode.Read_Write, Obj, Me, , 0, 0, ReadResx("Txt_DLL_Minutes"))
            Pointeurs(308) = Capteur.Length - 1
            Traduc(308) = "Txt_Fct_PurgeOffTime"
            ' Time_Delay après cyclage
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            Obj.tag = "0"
            ReDim Preserve Capteur(Capteur.Length) ' Purge: Time_Delay
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_TimeDelay"), 309, &H4D4, typ_Mode.Read_Write, Obj, Me, , 0, 0, ReadResx("Txt_DLL_Secondes"))
            Pointeurs(309) = Capteur.Length - 1
            Traduc(309) = "Txt_Fct_TimeDelay"
        End If
        '=> Beep Alarme
        Obj = New RadioButton
        Obj2 = New RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Beep Alarme
        ' The beep alarm (400) and the safety choice (401) are Read_Write whatever the range or
        ' display.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Beep_Alarme"), 400, &H640, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(400) = Capteur.Length - 1
        Traduc(400) = "Txt_DLL_Beep_Alarme"
        Obj_Items(400, 0) = "Txt_DLL_PositionOn"
        Obj_Items(400, 1) = "Txt_DLL_PositionOff"
        '=> Sécurité
        Obj = New RadioButton
        Obj2 = New RadioButton
        ' The "-" choice is Obj and Obj_Items index 0; the "+" choice is Obj2 and index 1.
        Obj.text = ReadResx("Txt_DLL_Securite-")
        Obj2.text = ReadResx("Txt_DLL_Securite+")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Sécurité
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Securite"), 401, &H644, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(401) = Capteur.Length - 1
        Traduc(401) = "Txt_DLL_Securite"
        Obj_Items(401, 0) = "Txt_DLL_Securite-"
        Obj_Items(401, 1) = "Txt_DLL_Securite+"
        '=> Force Min
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' The alarm choice allows 1 to 2 when p_Gamme is Classe_200, otherwise 1 to 4. The same
        ' limit is set on all four choice entries: 402, 407, 412 and 417.
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Force Min
        ' The alarm settings form four groups of five entries: a choice, a mode list, two
        ' thresholds and a delay. The first two groups (402 to 411) are editable only with a
        ' display; the last two (412 to 421) are always Read_Write.
        If Afficheur Then
            ' Each choice entry passes &H31C and its own hex value as the eighth and ninth
            ' arguments, here &H648. The two threshold entries of its group repeat exactly that
            ' pair.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, &H648, typ_Mode.Read_Write, Obj, Me, , &H31C, &H648)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, &H648, typ_Mode.None, Obj, Me, , &H31C, &H648)
        End If
        Pointeurs(402) = Capteur.Length - 1
        Traduc(402) = "Txt_DLL_ChoixAlarme"
        '=> Beep Out1
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        ' Items are added in the order of the Obj_Items keys written below, so list index i and
        ' Obj_Items(403, i) name the same mode. Adding or removing a mode means changing both
        ' lists the same way.
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length) ' Beep Out1
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, &H64C, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, &H64C, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(403) = Capteur.Length - 1
        Traduc(403) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(403, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(403, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(403, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(403, 3) = "Txt_DLL_AlarmeMode4"
        '=> Seuil 1
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 1: Val
        If Afficheur Then
            ' Threshold 1 of the first group repeats &H31C and &H648, the hex value of choice
            ' entry 402. Threshold 2 (405) does the same.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, &H650, typ_Mode.Read_Write, Obj, Me, , &H31C, &H648)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, &H650, typ_Mode.None, Obj, Me, , &H31C, &H648)
        End If
        Pointeurs(404) = Capteur.Length - 1
        Traduc(404) = "Txt_DLL_AlarmeSeuil1"
        '=> Seuil 2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 2: Val
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, &H654, typ_Mode.Read_Write, Obj, Me, , &H31C, &H648)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, &H654, typ_Mode.None, Obj, Me, , &H31C, &H648)
        End If
        Pointeurs(405) = Capteur.Length - 1
        Traduc(405) = "Txt_DLL_AlarmeSeuil2"
        '=> Seuil Time_Delay
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil: Time_Delay
        If Afficheur Then
            ' The delay entries take 0 to 60 with the literal "Sec." as unit text rather than a
            ' ReadResx string, and use font size 8.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, &H658, typ_Mode.Read_Write, Obj, Me, , 0, 0, "Sec.")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, &H658, typ_Mode.None, Obj, Me, , 0, 0, "Sec.")
        End If
        Pointeurs(406) = Capteur.Length - 1
        Traduc(406) = "Txt_DLL_ChoixAlarmeTempo"
        '=> Force Max
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Force Max
        If Afficheur Then
            ' Second group: choice 407 passes its own &H65C, and thresholds 409 and 410 repeat
            ' &H31C and &H65C.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, &H65C, typ_Mode.Read_Write, Obj, Me, , &H31C, &H65C)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, &H65C, typ_Mode.None, Obj, Me, , &H31C, &H65C)
        End If
        Pointeurs(407) = Capteur.Length - 1
        Traduc(407) = "Txt_DLL_ChoixAlarme"
        '=> Beep Out2
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length) ' Beep Out2
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, &H660, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, &H660, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(408) = Capteur.Length - 1
        Traduc(408) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(408, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(408, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(408, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(408, 3) = "Txt_DLL_AlarmeMode4"
        '=> Seuil1 2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 1: Val
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, &H664, typ_Mode.Read_Write, Obj, Me, , &H31C, &H65C)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, &H664, typ_Mode.None, Obj, Me, , &H31C, &H65C)
        End If
        Pointeurs(409) = Capteur.Length - 1
        Traduc(409) = "Txt_DLL_AlarmeSeuil1"
        '=> Seuil 2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 2: Val
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, &H668, typ_Mode.Read_Write, Obj, Me, , &H31C, &H65C)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, &H668, typ_Mode.None, Obj, Me, , &H31C, &H65C)
        End If
        Pointeurs(410) = Capteur.Length - 1
        Traduc(410) = "Txt_DLL_AlarmeSeuil2"
        '=> Seuil Time_Delay
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil: Time_Delay
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, &H66C, typ_Mode.Read_Write, Obj, Me, , 0, 0, "Sec.")
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, &H66C, typ_Mode.None, Obj, Me, , 0, 0, "Sec.")
        End If
        Pointeurs(411) = Capteur.Length - 1
        Traduc(411) = "Txt_DLL_ChoixAlarmeTempo"
        '=> Force Min
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Force Min
        ' Third group (412 to 416) does not test Afficheur. Choice 412 passes &H670, repeated by
        ' thresholds 414 and 415.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 412, &H670, typ_Mode.Read_Write, Obj, Me, , &H31C, &H670)
        Pointeurs(412) = Capteur.Length - 1
        Traduc(412) = "Txt_DLL_ChoixAlarme"
        '=> Beep Out1
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length) ' Beep Out1
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 413, &H674, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(413) = Capteur.Length - 1
        Traduc(413) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(413, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(413, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(413, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(413, 3) = "Txt_DLL_AlarmeMode4"
        '=> Seuil 1
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 1: Val
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 414, &H678, typ_Mode.Read_Write, Obj, Me, , &H31C, &H670)
        Pointeurs(414) = Capteur.Length - 1
        Traduc(414) = "Txt_DLL_AlarmeSeuil1"
        '=> Seuil 2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 2: Val
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 415, &H67C, typ_Mode.Read_Write, Obj, Me, , &H31C, &H670)
        Pointeurs(415) = Capteur.Length - 1
        Traduc(415) = "Txt_DLL_AlarmeSeuil2"
        '=> Seuil Time_Delay
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil: Time_Delay
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 416, &H680, typ_Mode.Read_Write, Obj, Me, , 0, 0, "Sec.")
        Pointeurs(416) = Capteur.Length - 1
        Traduc(416) = "Txt_DLL_ChoixAlarmeTempo"
        '=> Force Max
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        If p_Gamme = Struct_Gamme.Classe_200 Then
            Obj.maximum = 2
        Else
            Obj.maximum = 4
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Force Max
        ' Fourth group (417 to 421): choice 417 passes &H684, repeated by thresholds 419 and 420.
        ' Like the third group, it is Read_Write without condition.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 417, &H684, typ_Mode.Read_Write, Obj, Me, , &H31C, &H684)
        Pointeurs(417) = Capteur.Length - 1
        Traduc(417) = "Txt_DLL_ChoixAlarme"
        '=> Beep Out2
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(Capteur.Length) ' Beep Out2
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 418, &H688, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(418) = Capteur.Length - 1
        Traduc(418) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(418, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(418, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(418, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(418, 3) = "Txt_DLL_AlarmeMode4"
        '=> Seuil1 2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 1: Val
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 419, &H68C, typ_Mode.Read_Write, Obj, Me, , &H31C, &H684)
        Pointeurs(419) = Capteur.Length - 1
        Traduc(419) = "Txt_DLL_AlarmeSeuil1"
        '=> Seuil 2
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil 2: Val
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 420, &H690, typ_Mode.Read_Write, Obj, Me, , &H31C, &H684)
        Pointeurs(420) = Capteur.Length - 1
        Traduc(420) = "Txt_DLL_AlarmeSeuil2"
        '=> Seuil Time_Delay
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(Capteur.Length) ' Seuil: Time_Delay
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 421, &H694, typ_Mode.Read_Write, Obj, Me, , 0, 0, "Sec.")
        Pointeurs(421) = Capteur.Length - 1
        Traduc(421) = "Txt_DLL_ChoixAlarmeTempo"
        '=> Offset HR % ou HR %.F
        If p_Type_Domaine = typ_Domaine.Hygrometrie Then
            ' Slots 500 to 502 depend on p_Type_Domaine. Hygrometrie with SoftVersion 15 or below
            ' gets a reset CheckBox at 500 and an inert 501 (None, range 0 to 0, empty label).
            ' From 16 it gets a numeric offset at 500 and a paired offset at 502, and 501 is not
            ' registered. Pression registers 500 and 501, Temperature only 501, and any other
            ' domain 500 and 501 as None.
            If Convert.ToInt32(SoftVersion) <= 15 Then
                Obj = New CheckBox
                Obj.font = New Font("Arial", 10)
                Obj.text = ReadResx("Txt_DLL_OffSetRAZ")
                ReDim Preserve Capteur(Capteur.Length) ' RAZ_Offset
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TxtInitOffSet"), 500, &H7D0, typ_Mode.Read_Write, Obj, Me)
                Pointeurs(500) = Capteur.Length - 1
                Traduc(500) = "Txt_DLL_TxtInitOffSet"
                ' The CheckBox is a single control, yet its text key is still recorded as item 0
                ' of entry 500.
                Obj_Items(500, 0) = "Txt_DLL_OffSetRAZ"
                Obj = New NumericUpDown
                Obj.font = New Font("Arial", 10)
                Obj.maximum = 0
                Obj.minimum = 0
                Obj.decimalplaces = 0
                ReDim Preserve Capteur(Capteur.Length) ' Offset
                Capteur(Capteur.Length - 1) = New Struc_Fonction("", 501, &H7D4, typ_Mode.None, Obj, Me)
                Pointeurs(501) = Capteur.Length - 1
                ' Traduc(501) is empty, matching the empty label given to Struc_Fonction for this
                ' inert entry.
                Traduc(501) = ""
            Else
                Obj = New NumericUpDown
                Obj.font = New Font("Arial", 10)
                Obj.maximum = 50
                Obj.minimum = -50
                Obj.decimalplaces = 1
                ' An increment of 0.1 matches the single decimal place, so each arrow press moves
                ' by the smallest shown step within -50.0 to 50.0 %HR.
                Obj.increment = 0.1
                Obj.tag = "1"
                ReDim Preserve Capteur(Capteur.Length)
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_500"), 500, &H7D0, typ_Mode.Read_Write, Obj, Me, , 0, 0, "%HR")
                Pointeurs(500) = Capteur.Length - 1
                Traduc(500) = "Txt_Fct_500"
                Obj_Items(500, 0) = "Txt_Fct_500"

                Obj = New NumericUpDown
                Obj.font = New Font("Arial", 10)
                Obj.maximum = 50
                Obj.minimum = -50
                Obj.decimalplaces = 1
                Obj.tag = "1"
                Obj2 = New NumericUpDown
                Obj2.font = New Font("Arial", 10)
                ' The paired control's limits are the first control's scaled by 1.8: 50 * 1.8 = 90
                ' and -50 * 1.8 = -90. No 32 is added here, unlike the Temp1 limits below.
                Obj2.maximum = Obj.maximum * 1.8
                Obj2.minimum = Obj.minimum * 1.8
                Obj2.decimalplaces = 1
                Obj2.tag = "°F"

                ReDim Preserve Capteur(Capteur.Length)
                ' Entry 502 gets Obj2 as its second control, and its hex &H7D8 = 2008 = 502 * 4.
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_502"), 502, &H7D8, typ_Mode.Read_Write, Obj, Me, Obj2)
                Pointeurs(502) = Capteur.Length - 1
                Traduc(502) = "Txt_Fct_502"
            End If

        ElseIf p_Type_Domaine = typ_Domaine.Pression Then
            ' For Pression, entry 500 accepts 0 to 9 and is always Read_Write.
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 8)
            Obj.maximum = 9
            Obj.minimum = 0
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TxtIntegration"), 500, &H7D0, typ_Mode.Read_Write, Obj, Me)
            Pointeurs(500) = Capteur.Length - 1
            Traduc(500) = "Txt_DLL_TxtIntegration"

            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 8)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            ReDim Preserve Capteur(Capteur.Length)
            ' The autozero delay (501, 0 to 60) is editable only for Classe_300. Other ranges
            ' register it as None.
            If Gamme = Struct_Gamme.Classe_300 Then
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, &H7D4, typ_Mode.Read_Write, Obj, Me)
            Else
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, &H7D4, typ_Mode.None, Obj, Me)
            End If
            Pointeurs(501) = Capteur.Length - 1
            Traduc(501) = "Txt_DLL_TempoAutozero"

        ElseIf p_Type_Domaine = typ_Domaine.Temperature Then
            ' Temperature uses the same -50 to 50 control with a 1.8-scaled partner as the
            ' Hygrometrie offset, but registers it as 501 with hex &H7D4. Entry 500 is not
            ' registered in this branch.
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 50
            Obj.minimum = -50
            Obj.decimalplaces = 1
            Obj.tag = "1"
            Obj2 = New NumericUpDown
            Obj2.font = New Font("Arial", 10)
            Obj2.maximum = Obj.maximum * 1.8
            Obj2.minimum = Obj.minimum * 1.8
            Obj2.decimalplaces = 1
            Obj2.tag = "°F"

            ReDim Preserve Capteur(Capteur.Length) ' Offset
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_502"), 501, &H7D4, typ_Mode.Read_Write, Obj, Me, Obj2)
            Pointeurs(501) = Capteur.Length - 1
            Traduc(501) = "Txt_Fct_502"
        Else
            ' One NumericUpDown with default limits is created and passed to both entry 500 and
            ' entry 501, both None with empty labels and empty Traduc keys.
            Obj = New NumericUpDown
            Obj.font = New Font("Arial", 10)
            ReDim Preserve Capteur(Capteur.Length) ' Offset
            Capteur(Capteur.Length - 1) = New Struc_Fonction("", 500, &H7D0, typ_Mode.None, Obj, Me)
            Pointeurs(500) = Capteur.Length - 1
            Traduc(500) = ""

            ReDim Preserve Capteur(Capteur.Length) ' Offset
            Capteur(Capteur.Length - 1) = New Struc_Fonction("", 501, &H7D4, typ_Mode.None, Obj, Me)
            Pointeurs(501) = Capteur.Length - 1
            Traduc(501) = ""
        End If
        '=> Temp1
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 1300
        Obj.minimum = -200
        Obj.decimalplaces = 0
        Obj2 = New NumericUpDown
        Obj2.font = New Font("Arial", 10)
        ' The partner limits apply F = C * 1.8 + 32: 1300 * 1.8 + 32 = 2372 and -200 * 1.8 + 32 =
        ' -328. Whole numbers only.
        Obj2.maximum = Obj.maximum * 1.8 + 32
        Obj2.minimum = Obj.minimum * 1.8 + 32
        Obj2.decimalplaces = 0
        Obj2.tag = "°C"
        ReDim Preserve Capteur(Capteur.Length) ' Temp1
        ' Compensation temperature (600) is editable only for Pression with SQR True. VB's And
        ' evaluates both operands, with no short-circuit.
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Compensation"), 600, &H960, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Compensation"), 600, &H960, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(600) = Capteur.Length - 1
        Traduc(600) = "Txt_DLL_Temp_Compensation"
        '=> Temp2
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_SourceTemp1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceTemp2"))
        ReDim Preserve Capteur(Capteur.Length) ' Temp2
        ' Compensation type (602) also requires Gamme Classe_300 on top of Pression with SQR;
        ' every other combination is None.
        If Gamme = Struct_Gamme.Classe_300 Then
            If p_Type_Domaine = typ_Domaine.Pression And SQR Then
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Type_compensation"), 602, &H968, typ_Mode.Read_Write, Obj, Me)
            Else
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Type_compensation"), 602, &H968, typ_Mode.None, Obj, Me)
            End If
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Type_compensation"), 602, &H968, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(602) = Capteur.Length - 1
        Traduc(602) = "Txt_DLL_Temp_Type_compensation"
        Obj_Items(602, 0) = "Txt_DLL_SourceTemp1"
        Obj_Items(602, 1) = "Txt_DLL_SourceTemp2"
        '=> Mode cinétique
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse2"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse3"))
        ReDim Preserve Capteur(Capteur.Length) ' Mode_Cinetique
        ' Entries 603, 604, 613 and 614 share the condition Pression with SQR. Entries 605, 606
        ' and 610 to 612 also accept Vitesse.
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Moyen_Mesure"), 603, &H96C, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Moyen_Mesure"), 603, &H96C, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(603) = Capteur.Length - 1
        Traduc(603) = "Txt_DLL_Moyen_Mesure"
        Obj_Items(603, 0) = "Txt_DLL_SourceVitesse1"
        Obj_Items(603, 1) = "Txt_DLL_SourceVitesse2"
        Obj_Items(603, 2) = "Txt_DLL_SourceVitesse3"
        '=> CV
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' CV ranges 0.0001 to 9.9999 with four decimals. Tag 4 equals the decimal places, as tag 3
        ' does for CC and tag 1 or 2 for CD. These three tags are Integers, while other tags in
        ' the table are strings.
        Obj.maximum = 9.9999
        Obj.minimum = 0.0001
        Obj.decimalplaces = 4
        Obj.increment = 0.0001
        Obj.tag = 4
        ReDim Preserve Capteur(Capteur.Length) ' CV
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CV"), 604, &H970, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CV"), 604, &H970, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(604) = Capteur.Length - 1
        Traduc(604) = "Txt_DLL_Coef_CV"
        '=> CC
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 0.2
        Obj.decimalplaces = 3
        Obj.increment = 0.001
        Obj.tag = 3
        ReDim Preserve Capteur(Capteur.Length) ' CC
        ' The parentheses keep SQR bound to the Pression test only, so Vitesse alone is enough to
        ' make CC, section source and the three dimensions editable.
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CC"), 605, &H974, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CC"), 605, &H974, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(605) = Capteur.Length - 1
        Traduc(605) = "Txt_DLL_Coef_CC"
        '=> Source Gaine
        Obj = New ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_SourceGaine1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceGaine2"))
        ' The third section source exists only for Pression, and its Obj_Items key is written
        ' under the same test, so the list and keys both hold three items for Pression and two
        ' otherwise.
        If p_Type_Domaine = typ_Domaine.Pression Then Obj.items.Add(ReadResx("Txt_DLL_SourceGaine3"))
        ReDim Preserve Capteur(Capteur.Length) ' Source Gaine
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Section"), 606, &H978, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Section"), 606, &H978, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(606) = Capteur.Length - 1
        Traduc(606) = "Txt_DLL_Debit_Section"
        Obj_Items(606, 0) = "Txt_DLL_SourceGaine1"
        Obj_Items(606, 1) = "Txt_DLL_SourceGaine2"
        If p_Type_Domaine = typ_Domaine.Pression Then Obj_Items(606, 2) = "Txt_DLL_SourceGaine3"
        '=> Longeur
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' 118.11023622047244 is 3000 / 25.4, the 3000 upper limit of the "mm"-tagged partner
        ' expressed in inches. With zero decimal places it shows as 118. Width and diameter use
        ' the same pair of limits.
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj2 = New NumericUpDown
        Obj2.font = New Font("Arial", 10)
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"
        ReDim Preserve Capteur(Capteur.Length) ' Longeur
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Long"), 610, &H988, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Long"), 610, &H988, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(610) = Capteur.Length - 1
        Traduc(610) = "Txt_DLL_Debit_Long"
        '=> Largeur
        Obj = New NumericUpDown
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
        ReDim Preserve Capteur(Capteur.Length) ' Largeur
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Larg"), 611, &H98C, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Larg"), 611, &H98C, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(611) = Capteur.Length - 1
        Traduc(611) = "Txt_DLL_Debit_Larg"
        '=> Diametre
        Obj = New NumericUpDown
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
        ReDim Preserve Capteur(Capteur.Length) ' Diamètre
        If p_Type_Domaine = typ_Domaine.Vitesse Or (p_Type_Domaine = typ_Domaine.Pression And SQR) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Dia"), 612, &H990, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Dia"), 612, &H990, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(612) = Capteur.Length - 1
        Traduc(612) = "Txt_DLL_Debit_Dia"
        '=> CD
        Obj = New NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' From p_SoftVersion 23, CD takes one decimal (0.1 to 9999.9); earlier firmware takes two
        ' (0.01 to 999.99). This test reads p_SoftVersion, while the address and offset tests read
        ' SoftVersion.
        If Convert.ToInt32(p_SoftVersion) >= 23 Then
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
        ReDim Preserve Capteur(Capteur.Length) ' CD
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CD"), 613, &H994, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CD"), 613, &H994, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(613) = Capteur.Length - 1
        Traduc(613) = "Txt_DLL_Coef_CD"
        '=> Unité Débit Pression
        Combo_UnitePression(Obj)
        ' As with Combo_Unite, the font assignment relies on Combo_UnitePression leaving Obj
        ' holding a control with a font member.
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Unite Débit Pression
        If p_Type_Domaine = typ_Domaine.Pression And SQR Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_UnitePressionDebit"), 614, &H998, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_UnitePressionDebit"), 614, &H998, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(614) = Capteur.Length - 1
        Traduc(614) = "Txt_DLL_UnitePressionDebit"

        '=====> CALIBRATION_SPI

        Obj = New Label
        Obj.tag = "00-00-0000"
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length) ' Date Calibration
        ' The calibration entry is built with function number 1402 but indexed in Pointeurs and
        ' Traduc under 701. Its hex &HAF4 = 2804 = 701 * 4 keeps the four-times rule for the
        ' index. Label text and mode depend on domain and range.
        If p_Type_Domaine = typ_Domaine.Pression Then
            If Gamme = Struct_Gamme.Classe_300 Then
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_SPI"), 1402, &HAF4, typ_Mode.Read, Obj, Me)
                Traduc(701) = "Txt_Fct_105_SPI"
            Else
                Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 1402, &HAF4, typ_Mode.None, Obj, Me)
                Traduc(701) = "Txt_Fct_105"
            End If
        ElseIf p_Type_Domaine = typ_Domaine.Hygrometrie Or p_Type_Domaine = typ_Domaine.Temperature Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_KiClip"), 1402, &HAF4, typ_Mode.Read, Obj, Me)
            Traduc(701) = "Txt_Fct_105_KiClip"
        ElseIf p_Type_Domaine = typ_Domaine.Vitesse And (myOption \ 4 And 3) = 1 Or p_Gamme = Struct_Gamme.Classe_300 Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105_Ki-Vit"), 1402, &HAF4, typ_Mode.Read, Obj, Me)
            Traduc(701) = "Txt_Fct_105_Ki-Vit"
        Else
            ' In this last branch Traduc(701) is not written, so it keeps its earlier content
            ' while the label is the literal "...".
            Capteur(Capteur.Length - 1) = New Struc_Fonction("...", 1402, &HAF4, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(701) = Capteur.Length - 1

        '-- Vitesse RS232
        Obj = New ComboBox
        ' Six speeds from 2400 to 115200 bps, added in the same order as the Obj_Items(107, 0 to
        ' 5) keys below, so the list index names the key directly. Entry 107 is appended last, so
        ' it has the highest Capteur position despite its low number.
        Obj.font = New Font("Arial", 10)
        Obj.Items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.Items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.Items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.Items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.Items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.Items.Add(ReadResx("Txt_DLL_115200Bps"))
        ReDim Preserve Capteur(Capteur.Length) ' Vitesse
        ' Like address 106, the speed is editable only when p_Modbus is True; otherwise it is
        ' registered as None.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 107, &H1AC, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 107, &H1AC, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(107) = Capteur.Length - 1
        Traduc(107) = "Txt_Fct_107"
        Obj_Items(107, 0) = "Txt_DLL_2400Bps"
        Obj_Items(107, 1) = "Txt_DLL_4800Bps"
        Obj_Items(107, 2) = "Txt_DLL_9600Bps"
        Obj_Items(107, 3) = "Txt_DLL_19200Bps"
        Obj_Items(107, 4) = "Txt_DLL_38400Bps"
        Obj_Items(107, 5) = "Txt_DLL_115200Bps"
    End Sub

#End Region

End Class
