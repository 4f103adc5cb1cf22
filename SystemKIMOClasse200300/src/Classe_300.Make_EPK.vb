' Builds the table of configurable functions held in Capteur. Each entry pairs a translated label,
' a function number, a second number, an access mode and one or two editing controls. Make_EPK
' clears Capteur and appends one Struc_Fonction per function. For each one it records the new
' array index in Pointeurs under the function number and the label's resource key in Traduc, and
' for choice controls it stores each choice's resource key in Obj_Items. The values of Afficheur,
' Gamme, p_Modbus, SQR, SoftVersion and Type_Domaine at the time of the call decide the modes and
' some limits. Entries are not stored in function-number order, so an entry is found through
' Pointeurs rather than by its position.
Imports System
Imports Microsoft.VisualBasic
Imports System.IO.Ports
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class Classe_300

    ''' <summary>
    ''' Obj is passed by value and replaced by a new control at once, so the value the caller passes
    ''' is ignored and the caller's variable is left unchanged. The controls are held as Object, so
    ''' properties such as font, maximum and items are resolved by late binding, and a misspelled
    ''' name fails only at run time. Each block follows the same order: create and configure the
    ''' control, grow Capteur by one with ReDim Preserve, store the new Struc_Fonction at UBound,
    ''' then record that index in Pointeurs and the label key in Traduc.
    ''' </summary>
    Private Sub Make_EPK(ByVal Obj As Object)
        ' Capteur is emptied first so that a second call rebuilds the table instead of appending
        ' to it. ReDim Preserve on the Nothing array then yields a one-element array, so the
        ' software version entry always sits at index 0 and Pointeurs(3) becomes 0. Pointeurs,
        ' Traduc and Obj_Items are not cleared, so any slot not written in this call keeps its
        ' earlier value.
        Capteur = Nothing
        Obj = New System.Windows.Forms.Label
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(0)
        ' A Label cannot be edited, which matches its Read mode. In this entry, as in almost all
        ' below, the second number is four times the function number: 3 gives 12, 100 gives 400,
        ' 200 gives 800.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, 12, typ_Mode.Read, Obj, Me, Nothing)
        ' Pointeurs turns a function number into an index in Capteur; here 3 maps to 0. Traduc
        ' keeps the resource key that produced the label text.
        Pointeurs(3) = UBound(Capteur)
        Traduc(3) = "Txt_Fct_VersionSoft"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Or evaluates both operands. The entry gets None when the range is Classe_200 or
        ' Afficheur is False, and gets Read_Write only for another range with Afficheur True. The
        ' entry is created in every case, so Pointeurs(100) is always set.
        If Gamme = Struct_Gamme.Classe_200 Or Not Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.None, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.Read_Write, Obj, Me, Nothing)
        End If
        Pointeurs(100) = UBound(Capteur)
        Traduc(100) = "Txt_Fct_100"

        ' Two-choice settings use a pair of radio buttons, Obj for the first choice and Obj2 for
        ' the second. The Obj_Items keys follow the same order: index 0 for Obj and index 1 for
        ' Obj2.
        Obj = New System.Windows.Forms.RadioButton
        ' Obj2 is declared once here and reused by every later pair of controls. Entries with a
        ' single control pass Nothing in its place.
        Dim Obj2 As Object = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Only Afficheur decides the mode of function 101, unlike function 100, which also tests
        ' Gamme.
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_101"), 101, 404, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_101"), 101, 404, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(101) = UBound(Capteur)
        Traduc(101) = "Txt_Fct_101"
        Obj_Items(101, 0) = "Txt_DLL_PositionOn"
        Obj_Items(101, 1) = "Txt_DLL_PositionOff"

        ' Function 102 accepts whole values from 0 to 10, one more than the 0 to 9 of function
        ' 100, and its mode again follows Afficheur alone.
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.maximum = 10
        Obj.minimum = 0
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_102"), 102, 408, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_102"), 102, 408, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(102) = UBound(Capteur)
        Traduc(102) = "Txt_Fct_102"

        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.font = New Font("Arial", 8)
        Obj2.font = New Font("Arial", 8)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Function 103 is Read_Write for every range. Gamme only changes which two resource keys
        ' label the buttons, and Obj_Items records the keys of the branch taken, so they always
        ' match the button texts.
        If Gamme = Struct_Gamme.Classe_200 Then
            Obj.text = ReadResx("Txt_DLL_RS232_1")
            Obj2.text = ReadResx("Txt_DLL_RS232_2")
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 103, 412, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(103, 0) = "Txt_DLL_RS232_1"
            Obj_Items(103, 1) = "Txt_DLL_RS232_2"
        Else
            Obj.text = ReadResx("Txt_DLL_RS232_3")
            Obj2.text = ReadResx("Txt_DLL_RS232_4")
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_103"), 103, 412, typ_Mode.Read_Write, Obj, Me, Obj2)
            Obj_Items(103, 0) = "Txt_DLL_RS232_3"
            Obj_Items(103, 1) = "Txt_DLL_RS232_4"
        End If
        Pointeurs(103) = UBound(Capteur)
        Traduc(103) = "Txt_Fct_103"

        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_104"), 104, 416, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_104"), 104, 416, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(104) = UBound(Capteur)
        Traduc(104) = "Txt_Fct_104"
        Obj_Items(104, 0) = "Txt_DLL_PositionOn"
        Obj_Items(104, 1) = "Txt_DLL_PositionOff"
        ' Function 105 is shown in a Label with mode Read, like function 3.
        Obj = New System.Windows.Forms.Label
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 105, 420, typ_Mode.Read, Obj, Me, Nothing)
        Pointeurs(105) = UBound(Capteur)
        Traduc(105) = "Txt_Fct_105"

        Obj = New System.Windows.Forms.NumericUpDown
        ' SoftVersion is converted to an integer before the comparison. A value of 17 gives a
        ' maximum of 32, while 18 or more gives 255. The minimum of 1 means 0 is never offered.
        If Convert.ToInt32(SoftVersion) >= 18 Then
            Obj.maximum = 255
        Else
            Obj.maximum = 32
        End If
        Obj.minimum = 1
        Obj.decimalplaces = 0
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Only p_Modbus decides whether function 106 is editable. The baud-rate entry 107 at the
        ' end of the method tests the same flag.
        If p_Modbus Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 106, 424, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 106, 424, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(106) = UBound(Capteur)
        Traduc(106) = "Txt_Fct_106"


        ' Combo_Unite_EPK receives Obj and the function number 200. The next lines set the font on
        ' Obj and store Obj in the entry, so they rely on Obj holding the unit control for this
        ' function once that call returns. The same holds for 201 to 203.
        Combo_Unite_EPK(Obj, 200)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), 200, 800, typ_Mode.Read_Write, Obj, Me, Nothing)
        Pointeurs(200) = UBound(Capteur)
        Traduc(200) = "Txt_DLL_Str_Unite1"

        Combo_Unite_EPK(Obj, 201)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), 201, 804, typ_Mode.Read_Write, Obj, Me, Nothing)
        Pointeurs(201) = UBound(Capteur)
        Traduc(201) = "Txt_DLL_Str_Unite2"

        Combo_Unite_EPK(Obj, 202)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Units 3 and 4 (functions 202 and 203) get mode Read, while units 1 and 2 are Read_Write
        ' whatever the flags.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), 202, 808, typ_Mode.Read, Obj, Me, Nothing)
        Pointeurs(202) = UBound(Capteur)
        Traduc(202) = "Txt_DLL_Str_Unite3"

        Combo_Unite_EPK(Obj, 203)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite4"), 203, 812, typ_Mode.Read, Obj, Me, Nothing)
        Pointeurs(203) = UBound(Capteur)
        Traduc(203) = "Txt_DLL_Str_Unite4"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "1"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The tag is the string "1", and the eighth constructor argument is 800, the number given
        ' to function 200. Functions 304 and 305 below use tag "2" and 804, the number given to
        ' function 201. Each of the four outputs accepts whole values from -99999 to 99999.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini1"), 301, 1204, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Pointeurs(301) = UBound(Capteur)
        Traduc(301) = "Txt_DLL_Output_Mini1"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "1"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi1"), 302, 1208, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Pointeurs(302) = UBound(Capteur)
        Traduc(302) = "Txt_DLL_Output_Maxi1"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Mini2"), 304, 1216, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Pointeurs(304) = UBound(Capteur)
        Traduc(304) = "Txt_DLL_Output_Mini2"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        Obj.tag = "2"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Output_Maxi2"), 305, 1220, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Pointeurs(305) = UBound(Capteur)
        Traduc(305) = "Txt_DLL_Output_Maxi2"

        ' Functions 306 to 309 are created only when Type_Domaine is Pression. Otherwise no entry
        ' is appended, and Pointeurs, Traduc and Obj_Items for these numbers are not written in
        ' this call, so they keep whatever they held before. Numbers 303 and 300 are not
        ' registered in either case.
        If Type_Domaine = typ_Domaine.Pression Then
            Obj = New System.Windows.Forms.RadioButton
            Obj2 = New System.Windows.Forms.RadioButton
            Obj.font = New Font("Arial", 10)
            Obj2.font = New Font("Arial", 10)
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            Obj.text = ReadResx("Txt_DLL_PositionOn")
            Obj2.text = ReadResx("Txt_DLL_PositionOff")
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_Purge"), 306, 1224, typ_Mode.Read_Write, Obj, Me, Obj2)
            Pointeurs(306) = UBound(Capteur)
            Traduc(306) = "Txt_Fct_Purge"
            Obj_Items(306, 0) = "Txt_DLL_PositionOn"
            Obj_Items(306, 1) = "Txt_DLL_PositionOff"

            Obj = New System.Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 60
            Obj.minimum = 1
            Obj.decimalplaces = 0
            Obj.tag = "0"
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' After Nothing come two zeros for the extra numeric arguments and then a unit text
            ' read from resources. Function 307 accepts 1 to 60 with the seconds text, and its tag
            ' is "0" like 308 and 309.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOnTime"), 307, 1228, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, ReadResx("Txt_DLL_Secondes"))
            Pointeurs(307) = UBound(Capteur)
            Traduc(307) = "Txt_Fct_PurgeOnTime"

            Obj = New System.Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 9999
            Obj.minimum = 1
            Obj.decimalplaces = 0
            Obj.tag = "0"
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' The off time is given in minutes and accepts 1 to 9999, a far wider span than the 1
            ' to 60 seconds of function 307.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_PurgeOffTime"), 308, 1232, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, ReadResx("Txt_DLL_Minutes"))
            Pointeurs(308) = UBound(Capteur)
            Traduc(308) = "Txt_Fct_PurgeOffTime"

            Obj = New System.Windows.Forms.NumericUpDown
            Obj.font = New Font("Arial", 10)
            Obj.maximum = 60
            Obj.minimum = 0
            Obj.decimalplaces = 0
            Obj.tag = "0"
            ReDim Preserve Capteur(UBound(Capteur) + 1)
            ' Unlike 307, the minimum here is 0, so a zero delay can be entered.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_TimeDelay"), 309, 1236, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, ReadResx("Txt_DLL_Secondes"))
            Pointeurs(309) = UBound(Capteur)
            Traduc(309) = "Txt_Fct_TimeDelay"
        End If

        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Functions 400 and 401 are Read_Write whatever the flags, and both use the same pattern
        ' of two radio buttons with their keys in Obj_Items.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Beep_Alarme"), 400, 1600, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(400) = UBound(Capteur)
        Traduc(400) = "Txt_DLL_Beep_Alarme"
        Obj_Items(400, 0) = "Txt_DLL_PositionOn"
        Obj_Items(400, 1) = "Txt_DLL_PositionOff"

        Obj = New System.Windows.Forms.RadioButton
        Obj2 = New System.Windows.Forms.RadioButton
        Obj.text = ReadResx("Txt_DLL_Securite-")
        Obj2.text = ReadResx("Txt_DLL_Securite+")
        Obj.font = New Font("Arial", 10)
        Obj2.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Securite"), 401, 1604, typ_Mode.Read_Write, Obj, Me, Obj2)
        Pointeurs(401) = UBound(Capteur)
        Traduc(401) = "Txt_DLL_Securite"
        Obj_Items(401, 0) = "Txt_DLL_Securite-"
        Obj_Items(401, 1) = "Txt_DLL_Securite+"

        ' Functions 402 to 421 form four groups of five entries in the same order: a choice from 1
        ' to 2, a mode combo with four items, two thresholds from -99999 to 99999, and a delay
        ' from 0 to 60 seconds. The choice and threshold entries pass 796 as the eighth argument
        ' and, as the ninth, the second number of their group's first entry: 1608 here, then 1628,
        ' 1648 and 1668.
        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Modes in the first two groups (402 to 411) follow Afficheur. The last two groups (412 to
        ' 421) are always Read_Write.
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1608)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 402, 1608, typ_Mode.None, Obj, Me, Nothing, 796, 1608)
        End If
        Pointeurs(402) = UBound(Capteur)
        Traduc(402) = "Txt_DLL_ChoixAlarme"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        ' Items are added in the same order as the keys stored in Obj_Items(403, 0) to
        ' Obj_Items(403, 3). Combo index 2 therefore corresponds to the key Txt_DLL_AlarmeMode3 at
        ' Obj_Items(403, 2).
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 403, 1612, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(403) = UBound(Capteur)
        Traduc(403) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(403, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(403, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(403, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(403, 3) = "Txt_DLL_AlarmeMode4"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            ' Both thresholds share the -99999 to 99999 range, and both carry the 796 and 1608
            ' pair of their group's choice entry 402.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1608)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 404, 1616, typ_Mode.None, Obj, Me, Nothing, 796, 1608)
        End If
        Pointeurs(404) = UBound(Capteur)
        Traduc(404) = "Txt_DLL_AlarmeSeuil1"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1608)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 405, 1620, typ_Mode.None, Obj, Me, Nothing, 796, 1608)
        End If
        Pointeurs(405) = UBound(Capteur)
        Traduc(405) = "Txt_DLL_AlarmeSeuil2"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            ' The unit text here is the literal "Sec." rather than a resource string, unlike 307
            ' and 309, which read Txt_DLL_Secondes. The delay control uses an 8-point font.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 406, 1624, typ_Mode.None, Obj, Me, Nothing, 0, 0, "Sec.")
        End If
        Pointeurs(406) = UBound(Capteur)
        Traduc(406) = "Txt_DLL_ChoixAlarmeTempo"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            ' The second group has the same layout as 402 to 406 and is tied to 1628, the second
            ' number of function 407.
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1628)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 407, 1628, typ_Mode.None, Obj, Me, Nothing, 796, 1628)
        End If
        Pointeurs(407) = UBound(Capteur)
        ' Traduc stores the same resource keys in every group, so the four groups show identical
        ' labels and differ only in function number.
        Traduc(407) = "Txt_DLL_ChoixAlarme"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, 1632, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 408, 1632, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(408) = UBound(Capteur)
        Traduc(408) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(408, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(408, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(408, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(408, 3) = "Txt_DLL_AlarmeMode4"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1628)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 409, 1636, typ_Mode.None, Obj, Me, Nothing, 796, 1628)
        End If
        Pointeurs(409) = UBound(Capteur)
        Traduc(409) = "Txt_DLL_AlarmeSeuil1"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1628)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 410, 1640, typ_Mode.None, Obj, Me, Nothing, 796, 1628)
        End If
        Pointeurs(410) = UBound(Capteur)
        Traduc(410) = "Txt_DLL_AlarmeSeuil2"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If Afficheur Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 411, 1644, typ_Mode.None, Obj, Me, Nothing, 0, 0, "Sec.")
        End If
        Pointeurs(411) = UBound(Capteur)
        Traduc(411) = "Txt_DLL_ChoixAlarmeTempo"


        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The third group drops the Afficheur test and is always Read_Write. Its entries carry
        ' 1648, the second number of function 412.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 412, 1648, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1648)
        Pointeurs(412) = UBound(Capteur)
        Traduc(412) = "Txt_DLL_ChoixAlarme"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 413, 1652, typ_Mode.Read_Write, Obj, Me, Nothing)
        Pointeurs(413) = UBound(Capteur)
        Traduc(413) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(413, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(413, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(413, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(413, 3) = "Txt_DLL_AlarmeMode4"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 414, 1656, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1648)
        Pointeurs(414) = UBound(Capteur)
        Traduc(414) = "Txt_DLL_AlarmeSeuil1"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 415, 1660, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1648)
        Pointeurs(415) = UBound(Capteur)
        Traduc(415) = "Txt_DLL_AlarmeSeuil2"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 416, 1664, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
        Pointeurs(416) = UBound(Capteur)
        Traduc(416) = "Txt_DLL_ChoixAlarmeTempo"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 1
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The fourth group is tied to 1668, the second number of function 417, and like the third
        ' it is always Read_Write.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarme"), 417, 1668, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1668)
        Pointeurs(417) = UBound(Capteur)
        Traduc(417) = "Txt_DLL_ChoixAlarme"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode1"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode2"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode3"))
        Obj.items.Add(ReadResx("Txt_DLL_AlarmeMode4"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeMode"), 418, 1672, typ_Mode.Read_Write, Obj, Me, Nothing)
        Pointeurs(418) = UBound(Capteur)
        Traduc(418) = "Txt_DLL_ChoixAlarmeMode"
        Obj_Items(418, 0) = "Txt_DLL_AlarmeMode1"
        Obj_Items(418, 1) = "Txt_DLL_AlarmeMode2"
        Obj_Items(418, 2) = "Txt_DLL_AlarmeMode3"
        Obj_Items(418, 3) = "Txt_DLL_AlarmeMode4"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil1"), 419, 1676, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1668)
        Pointeurs(419) = UBound(Capteur)
        Traduc(419) = "Txt_DLL_AlarmeSeuil1"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 99999
        Obj.minimum = -99999
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_AlarmeSeuil2"), 420, 1680, typ_Mode.Read_Write, Obj, Me, Nothing, 796, 1668)
        Pointeurs(420) = UBound(Capteur)
        Traduc(420) = "Txt_DLL_AlarmeSeuil2"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_ChoixAlarmeTempo"), 421, 1684, typ_Mode.Read_Write, Obj, Me, Nothing, 0, 0, "Sec.")
        Pointeurs(421) = UBound(Capteur)
        Traduc(421) = "Txt_DLL_ChoixAlarmeTempo"


        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 9
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' Function 500 accepts whole values from 0 to 9 and is always Read_Write.
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_TxtIntegration"), 500, 2000, typ_Mode.Read_Write, Obj, Me, Nothing)
        Pointeurs(500) = UBound(Capteur)
        Traduc(500) = "Txt_DLL_TxtIntegration"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 8)
        Obj.maximum = 60
        Obj.minimum = 0
        Obj.decimalplaces = 0
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' The autozero delay is editable only when Gamme is Classe_300. For any other range the
        ' entry is still registered, with mode None.
        If Gamme = Struct_Gamme.Classe_300 Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, 2004, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_TempoAutozero"), 501, 2004, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(501) = UBound(Capteur)
        Traduc(501) = "Txt_DLL_TempoAutozero"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 1300
        Obj.minimum = -200
        Obj.decimalplaces = 0

        Obj2 = New System.Windows.Forms.NumericUpDown
        Obj2.font = New Font("Arial", 10)
        ' Obj2 holds the same span in Fahrenheit and is derived from Obj, so Obj's limits must be
        ' set first. For example, 1300 °C gives 1300 * 1.8 + 32 = 2372, and -200 °C gives -328.
        Obj2.maximum = Obj.maximum * 1.8 + 32
        Obj2.minimum = Obj.minimum * 1.8 + 32
        Obj2.decimalplaces = 0
        Obj2.tag = "°C"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        ' SQR alone decides the mode of each entry from 600 to 614. Numbers 601 and 607 to 609 are
        ' not registered at all.
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Compensation"), 600, 2400, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Compensation"), 600, 2400, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(600) = UBound(Capteur)
        Traduc(600) = "Txt_DLL_Temp_Compensation"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_SourceTemp1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceTemp2"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Type_compensation"), 602, 2408, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Temp_Type_compensation"), 602, 2408, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(602) = UBound(Capteur)
        Traduc(602) = "Txt_DLL_Temp_Type_compensation"
        Obj_Items(602, 0) = "Txt_DLL_SourceTemp1"
        Obj_Items(602, 1) = "Txt_DLL_SourceTemp2"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        ' Three sources, added in the same order as the three keys stored in Obj_Items(603, 0) to
        ' Obj_Items(603, 2).
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse2"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceVitesse3"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Moyen_Mesure"), 603, 2412, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Moyen_Mesure"), 603, 2412, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(603) = UBound(Capteur)
        Traduc(603) = "Txt_DLL_Moyen_Mesure"
        Obj_Items(603, 0) = "Txt_DLL_SourceVitesse1"
        Obj_Items(603, 1) = "Txt_DLL_SourceVitesse2"
        Obj_Items(603, 2) = "Txt_DLL_SourceVitesse3"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' Four decimals with a step of 0.0001 give a range of 0.0001 to 9.9999. The tag is the
        ' number 4, equal to decimalplaces, in the same way that 605 uses 3 and 613 uses 2.
        Obj.maximum = 9.9999
        Obj.minimum = 0.0001
        Obj.decimalplaces = 4
        Obj.increment = 0.0001
        Obj.tag = 4
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CV"), 604, 2416, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CV"), 604, 2416, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(604) = UBound(Capteur)
        Traduc(604) = "Txt_DLL_Coef_CV"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 2
        Obj.minimum = 0.2
        Obj.decimalplaces = 3
        Obj.increment = 0.001
        Obj.tag = 3
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CC"), 605, 2420, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CC"), 605, 2420, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(605) = UBound(Capteur)
        Traduc(605) = "Txt_DLL_Coef_CC"

        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_SourceGaine1"))
        Obj.items.Add(ReadResx("Txt_DLL_SourceGaine2"))
        ' The third item is added only when p_Type_Domaine is Pression, yet Obj_Items(606, 2) is
        ' filled either way. The key table therefore lists three choices while the combo holds two
        ' or three.
        If p_Type_Domaine = typ_Domaine.Pression Then Obj.items.Add(ReadResx("Txt_DLL_SourceGaine3"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Section"), 606, 2424, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Section"), 606, 2424, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(606) = UBound(Capteur)
        Traduc(606) = "Txt_DLL_Debit_Section"
        Obj_Items(606, 0) = "Txt_DLL_SourceGaine1"
        Obj_Items(606, 1) = "Txt_DLL_SourceGaine2"
        Obj_Items(606, 2) = "Txt_DLL_SourceGaine3"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' 118.11023622047244 is 3000 / 25.4. It is the same 0 to 3000 mm span as Obj2, expressed
        ' in inches. With no decimals the control displays it as 118.
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0

        Obj2 = New System.Windows.Forms.NumericUpDown
        Obj2.font = New Font("Arial", 10)
        ' Obj2 accepts 0 to 3000 with the tag "mm". Functions 611 and 612 repeat this same pair of
        ' controls with identical limits.
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Long"), 610, 2440, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Long"), 610, 2440, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(610) = UBound(Capteur)
        Traduc(610) = "Txt_DLL_Debit_Long"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0

        Obj2 = New System.Windows.Forms.NumericUpDown
        Obj2.font = New Font("Arial", 10)
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Larg"), 611, 2444, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Larg"), 611, 2444, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(611) = UBound(Capteur)
        Traduc(611) = "Txt_DLL_Debit_Larg"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        Obj.maximum = 118.11023622047244
        Obj.minimum = 0
        Obj.decimalplaces = 0

        Obj2 = New System.Windows.Forms.NumericUpDown
        Obj2.font = New Font("Arial", 10)
        Obj2.maximum = 3000
        Obj2.minimum = 0
        Obj2.decimalplaces = 0
        Obj2.tag = "mm"
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Dia"), 612, 2448, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Debit_Dia"), 612, 2448, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(612) = UBound(Capteur)
        Traduc(612) = "Txt_DLL_Debit_Dia"

        Obj = New System.Windows.Forms.NumericUpDown
        Obj.font = New Font("Arial", 10)
        ' The coefficient runs from 0.01 to 999.99 in steps of 0.01, and its tag 2 equals the two
        ' decimal places.
        Obj.maximum = 999.99
        Obj.minimum = 0.01
        Obj.decimalplaces = 2
        Obj.increment = 0.01
        Obj.tag = 2
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CD"), 613, 2452, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_Coef_CD"), 613, 2452, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(613) = UBound(Capteur)
        Traduc(613) = "Txt_DLL_Coef_CD"

        ' As with the unit combos, the following lines rely on Combo_UnitePression leaving the
        ' pressure-unit control in Obj before the font is set.
        Combo_UnitePression(Obj)
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If SQR Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_UnitePressionDebit"), 614, 2456, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_DLL_UnitePressionDebit"), 614, 2456, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(614) = UBound(Capteur)
        Traduc(614) = "Txt_DLL_UnitePressionDebit"

        Obj = New System.Windows.Forms.Label
        ' The Label starts with the tag "00-00-0000". The entry is filed under 701 in Traduc and
        ' Pointeurs while its constructor receives 1402, and its second number, 2804, is 701 × 4.
        Obj.tag = "00-00-0000"
        Obj.font = New Font("Arial", 10)
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_105_SPI"), 1402, 2804, typ_Mode.Read, Obj, Me, Nothing)
        Traduc(701) = "Txt_Fct_105_SPI"
        Pointeurs(701) = UBound(Capteur)

        ' The baud-rate combo is appended after entry 701, so it takes the last index in Capteur
        ' even though its number is 107. This is why code must reach it through Pointeurs(107).
        Obj = New System.Windows.Forms.ComboBox
        Obj.font = New Font("Arial", 10)
        Obj.items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_115200Bps"))
        ReDim Preserve Capteur(UBound(Capteur) + 1)
        If p_Modbus Then
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 107, 428, typ_Mode.Read_Write, Obj, Me, Nothing)
        Else
            Capteur(UBound(Capteur)) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 107, 428, typ_Mode.None, Obj, Me, Nothing)
        End If
        Pointeurs(107) = UBound(Capteur)
        Traduc(107) = "Txt_Fct_107"
        ' The six keys follow the order of the six items above, from 2400 to 115200 bit/s. Combo
        ' index 2 therefore corresponds to Obj_Items(107, 2), the 9600 key.
        Obj_Items(107, 0) = "Txt_DLL_2400Bps"
        Obj_Items(107, 1) = "Txt_DLL_4800Bps"
        Obj_Items(107, 2) = "Txt_DLL_9600Bps"
        Obj_Items(107, 3) = "Txt_DLL_19200Bps"
        Obj_Items(107, 4) = "Txt_DLL_38400Bps"
        Obj_Items(107, 5) = "Txt_DLL_115200Bps"


    End Sub


End Class
