' Builds ComboBox lists of measurement unit names. Each function hands its list back through the
' ByRef argument and replaces whatever Obj held before. The units offered depend on state shared
' by the class: the range in p_Gamme, the domain in p_Type_Domaine, the Designation text and the
' SQR flag. Entries whose text comes from ReadResx are localized. When Nbr is zero or more, the
' resource key of such an entry is also written into Obj_Items at row Nbr.
#Region "Imports"
Imports System
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.OleDb


#End Region
Partial Public Class Classe_300
    'Version 2_0_3
    '---------------------------------------------------------
    'Attributs
    '---------------------------------------------------------
#Region "Attributs"

#End Region

    ''' <summary>
    ''' The list is left empty unless the range is Classe_300 or Classe_CPA_THA, or it is Classe_200
    ''' in the pressure domain.
    ''' </summary>
    Private Function Combo_UnitePression(ByRef Obj)
        Obj = New System.Windows.Forms.ComboBox

        If p_Gamme = Struct_Gamme.Classe_300 Or p_Gamme = Struct_Gamme.Classe_CPA_THA Then
            Obj.items.Add("Pa")
            Obj.items.Add("mmH2O")
            Obj.items.Add("inWg")
            Obj.items.Add("mbar")

            ' CP304 must match Designation exactly, but CPA304 matches anywhere in it and ignores
            ' case, so "xcpa304" also gets mmHg.
            If Designation = "CP304" Or InStr(Designation, "CPA304", CompareMethod.Text) > 0 Then
                Obj.items.Add("mmHg")
            End If

        ElseIf p_Gamme = Struct_Gamme.Classe_200 AndAlso p_Type_Domaine = typ_Domaine.Pression Then
            ' Only CP201 and CP202 get Pa and mmH2O. Every other Classe_200 pressure model gets
            ' KPa and PSI instead, in a different order.
            If Designation = "CP201" Or Designation = "CP202" Then
                Obj.items.Add("Pa")
                Obj.items.Add("mmH2O")
                Obj.items.Add("inWg")
                Obj.items.Add("mbar")
                Obj.items.Add("mmHg")
            Else
                Obj.items.Add("mbar")
                Obj.items.Add("inWg")
                Obj.items.Add("KPa")
                Obj.items.Add("PSI")
                Obj.items.Add("mmHg")
            End If

        End If
    End Function

    ' Propriétés Combo
    '*****************
    '***************************
    Private Function Combo_UniteATT(ByRef Obj As Object, Optional ByVal Nbr As Integer = -1)
        Obj = New ComboBox
        Obj.items.Add("m/s")
        Obj.items.Add("fpm")
        Obj.items.Add("m3/h")
        Obj.items.Add("L/s")
        Obj.items.Add("cfm")
        Obj.items.Add("m3/s")
        Obj.items.Add("°C")
        Obj.items.Add("°F")
        Obj.items.Add("%HR")
        Obj.items.Add("PSI")
        Obj.items.Add("Pa")
        Obj.items.Add("mmH2O")
        Obj.items.Add("inWg")
        Obj.items.Add("KPa")
        Obj.items.Add("mmHg")
        Obj.items.Add("mbar")

        Obj.items.Add("g/Kg")
        Obj.items.Add("°C (Td)")
        Obj.items.Add("°F (Td)")
        Obj.items.Add("°C (Tw)")
        Obj.items.Add("°F (Tw)")
        Obj.items.Add("KJ/Kg")

        ' The 22 fixed units above take indexes 0 to 21, so this localized entry lands at index
        ' 22, which is the same number as the Obj_Items column written below.
        Obj.items.Add(ReadResx("Txt_DLL_Unite_Conf"))
        If Nbr >= 0 Then
            Obj_Items(Nbr, 22) = "Txt_DLL_Unite_Conf"  ' Unit
        End If

    End Function
    '************************
    Private Function Combo_UniteCPE(ByRef Obj)
        Obj = New ComboBox
        Obj.items.Add("Pa")
        Obj.items.Add("mmH2O")
        Obj.items.Add("inWg")
        Obj.items.Add("mbar")

    End Function



    Private Function Combo_Unite_CPA_THA(ByRef Obj As Object, Optional ByVal Nbr As Integer = -1)
        '==============================================================
        'version 2_0_3
        Obj = New ComboBox
        ' Both branches put the localized entry at index 0 first and record its key in column 0.
        If p_Type_Domaine = typ_Domaine.Pression Then
            If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
            Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))
            Obj.Items.Add("Pa")
            Obj.Items.Add("mmH2O")
            Obj.Items.Add("inWg")
            Obj.Items.Add("mbar")
            If InStr(Designation, "CPA304", CompareMethod.Text) > 0 Then
                Obj.Items.Add("mmHg")
            End If
            ' Velocity and flow units are offered only when SQR is set, after the pressure units.
            If SQR Then
                Obj.Items.Add("m/s")
                Obj.Items.Add("fpm")
                Obj.Items.Add("m3/h")
                Obj.Items.Add("L/s")
                Obj.Items.Add("cfm")
                Obj.Items.Add("m3/s")
            End If
        Else
            If Nbr >= 0 Then Obj_Items(Nbr, 0) = "Txt_DLL_Unite_Off"
            Obj.Items.Add(ReadResx("Txt_DLL_Unite_Off"))

            ' gamme cpa-th
            Obj.Items.Add("°C")
            Obj.Items.Add("°F")
            Obj.Items.Add("%HR")

            ' The off entry sits at index 0 and °C, °F and %HR take indexes 1 to 3, so these six
            ' localized entries land at indexes 4 to 9. Each key is stored in the column equal to
            ' its item index. Columns 1 to 3 are not written here.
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

    End Function

End Class
