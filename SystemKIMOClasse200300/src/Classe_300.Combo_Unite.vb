' Builds a new ComboBox of measurement units whose items depend on the product range (p_Gamme),
' the measurement domain (p_Type_Domaine), the Designation string and the SQR flag. Unit symbols
' are added as literal text, and localizable entries are read through ReadResx. When Nbr is zero
' or more, the resource key of each localized entry is also stored in row Nbr of Obj_Items, at the
' column equal to that entry's index in the list, so a combo position can be mapped back to its
' key. The new control reaches the caller only through the ByRef Obj parameter, because the
' function never sets a return value.
Imports System.Math
Imports System.Resources
Imports System.Windows.Forms

Partial Public Class Classe_300


    ''' <summary>
    ''' Combobox de l'unite
    ''' </summary>
    Private Function Combo_Unite(ByRef Obj As Object, Optional ByVal Nbr As Integer = -1)

        ' Whatever object the caller passed in Obj is replaced by this fresh, empty control.
        Obj = New System.Windows.Forms.ComboBox

        ' If p_Gamme matches neither range, the combo stays empty and Obj_Items is left unchanged.
        If p_Gamme = Struct_Gamme.Classe_300 Then

            If p_Type_Domaine = typ_Domaine.Pression Then

                ' Column 0 matches item index 0, the "off" entry, which every filled branch adds
                ' first.
                If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                Obj.Items.Add("Pa")
                Obj.Items.Add("mmH2O")
                Obj.Items.Add("inWg")
                Obj.Items.Add("mbar")
                ' Only CP304 gets mmHg, which shifts every later item by one, so °C moves from
                ' index 5 to 6.
                If Designation = "CP304" Then Obj.Items.Add("mmHg")
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")
                ' When SQR is set, the flow and velocity units are appended after the temperature
                ' units.
                If SQR Then
                    Obj.Items.Add("m/s")
                    Obj.Items.Add("fpm")
                    Obj.Items.Add("m3/h")
                    Obj.Items.Add("L/s")
                    Obj.Items.Add("cfm")
                    Obj.Items.Add("m3/s")
                End If

            ElseIf p_Type_Domaine = typ_Domaine.Temperature Then

                If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")

            ElseIf p_Type_Domaine = typ_Domaine.Vitesse Then

                If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                Obj.Items.Add("m/s")
                Obj.Items.Add("fpm")
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")
                Obj.Items.Add("m3/h")
                Obj.Items.Add("L/s")
                Obj.Items.Add("cfm")
                Obj.Items.Add("m3/s")

            Else

                ' Any domain other than Pression, Temperature or Vitesse lands here. Indices 1 to
                ' 3 hold °C, °F and %HR, so the first info key goes to column 4, which matches its
                ' list position.
                If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")
                Obj.Items.Add("%HR")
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

            End If

        ElseIf p_Gamme = Struct_Gamme.Classe_200 Then

            ' In range 200, only Pression, Hygrometrie and Vitesse fill the list. Any other domain
            ' leaves the combo empty.
            If p_Type_Domaine = typ_Domaine.Pression Then

                ' CP201 and CP202 get the Pa/mmH2O set. Every other designation gets mbar, inWg,
                ' KPa, PSI and mmHg, always six items including "off".
                If Designation = "CP201" Or Designation = "CP202" Then

                    If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                    Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                    Obj.Items.Add("Pa")
                    Obj.Items.Add("mmH2O")
                    Obj.Items.Add("inWg")
                    Obj.Items.Add("mbar")
                    Obj.Items.Add("mmHg")

                Else

                    If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                    Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                    Obj.Items.Add("mbar")
                    Obj.Items.Add("inWg")
                    Obj.Items.Add("KPa")
                    Obj.Items.Add("PSI")
                    Obj.Items.Add("mmHg")
                End If
                ' SQR applies to both pressure sets, so the flow units always start at index 6.
                If SQR Then
                    Obj.Items.Add("m/s")
                    Obj.Items.Add("fpm")
                    Obj.Items.Add("m3/h")
                    Obj.Items.Add("L/s")
                    Obj.Items.Add("cfm")
                    Obj.Items.Add("m3/s")
                End If
            ElseIf p_Type_Domaine = typ_Domaine.Hygrometrie Then

                If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")
                Obj.Items.Add("%HR")
                If Nbr >= 0 Then Obj_Items(Nbr, 4) = "Txt_DLL_Unite_Info_1"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Info_1"))
                If Nbr >= 0 Then Obj_Items(Nbr, 5) = "Txt_DLL_Unite_Info_2"
                ' Unlike range 300, the displayed text gets a unit prefix, while Obj_Items keeps
                ' only the bare resource key.
                Obj.Items.Add("°C " & ReadResx("Txt_DLL_Unite_Info_2"))
                If Nbr >= 0 Then Obj_Items(Nbr, 6) = "Txt_DLL_Unite_Info_22"
                Obj.Items.Add("°F " & ReadResx("Txt_DLL_Unite_Info_22"))
                If Nbr >= 0 Then Obj_Items(Nbr, 7) = "Txt_DLL_Unite_Info_3"
                Obj.Items.Add("°C " & ReadResx("Txt_DLL_Unite_Info_3"))
                If Nbr >= 0 Then Obj_Items(Nbr, 8) = "Txt_DLL_Unite_Info_32"
                Obj.Items.Add("°F " & ReadResx("Txt_DLL_Unite_Info_32"))
                If Nbr >= 0 Then Obj_Items(Nbr, 9) = "Txt_DLL_Unite_Info_4"
                Obj.Items.Add("KJ/Kg " & ReadResx("Txt_DLL_Unite_Info_4"))
            ElseIf p_Type_Domaine = typ_Domaine.Vitesse Then

                ' This list matches the range 300 Vitesse list item for item, and only index 0 is
                ' recorded.
                If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
                Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
                Obj.Items.Add("m/s")
                Obj.Items.Add("fpm")
                Obj.Items.Add("°C")
                Obj.Items.Add("°F")
                Obj.Items.Add("m3/h")
                Obj.Items.Add("L/s")
                Obj.Items.Add("cfm")
                Obj.Items.Add("m3/s")
            End If
        End If

    End Function

End Class
