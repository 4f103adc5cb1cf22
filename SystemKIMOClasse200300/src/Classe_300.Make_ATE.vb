' Builds, from scratch, the table of device functions for one conditioner type. Each entry pairs a
' translated title, a function number, a second number that is always four times the first, an
' access mode, and one or two late-bound Windows Forms controls. Entries are appended one at a
' time to Capteur. For each one, Pointeurs at the function number records its index in Capteur, so
' an entry can be found from its function number without searching. Traduc and Obj_Items keep,
' under the same function number, the resource keys used for the title and for the control's item
' texts. Access modes depend on Afficheur, p_Modbus and SoftVersion as they stand when the method
' runs, so those must be set before it is called.
Partial Public Class Classe_300

#Region "ADD STRUC FUNCTION A TOUS LES TYPES DE CONDITIONNEUR"

    ''' <summary>
    ''' Rebuilds the table in a fixed order: 27 entries, at indices 0 to 26. The Obj argument is
    ''' replaced before it is first read, so the value passed in has no effect; the parameter only
    ''' serves as a reusable variable typed Object. Because of that typing, members such as font,
    ''' maximum and items are resolved at run time rather than checked at compile time.
    ''' </summary>
    Private Sub Make_ATE(ByVal Obj As Object)

        ' On met zero dans CAPTEUR pour ne pas avoir les valeur de la DLL
        Capteur = Nothing

        'Txt_Fct_VersionSoft
        Obj = New System.Windows.Forms.Label()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ' ReDim Preserve on an array that is Nothing creates a new array, so the version-software
        ' entry always sits at index 0 and Pointeurs(3) becomes 0.
        ReDim Preserve Capteur(0)
        ' Function 3 is Read in every configuration, unlike the later entries whose mode follows
        ' the flags.
        Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_VersionSoft"), 3, 12, typ_Mode.Read, Obj, Me)
        ' Pointeurs is indexed by function number, not by position; Capteur.Length - 1 is the
        ' index of the entry just stored.
        Pointeurs(3) = Capteur.Length - 1
        Traduc(3) = "Txt_Fct_VersionSoft"

        'Nbr_of_Channels
        Obj = New System.Windows.Forms.NumericUpDown()
        ' The spinner allows whole numbers from 0 through 9.
        Obj.maximum = 9 ' VB6 TO VB NET
        Obj.minimum = 0 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ' ReDim Preserve Capteur(Capteur.Length) raises the upper bound to the old length, growing
        ' the array by exactly one and keeping the existing entries. With length 1 here, the array
        ' becomes length 2, the new entry lands at index 1, and Pointeurs(100) records 1. Every
        ' later block repeats this grow-then-fill step, so the order of the blocks fixes each
        ' entry's index.
        ReDim Preserve Capteur(Capteur.Length)
        ' With Afficheur False the channel-count entry gets typ_Mode.None; with it True the entry
        ' is Read_Write.
        If Not Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.None, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_100"), 100, 400, typ_Mode.Read_Write, Obj, Me)
        End If
        Pointeurs(100) = Capteur.Length - 1
        Traduc(100) = "Txt_Fct_100"

        'DLL_SerialNumber
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "00-00-0000" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        ' When Afficheur is True the serial-number entry is only Read, not Read_Write as most
        ' flag-dependent entries are.
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 101, 404, typ_Mode.Read, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_105"), 101, 404, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(101) = Capteur.Length - 1
        Traduc(101) = "Txt_Fct_105"

        'Txt_Fct_106
        Obj = New System.Windows.Forms.NumericUpDown()
        ' The upper limit follows SoftVersion converted to an integer: 15 gives a range of 1 to
        ' 32, while 16 or more gives 1 to 255.
        If (Convert.ToInt32(SoftVersion) >= 16) Then
            Obj.maximum = 255 ' VB6 TO VB NET
        Else
            Obj.maximum = 32 ' VB6 TO VB NET
        End If
        Obj.minimum = 1 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        ' Read_Write needs both flags True; And evaluates both operands, and any other combination
        ' leaves the entry at None.
        If (Afficheur And p_Modbus) Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 102, 408, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_106"), 102, 408, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(102) = Capteur.Length - 1
        Traduc(102) = "Txt_Fct_106"

        'Txt_Fct_107
        Obj = New System.Windows.Forms.ComboBox()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ' The six items are added in a fixed order, and Obj_Items(103, 0 to 5) below stores their
        ' resource keys in that same order. A selected index in the combo box therefore matches
        ' the same column in Obj_Items.
        Obj.items.Add(ReadResx("Txt_DLL_2400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_4800Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_9600Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_19200Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_38400Bps"))
        Obj.items.Add(ReadResx("Txt_DLL_115200Bps"))
        ReDim Preserve Capteur(Capteur.Length)
        ' Functions 103 and 104 depend only on p_Modbus; Afficheur plays no part in their mode.
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 103, 412, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_107"), 103, 412, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(103) = Capteur.Length - 1
        Traduc(103) = "Txt_Fct_107"
        ' The first index of Obj_Items is the function number and the second is the item position
        ' in the control.
        Obj_Items(103, 0) = "Txt_DLL_2400Bps"
        Obj_Items(103, 1) = "Txt_DLL_4800Bps"
        Obj_Items(103, 2) = "Txt_DLL_9600Bps"
        Obj_Items(103, 3) = "Txt_DLL_19200Bps"
        Obj_Items(103, 4) = "Txt_DLL_38400Bps"
        Obj_Items(103, 5) = "Txt_DLL_115200Bps"

        'Select_Modbus_ATT
        Obj = New System.Windows.Forms.RadioButton()
        ' Obj2 is declared once here and reused for every later radio pair; it is passed to
        ' Struc_Fonction as the extra control after Me.
        Dim Obj2 As Object = New System.Windows.Forms.RadioButton()
        Obj.text = ReadResx("Txt_DLL_ATT_Modbus")
        Obj2.text = ReadResx("Txt_DLL_ATT_Classic")
        ' This pair uses an 8-point font, while every other control in this method uses 10.
        Obj.font = New System.Drawing.Font("Arial", 8) ' VB6 TO VB NET
        Obj2.font = New System.Drawing.Font("Arial", 8) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If p_Modbus Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104_ATT"), 104, 416, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_Fct_104_ATT"), 104, 416, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(104) = Capteur.Length - 1
        Traduc(104) = "Txt_Fct_104_ATT"
        ' Column 0 holds the text key given to Obj and column 1 the key given to Obj2, matching
        ' the texts set above.
        Obj_Items(104, 0) = "Txt_DLL_ATT_Modbus"
        Obj_Items(104, 1) = "Txt_DLL_ATT_Classic"

        'Unite 1
        Combo_UniteATT(Obj, 200)
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' The last argument, 800, equals this entry's own second number. The channel 1 minimum
            ' and maximum entries below pass the same 800, and channels 2 and 3 pass 804 and 808,
            ' matching Unite 2 and Unite 3.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), 200, 800, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite1"), 200, 800, typ_Mode.None, Obj, Me, Nothing, 800)
        End If
        ' After the three channel-independent blocks and the version entry, this is index 6; Unite
        ' 2 and Unite 3 follow at 7 and 8.
        Pointeurs(200) = Capteur.Length - 1
        Traduc(200) = "Txt_DLL_Str_Unite1"

        'Unite 2
        Combo_UniteATT(Obj, 201)
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), 201, 804, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite2"), 201, 804, typ_Mode.None, Obj, Me, Nothing, 804)
        End If
        Pointeurs(201) = Capteur.Length - 1
        Traduc(201) = "Txt_DLL_Str_Unite2"

        'Unite 3
        Combo_UniteATT(Obj, 202)
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), 202, 808, typ_Mode.Read_Write, Obj, Me, Nothing, 808)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Str_Unite3"), 202, 808, typ_Mode.None, Obj, Me, Nothing, 808)
        End If
        Pointeurs(202) = Capteur.Length - 1
        Traduc(202) = "Txt_DLL_Str_Unite3"

        'Txt_DLL_Select_Channel1
        Obj = New System.Windows.Forms.RadioButton()
        Obj2 = New System.Windows.Forms.RadioButton()
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj2.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' Obj, the On button, is the main control and Obj2, the Off button, is the extra one.
            ' This entry is index 9, and functions 300 to 311 then take indices 9 to 20 in order.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel1"), 300, 1200, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel1"), 300, 1200, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(300) = Capteur.Length - 1
        Traduc(300) = "Txt_DLL_Select_Channel1"
        ' Index 0 is the On button (Obj) and index 1 is the Off button (Obj2). This
        ' matches the order of the texts set above.
        Obj_Items(300, 0) = "Txt_DLL_PositionOn"
        Obj_Items(300, 1) = "Txt_DLL_PositionOff"

        'Txt_DLL_Virgule_Position1
        Obj = New System.Windows.Forms.ComboBox()
        ' The item index equals the number of digits after the decimal point: 0 for "0", 1 for
        ' "0.0" and 2 for "0.00". These items are literal text rather than resource keys, and no
        ' Obj_Items row is filled for 301, 305 or 309.
        Obj.items.Add("0")
        Obj.items.Add("0.0")
        Obj.items.Add("0.00")
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' All three decimal-point entries share the title key Txt_DLL_Virgule_Position, so
            ' Traduc holds the same key under 301, 305 and 309.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), 301, 1204, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), 301, 1204, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(301) = Capteur.Length - 1
        Traduc(301) = "Txt_DLL_Virgule_Position"

        'Txt_DLL_Input_Mini1
        Obj = New System.Windows.Forms.NumericUpDown()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ' The range is -999 to 9999 in whole numbers, and Tag is set to "1" on all six minimum and
        ' maximum spinners.
        Obj.maximum = 9999 ' VB6 TO VB NET
        Obj.minimum = -999 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' The 800 ties this channel 1 bound to Unite 1's number; entries 302 and 303 both
            ' carry it.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini1"), 302, 1208, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini1"), 302, 1208, typ_Mode.None, Obj, Me, Nothing, 800)
        End If
        Pointeurs(302) = Capteur.Length - 1
        Traduc(302) = "Txt_DLL_Input_Mini1"

        'Txt_DLL_Input_Maxi1
        Obj = New System.Windows.Forms.NumericUpDown()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj.maximum = 9999 ' VB6 TO VB NET
        Obj.minimum = -999 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi1"), 303, 1212, typ_Mode.Read_Write, Obj, Me, Nothing, 800)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi1"), 303, 1212, typ_Mode.None, Obj, Me, Nothing, 800)
        End If
        Pointeurs(303) = Capteur.Length - 1
        Traduc(303) = "Txt_DLL_Input_Maxi1"

        'Txt_DLL_Select_Channel2
        Obj = New System.Windows.Forms.RadioButton()
        Obj2 = New System.Windows.Forms.RadioButton()
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj2.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel2"), 304, 1216, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel2"), 304, 1216, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(304) = Capteur.Length - 1
        Traduc(304) = "Txt_DLL_Select_Channel2"
        Obj_Items(304, 0) = "Txt_DLL_PositionOn"
        Obj_Items(304, 1) = "Txt_DLL_PositionOff"

        'Txt_DLL_Virgule_Position2
        Obj = New System.Windows.Forms.ComboBox()
        Obj.items.Add("0")
        Obj.items.Add("0.0")
        Obj.items.Add("0.00")
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), 305, 1220, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), 305, 1220, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(305) = Capteur.Length - 1
        Traduc(305) = "Txt_DLL_Virgule_Position"

        'Txt_DLL_Input_Mini2
        Obj = New System.Windows.Forms.NumericUpDown()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj.maximum = 9999 ' VB6 TO VB NET
        Obj.minimum = -999 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' The channel 2 bounds, 306 and 307, carry 804, the second number of Unite 2.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini2"), 306, 1224, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini2"), 306, 1224, typ_Mode.None, Obj, Me, Nothing, 804)
        End If
        Pointeurs(306) = Capteur.Length - 1
        Traduc(306) = "Txt_DLL_Input_Mini2"

        'Txt_DLL_Input_Maxi2
        Obj = New System.Windows.Forms.NumericUpDown()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj.maximum = 9999 ' VB6 TO VB NET
        Obj.minimum = -999 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi2"), 307, 1228, typ_Mode.Read_Write, Obj, Me, Nothing, 804)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi2"), 307, 1228, typ_Mode.None, Obj, Me, Nothing, 804)
        End If
        Pointeurs(307) = Capteur.Length - 1
        Traduc(307) = "Txt_DLL_Input_Maxi2"

        'Txt_DLL_Select_Channel3
        Obj = New System.Windows.Forms.RadioButton()
        Obj2 = New System.Windows.Forms.RadioButton()
        Obj.text = ReadResx("Txt_DLL_PositionOn")
        Obj2.text = ReadResx("Txt_DLL_PositionOff")
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj2.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel3"), 308, 1232, typ_Mode.Read_Write, Obj, Me, Obj2)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Select_Channel3"), 308, 1232, typ_Mode.None, Obj, Me, Obj2)
        End If
        Pointeurs(308) = Capteur.Length - 1
        Traduc(308) = "Txt_DLL_Select_Channel3"
        Obj_Items(308, 0) = "Txt_DLL_PositionOn"
        Obj_Items(308, 1) = "Txt_DLL_PositionOff"

        'Txt_DLL_Virgule_Position3
        Obj = New System.Windows.Forms.ComboBox()
        Obj.items.Add("0")
        Obj.items.Add("0.0")
        Obj.items.Add("0.00")
        Obj.font = New System.Drawing.Font("Arial", 10)
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), 309, 1236, typ_Mode.Read_Write, Obj, Me)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Virgule_Position"), 309, 1236, typ_Mode.None, Obj, Me)
        End If
        Pointeurs(309) = Capteur.Length - 1
        Traduc(309) = "Txt_DLL_Virgule_Position"

        'Txt_DLL_Input_Mini3
        Obj = New System.Windows.Forms.NumericUpDown()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj.maximum = 9999 ' VB6 TO VB NET
        Obj.minimum = -999 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            ' The channel 3 bounds, 310 and 311, carry 808, the second number of Unite 3.
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini3"), 310, 1240, typ_Mode.Read_Write, Obj, Me, Nothing, 808)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Mini3"), 310, 1240, typ_Mode.None, Obj, Me, Nothing, 808)
        End If
        Pointeurs(310) = Capteur.Length - 1
        Traduc(310) = "Txt_DLL_Input_Mini3"

        'Txt_DLL_Input_Maxi3
        Obj = New System.Windows.Forms.NumericUpDown()
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        Obj.maximum = 9999 ' VB6 TO VB NET
        Obj.minimum = -999 ' VB6 TO VB NET
        Obj.decimalplaces = 0 ' VB6 TO VB NET
        Obj.tag = "1"
        ReDim Preserve Capteur(Capteur.Length)
        If Afficheur Then
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi3"), 311, 1244, typ_Mode.Read_Write, Obj, Me, Nothing, 808)
        Else
            Capteur(Capteur.Length - 1) = New Struc_Fonction(ReadResx("Txt_DLL_Input_Maxi3"), 311, 1244, typ_Mode.None, Obj, Me, Nothing, 808)
        End If
        Pointeurs(311) = Capteur.Length - 1
        Traduc(311) = "Txt_DLL_Input_Maxi3"

        'Label
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "0" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        ' Entries 700 to 705 are Read_Write regardless of the flags. They carry the literal title
        ' "aaa" instead of a resource lookup and get no Traduc entry. Their second numbers run
        ' from 2800 to 2820 in steps of 4, and they take indices 21 to 26.
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", 700, 2800, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(700) = Capteur.Length - 1

        'Label
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "0" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", 701, 2804, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(701) = Capteur.Length - 1

        'Label
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "0" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", 702, 2808, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(702) = Capteur.Length - 1

        'Label
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "0" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", 703, 2812, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(703) = Capteur.Length - 1

        'Label
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "0" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        ' Like the other five labels in this group, this one starts with Tag "0" and has no item
        ' keys in Obj_Items.
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", 704, 2816, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(704) = Capteur.Length - 1

        'Label
        Obj = New System.Windows.Forms.Label()
        Obj.tag = "0" ' VB6 TO VB NET
        Obj.font = New System.Drawing.Font("Arial", 10) ' VB6 TO VB NET
        ReDim Preserve Capteur(Capteur.Length)
        ' This last entry lands at index 26, so Capteur.Length is 27 when the method returns, and
        ' Pointeurs(705) holds 26.
        Capteur(Capteur.Length - 1) = New Struc_Fonction("aaa", 705, 2820, typ_Mode.Read_Write, Obj, Me)
        Pointeurs(705) = Capteur.Length - 1

    End Sub


#End Region

End Class
