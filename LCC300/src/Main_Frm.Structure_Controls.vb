' Configures the form for the connected instrument by giving each GB control's Tag a code string,
' or an empty string, and by showing or hiding the twelve PictureLCD controls, all inside
' Structure_Controls. The branch is chosen by substring tests on NG.Designation in a fixed order:
' CPE, then AT, then HTP, then a general branch. The first match wins. Within a branch,
' NG.SoftVersion, NG.Type_Domaine, NG.Gamme and NG.Only220V switch single tags between a code and
' an empty string. The method only writes control properties and reads back nothing it sets.
Imports System.IO.Ports
Imports System.Drawing.Drawing2D
Imports System.KIMO.Classe_200_300.Classe_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every GB control is assigned in each branch except the AT branch, which never touches GB306
    ''' to GB309. After that branch, those four keep whatever Tag they held before the call.
    ''' </summary>
    Private Sub Structure_Controls()

        ' InStr returns the 1-based position of the text, or 0 when it is absent.
        ' CompareMethod.Text makes the match case-insensitive. Because this test runs first, a
        ' designation containing both CPE and AT is handled here.
        If InStr(NG.Designation, "CPE", CompareMethod.Text) > 0 Then
            ' Hides all twelve LCD pictures. Only the AT branch shows them.
            PictureLCD1.Visible = False
            PictureLCD2.Visible = False
            PictureLCD3.Visible = False
            PictureLCD4.Visible = False
            PictureLCD5.Visible = False
            PictureLCD6.Visible = False
            PictureLCD7.Visible = False
            PictureLCD8.Visible = False
            PictureLCD9.Visible = False
            PictureLCD10.Visible = False
            PictureLCD11.Visible = False
            PictureLCD12.Visible = False
            ' Codes here do not follow the control numbers. GB103 gets 101, GB105 gets 102, GB106
            ' gets 103 and GB107 gets 104, while the skipped controls get an empty string.
            GB100.Tag = "100"  ' Label Instrument
            GB101.Tag = ""
            GB102.Tag = ""
            GB103.Tag = "101"  'Niveau batterie
            GB104.Tag = ""
            GB105.Tag = "102" ' Indice Signal
            GB106.Tag = "103"  ' Repere
            GB107.Tag = "104" ' Code acces                mise en service le 26/09/17 utilisée pour les rapports et versions antérieures à la V21.02
            GB200.Tag = "200" 'Stokage log valeurs instantanée
            GB201.Tag = ""
            GB202.Tag = ""
            GB203.Tag = ""
            GB301.Tag = "301"
            GB302.Tag = "302"
            GB304.Tag = ""
            GB317.Tag = ""
            GB305.Tag = ""
            GB310.Tag = ""
            GB311.Tag = ""
            GB312.Tag = ""
            GB313.Tag = ""
            GB314.Tag = ""
            GB315.Tag = ""
            GB316.Tag = ""
            ' Convert.ToInt32 turns SoftVersion into an integer. At version 15 or above, GB306 to
            ' GB309 get codes 303 to 306. At version 14 they are emptied. If the conversion
            ' throws, the method stops with the earlier tags already set.
            If Convert.ToInt32(NG.SoftVersion) >= 15 Then
                GB306.Tag = "303"
                GB307.Tag = "304"
                GB308.Tag = "305"
                GB309.Tag = "306"
            Else
                GB306.Tag = ""
                GB307.Tag = ""
                GB308.Tag = ""
                GB309.Tag = ""
            End If
            ' Codes 400 to 417 are handed out in sequence. GB402, GB407, GB412 and GB417 are
            ' emptied, so from GB403 on each code sits one or more below its control number.
            GB400.Tag = "400" ' Definition des canaux
            GB401.Tag = "401"
            GB402.Tag = ""
            GB403.Tag = "402"
            GB404.Tag = "403"
            GB405.Tag = "404"
            GB406.Tag = "405"
            GB407.Tag = ""
            GB408.Tag = "406"
            GB409.Tag = "407"
            GB410.Tag = "408"
            GB411.Tag = "409"
            GB412.Tag = ""
            GB413.Tag = "410"
            GB414.Tag = "411"
            GB415.Tag = "412"
            GB416.Tag = "413"
            GB417.Tag = ""
            GB418.Tag = "414"
            GB419.Tag = "415"
            GB420.Tag = "416"
            GB421.Tag = "417"
            GB500.Tag = "500" 'ETAT ALARME canal
            GB501.Tag = "501"
            GB502.Tag = ""
            GB600.Tag = ""
            GB602.Tag = ""
            GB603.Tag = ""
            GB604.Tag = ""
            GB605.Tag = ""
            GB606.Tag = ""
            GB607.Tag = ""
            GB608.Tag = ""
            GB609.Tag = ""
            GB613.Tag = "" 'heure DO 
            GB614.Tag = ""
            ' GB701 gets 1402, as in the HTP branch. The general branch gives it 1402 only for
            ' certain designations and ranges.
            GB701.Tag = "1402"

        ElseIf InStr(NG.Designation, "AT", CompareMethod.Text) > 0 Then

            ' This branch is the only one that shows the LCD pictures. It is reached by any
            ' designation containing AT in any case that did not contain CPE.
            PictureLCD1.Visible = True
            PictureLCD2.Visible = True
            PictureLCD3.Visible = True
            PictureLCD4.Visible = True
            PictureLCD5.Visible = True
            PictureLCD6.Visible = True
            PictureLCD7.Visible = True
            PictureLCD8.Visible = True
            PictureLCD9.Visible = True
            PictureLCD10.Visible = True
            PictureLCD11.Visible = True
            PictureLCD12.Visible = True
            GB100.Tag = "100"  ' Label Instrument
            GB101.Tag = ""
            GB102.Tag = ""
            GB103.Tag = ""
            ' GB104 is emptied here, then set to 104 a few lines below. The later assignment wins,
            ' so GB104 ends with 104.
            GB104.Tag = ""
            GB105.Tag = "101" 'Niveau batterie
            GB106.Tag = "102" ' Indice Signal
            GB107.Tag = "103"  ' Code acces
            GB104.Tag = "104"  ' Repere
            GB200.Tag = "200" 'Stokage log valeurs instantanée
            GB201.Tag = "201"
            GB202.Tag = "202"
            GB203.Tag = "" 'heure
            ' Codes 300 to 311 are spread over controls taken out of numeric order (GB310, GB311,
            ' GB301, GB302, GB312 and so on). The code, not the control number, gives the
            ' sequence.
            GB310.Tag = "300"
            GB311.Tag = "301"
            GB301.Tag = "302"
            GB302.Tag = "303"
            GB312.Tag = "304"
            GB313.Tag = "305"
            GB304.Tag = "306"
            GB305.Tag = "307"
            GB314.Tag = "308"
            GB315.Tag = "309"
            GB316.Tag = "310"
            GB317.Tag = "311"
            ' In this branch every channel, alarm and 600-range control is emptied, and so is
            ' GB701.
            GB400.Tag = ""
            GB401.Tag = "" 'nbre de canaux
            GB402.Tag = ""
            GB403.Tag = ""
            GB404.Tag = ""
            GB405.Tag = ""
            GB406.Tag = ""
            GB407.Tag = ""
            GB408.Tag = ""
            GB409.Tag = ""
            GB410.Tag = ""
            GB411.Tag = ""
            GB412.Tag = ""
            GB413.Tag = ""
            GB414.Tag = ""
            GB415.Tag = ""
            GB416.Tag = ""
            GB417.Tag = ""
            GB418.Tag = ""
            GB419.Tag = ""
            GB420.Tag = ""
            GB421.Tag = ""
            GB500.Tag = "" 'ETAT ALARME canal
            GB501.Tag = ""
            GB502.Tag = ""
            GB600.Tag = ""
            GB602.Tag = "" 'heure DO 
            GB603.Tag = ""
            GB604.Tag = ""
            GB605.Tag = ""
            GB606.Tag = ""
            GB607.Tag = ""
            GB608.Tag = ""
            GB609.Tag = ""
            GB613.Tag = ""
            GB614.Tag = ""
            GB701.Tag = ""
        ElseIf InStr(NG.Designation, "HTP", CompareMethod.Text) > 0 Then
            ' The HTP branch hides the LCD pictures. It gives each control in the 100, 200 and 400
            ' ranges its own number as its code. In the 300 range, only GB301, GB302, GB304 and
            ' GB305 get codes.
            PictureLCD1.Visible = False
            PictureLCD2.Visible = False
            PictureLCD3.Visible = False
            PictureLCD4.Visible = False
            PictureLCD5.Visible = False
            PictureLCD6.Visible = False
            PictureLCD7.Visible = False
            PictureLCD8.Visible = False
            PictureLCD9.Visible = False
            PictureLCD10.Visible = False
            PictureLCD11.Visible = False
            PictureLCD12.Visible = False
            GB100.Tag = "100"  ' Label Instrument
            GB101.Tag = "101" 'Niveau batterie
            GB102.Tag = "102" ' Indice Signal
            GB103.Tag = "103"  ' Repere
            GB104.Tag = "104" ' Code acces  
            GB105.Tag = "105"
            GB106.Tag = "106"
            GB107.Tag = "107"
            GB200.Tag = "200" 'Stokage log valeurs instantanée
            GB201.Tag = "201"
            GB202.Tag = "202"
            GB203.Tag = "203"
            GB301.Tag = "301"
            GB302.Tag = "302"
            GB304.Tag = "304"
            GB305.Tag = "305"
            GB310.Tag = ""
            GB311.Tag = ""
            GB312.Tag = ""
            GB313.Tag = ""
            GB314.Tag = ""
            GB315.Tag = ""
            GB316.Tag = ""
            GB317.Tag = ""
            GB306.Tag = ""
            GB307.Tag = ""
            GB308.Tag = ""
            GB309.Tag = ""
            GB400.Tag = "400" ' Definition des canaux
            GB401.Tag = "401"
            GB402.Tag = "402"
            GB403.Tag = "403"
            GB404.Tag = "404"
            GB405.Tag = "405"
            GB406.Tag = "406"
            GB407.Tag = "407"
            GB408.Tag = "408"
            GB409.Tag = "409"
            GB410.Tag = "410"
            GB411.Tag = "411"
            GB412.Tag = "412"
            GB413.Tag = "413"
            GB414.Tag = "414"
            GB415.Tag = "415"
            GB416.Tag = "416"
            GB417.Tag = "417"
            GB418.Tag = "418"
            GB419.Tag = "419"
            GB420.Tag = "420"
            GB421.Tag = "421"
            GB500.Tag = "500" 'ETAT ALARME canal
            GB501.Tag = "501"

            ' GB502 takes 503 here. This is the only branch that gives GB502 a non-empty code.
            GB502.Tag = "503"
            GB600.Tag = ""
            GB602.Tag = "" 'heure DO
            GB603.Tag = ""
            GB604.Tag = ""
            GB605.Tag = ""
            GB606.Tag = ""
            GB607.Tag = ""
            GB608.Tag = ""
            GB609.Tag = ""
            GB613.Tag = ""
            GB614.Tag = ""
            GB701.Tag = "1402"

        Else

            ' The general branch covers every designation not matched above.
            PictureLCD1.Visible = False
            PictureLCD2.Visible = False
            PictureLCD3.Visible = False
            PictureLCD4.Visible = False
            PictureLCD5.Visible = False
            PictureLCD6.Visible = False
            PictureLCD7.Visible = False
            PictureLCD8.Visible = False
            PictureLCD9.Visible = False
            PictureLCD10.Visible = False
            PictureLCD11.Visible = False
            PictureLCD12.Visible = False

            ' Or here evaluates both InStr tests. CPA or THA designations get codes only on GB100
            ' to GB104, while all others also get 105 to 107.
            If InStr(NG.Designation, "CPA", CompareMethod.Text) > 0 Or InStr(NG.Designation, "THA", CompareMethod.Text) > 0 Then
                GB100.Tag = "100"  ' Label Instrument : ID
                GB101.Tag = "101" 'Niveau batterie
                GB102.Tag = "102" ' Indice Signal
                GB103.Tag = "103"  ' Repere
                GB104.Tag = "104" ' Code acces        
                GB105.Tag = ""
                GB106.Tag = ""
                GB107.Tag = ""
            Else
                GB100.Tag = "100"  ' Label Instrument : ID
                GB101.Tag = "101" 'Niveau batterie
                GB102.Tag = "102" ' Indice Signal
                GB103.Tag = "103"  ' Repere
                GB104.Tag = "104" ' Code acces        
                GB105.Tag = "105"
                GB106.Tag = "106"
                GB107.Tag = "107"
            End If

            ' These 200- and 300-range assignments are the same for every designation in this
            ' branch. GB310 to GB317 are always emptied here.
            GB200.Tag = "200" 'Stokage log valeurs instantanée
            GB201.Tag = "201"
            GB202.Tag = "202"
            GB203.Tag = "203"
            GB301.Tag = "301"
            GB302.Tag = "302"
            GB304.Tag = "304"
            GB305.Tag = "305"
            GB310.Tag = ""
            GB311.Tag = ""
            GB312.Tag = ""
            GB313.Tag = ""
            GB314.Tag = ""
            GB315.Tag = ""
            GB316.Tag = ""
            GB317.Tag = ""

            ' GB306 to GB309 get codes only for pressure instruments that pass one version
            ' threshold: CPA from version 11, CP3 from 17, or CP2 from 18. For example, a CP3 at
            ' version 16 falls through to the empty assignments.
            If NG.Type_Domaine = typ_Domaine.Pression Then
                ' And does not short-circuit, so SoftVersion is converted even when CPA is absent
                ' from the designation.
                If InStr(NG.Designation, "CPA", CompareMethod.Text) > 0 And Convert.ToInt32(NG.SoftVersion) >= 11 Then
                    GB306.Tag = "306" '=1024 for SP cmd 44 conversion des valeurs analog en °C
                    GB307.Tag = "307" ' =1025 for SP cmd 45 conversion des valeurs analog en °C
                    GB308.Tag = "308" ' =1026 for SP cmd 46 Offset (-10000.00...10000.00)
                    GB309.Tag = "309" ' =1027 for SP cmd 47 Offset (-10000.00...10000.00)
                ElseIf (InStr(NG.Designation, "CP3", CompareMethod.Text) > 0 And Convert.ToInt32(NG.SoftVersion) >= 17) Then
                    GB306.Tag = "306" '=1024 for SP cmd 44 conversion des valeurs analog en °C
                    GB307.Tag = "307" ' =1025 for SP cmd 45 conversion des valeurs analog en °C
                    GB308.Tag = "308" ' =1026 for SP cmd 46 Offset (-10000.00...10000.00)
                    GB309.Tag = "309" ' =1027 for SP cmd 47 Offset (-10000.00...10000.00)
                ElseIf (InStr(NG.Designation, "CP2", CompareMethod.Text) > 0 And Convert.ToInt32(NG.SoftVersion) >= 18) Then
                    GB306.Tag = "306" '=1024 for SP cmd 44 conversion des valeurs analog en °C
                    GB307.Tag = "307" ' =1025 for SP cmd 45 conversion des valeurs analog en °C
                    GB308.Tag = "308" ' =1026 for SP cmd 46 Offset (-10000.00...10000.00)
                    GB309.Tag = "309" ' =1027 for SP cmd 47 Offset (-10000.00...10000.00)
                Else
                    GB306.Tag = ""
                    GB307.Tag = ""
                    GB308.Tag = ""
                    GB309.Tag = ""
                End If
            Else
                GB306.Tag = ""
                GB307.Tag = ""
                GB308.Tag = ""
                GB309.Tag = ""
            End If

            ' GB400 to GB411 always carry their own numbers in this branch. The next test decides
            ' GB412 to GB421.
            GB400.Tag = "400" ' Definition des canaux
            GB401.Tag = "401"
            GB402.Tag = "402"
            GB403.Tag = "403"
            GB404.Tag = "404"
            GB405.Tag = "405"
            GB406.Tag = "406"
            GB407.Tag = "407"
            GB408.Tag = "408"
            GB409.Tag = "409"
            GB410.Tag = "410"
            GB411.Tag = "411"
            ' When the range is Classe_CPA_THA and Only220V is True, the ten controls GB412 to
            ' GB421 are emptied. Otherwise each gets its own number.
            If NG.Gamme = Struct_Gamme.Classe_CPA_THA And NG.Only220V = True Then
                GB412.Tag = ""
                GB413.Tag = ""
                GB414.Tag = ""
                GB415.Tag = ""
                GB416.Tag = ""
                GB417.Tag = ""
                GB418.Tag = ""
                GB419.Tag = ""
                GB420.Tag = ""
                GB421.Tag = ""
            Else
                GB412.Tag = "412"
                GB413.Tag = "413"
                GB414.Tag = "414"
                GB415.Tag = "415"
                GB416.Tag = "416"
                GB417.Tag = "417"
                GB418.Tag = "418"
                GB419.Tag = "419"
                GB420.Tag = "420"
                GB421.Tag = "421"
            End If

            ' GB500, GB501 and GB502 are set to defaults first, and the domain checks below may
            ' override them. Moving these lines after the checks would undo those overrides.
            GB500.Tag = "500" 'ETAT ALARME canal
            GB501.Tag = "501"
            GB502.Tag = ""
            If NG.Type_Domaine = typ_Domaine.Hygrometrie Then
                ' This InStr has no CompareMethod, so it follows the Option Compare setting in
                ' effect. The two positions are combined with bitwise Or, and a nonzero result
                ' counts as True. For example, TH2 found at position 1 gives 1 Or 0 = 1 and enters
                ' the block, while neither found gives 0.
                If InStr(NG.Designation, "TH2") Or InStr(NG.Designation, "TH3") Then
                    ' The test is strictly greater than 15, so at version 15 GB501 keeps 501, and
                    ' at 16 it becomes 502.
                    If Convert.ToInt32(NG.SoftVersion) > 15 Then
                        GB501.Tag = "502"
                    End If
                ElseIf InStr(NG.Designation, "THA") Then
                    GB501.Tag = "502"
                End If
            ElseIf NG.Type_Domaine = typ_Domaine.Temperature Then
                ' For temperature instruments the alarm code moves down: GB500 takes 501 and GB501
                ' is emptied. Other domains keep 500 and 501.
                GB500.Tag = "501"
                GB501.Tag = ""
            End If

            GB600.Tag = "600"
            ' CPA and THA designations leave GB602 empty. All other designations in this branch
            ' get 602.
            If InStr(NG.Designation, "CPA", CompareMethod.Text) > 0 Or InStr(NG.Designation, "THA", CompareMethod.Text) > 0 Then
                GB602.Tag = ""
            Else
                GB602.Tag = "602"
            End If

            GB603.Tag = "603"
            GB604.Tag = "604"
            GB605.Tag = "605"
            GB606.Tag = "606"
            ' From GB607 the codes jump to 610, 611 and 612, so GB607 to GB609 do not carry their
            ' own numbers. GB613 and GB614 do.
            GB607.Tag = "610" ' heure DO 
            GB608.Tag = "611"
            GB609.Tag = "612"
            GB613.Tag = "613"
            GB614.Tag = "614"

            ' The first two tests need the whole designation to equal TH200 or CTV210, unlike the
            ' substring tests elsewhere. The remaining tests accept any designation whose range is
            ' Classe_300, Classe_CPA_THA or Classe_Etalon.
            If NG.Designation = "TH200" Or NG.Designation = "CTV210" Or NG.Gamme = Struct_Gamme.Classe_300 Or NG.Gamme = Struct_Gamme.Classe_CPA_THA Or NG.Gamme = Struct_Gamme.Classe_Etalon Then
                GB701.Tag = "1402"
            Else
                GB701.Tag = ""
            End If
        End If

    End Sub

End Class
