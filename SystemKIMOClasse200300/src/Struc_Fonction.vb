' Binds one addressed parameter of the Classe_300 passed as capteur to the single WinForms control
' that edits or shows it, and keeps the stored number, its display text and a changed flag in
' step. The constructor sorts the source into a family by its designation and adopts the control
' by runtime type. The Value property scales a raw integer into that control using Diviseur and a
' decimal count kept in the NumericUpDown Tag, and the control event handlers write edits back
' into p_Value. Memo records a reference value, and Change reports when the control differs from
' it. Several handlers reach into sibling entries of Source.Capteur to enable boxes, copy label
' text and push per-channel formats (Source.Format_Voie1 to 4) through Calcul_Format,
' Refresh_Unit, Check_Channel_Relais, Divise and Valide_Numerik; they find each sibling from a
' Source.Pointeurs starting index and a forward scan by address.
Option Explicit On 

''' <summary>
''' The constructor assigns at most one control kind from the passed object: a CheckBox, a ComboBox,
''' one or two NumericUpDown boxes, a RadioButton pair or a Label. Every other control field stays
''' Nothing. Methods tell which kind is present by calling GetType on each field inside its own Try,
''' so the NullReferenceException from a Nothing field is caught and the next kind is tried.
''' </summary>
Public Class Struc_Fonction
    ''' <summary>
    ''' Format tables, one per designation family, indexed by the selected index of the combo at a
    ''' channel address (800, 804, 808 or 812). Calcul_Format picks an element and stores it as that
    ''' channel's format. The chosen typ_Format is later used as a count of decimal places, so, for
    ''' example, Format_CP201(3) = O_OOO gives the pattern "0.000".
    ''' </summary>
    Dim Format_CP201() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OOO, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CP202() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CP203() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CP204() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_TH200() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O}
    Dim Format_CTV200_300() As typ_Format = {typ_Format.O, typ_Format.O_OO, typ_Format.O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CP301_303() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OOO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    ''' <summary>
    ''' The HighRes variants are chosen in Calcul_Format only when Source.DixiemePa is True for the
    ''' designation tested there; otherwise the matching plain table is used.
    ''' </summary>
    Dim Format_CP301_303_HighRes() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OOO, typ_Format.O_OOO, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CPA301_303() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OOO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CPA301_303_HighRes() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OOO, typ_Format.O_OOO, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CP304() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_CPA304() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_TH300() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O}
    Dim Format_CPE() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO}
    Dim Format_CPE_HighRes() As typ_Format = {typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_OO}
    Dim Format_EPK304_Ch1And2() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    Dim Format_EPK301_303_Ch1And2() As typ_Format = {typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O_OO, typ_Format.O_OO, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O, typ_Format.O_O, typ_Format.O, typ_Format.O_O}
    ''' <summary>
    ''' Holds a single element, so for channels 3 and 4 of this family only combo index 0 can be
    ''' looked up; any larger index throws in Calcul_Format.
    ''' </summary>
    Dim Format_EPK_Ch3And4() As typ_Format = {typ_Format.O}
    Dim Format_TT300() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_O}
    Dim Format_HTP300() As typ_Format = {typ_Format.O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O_O, typ_Format.O, typ_Format.O}
    ''' <summary>
    ''' Format pattern for p_str_Value, rebuilt by Calcul_Str_Format whenever a box's DecimalPlaces
    ''' is set from its Tag; it is Nothing until then.
    ''' </summary>
    Dim my_format As String
    ''' <summary>
    ''' The owning object, set once by the constructor. Its Designation, SoftVersion, DixiemePa,
    ''' Pointeurs, Capteur and Format_Voie1 to 4 are read and written throughout this class.
    ''' </summary>
    Dim Source As Classe_300
    ''' <summary>
    ''' Powers of ten indexed by a decimal-place count from 0 to 4. A raw integer is divided by
    ''' Diviseur(n) to show it with n decimals and multiplied back to store it, so raw 1235 at 2
    ''' decimals shows as 12.35. An index above 4 throws.
    ''' </summary>
    Public Diviseur() As Double = {1, 10, 100, 1000, 10000}
    ''' <summary>
    ''' Reference value taken by Memo. The starting -999999 marks "not yet recorded": the event
    ''' handlers only update Change once memChange is above it.
    ''' </summary>
    Dim memChange As Double = -999999
    ''' <summary>
    ''' True when the control's current value differs from memChange; Memo resets it to False.
    ''' </summary>
    Public Change As Boolean
    ''' <summary>
    ''' When above zero, the address of an entry whose value selects which entry LabelPlus mirrors:
    ''' target address = that value * 4 + LabelPlus.Tag.
    ''' </summary>
    Public OptionIncrementeLabelplus As Integer
    ''' <summary>
    ''' Caption labels the constructor creates for a two-box pair, holding the unit of Numerik in
    ''' the first and the unit of Numerik2 in the second.
    ''' </summary>
    Public LabelUnite1 As Label
    Public LabelUnite2 As Label
    ''' <summary>
    ''' Family flags set from Source.Designation in the constructor. Exactly one of Is200300, IsCPE,
    ''' IsATT_ATE and isEPK ends up True, and IsATE can only be True together with IsATT_ATE.
    ''' </summary>
    Public Is200300 As Boolean
    Public IsCPE As Boolean
    Public IsATT_ATE As Boolean
    Public IsATE As Boolean
    Public isEPK As Boolean
    Private p_Designation As String
    Private p_Fct As Integer
    Private p_Adresse As Integer
    Private p_Mode As typ_Mode
    Private p_str_Value As String
    ''' <summary>
    ''' Public backing field that sibling entries read directly as p_value. Through the Value setter
    ''' it holds the raw value. Numerik_ValueChanged stores the shown decimal number instead, and
    ''' the check, radio and combo handlers store 1/0 or the selected index.
    ''' </summary>
    Public p_Value As Double


    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach as soon as a control is assigned.
    ''' The constructor assigns the field that matches the passed object and any second box or label
    ''' it needs.
    ''' </summary>
    Public WithEvents Combo As ComboBox
    Public WithEvents Numerik As NumericUpDown
    Public WithEvents Numerik2 As NumericUpDown
    Public WithEvents Option_1 As RadioButton
    Public WithEvents Option_2 As RadioButton
    Public WithEvents Check As CheckBox
    Public WithEvents Label As Label
    Public WithEvents LabelPlus As Label

    Public ReadOnly Property Designation() As String
        Get
            Return p_Designation
        End Get
    End Property

    Public ReadOnly Property Fct() As Integer
        Get
            Return p_Fct
        End Get
    End Property

    Public ReadOnly Property Adresse() As Integer
        Get
            Return p_Adresse
        End Get
    End Property

    Public ReadOnly Property Mode() As typ_Mode
        Get
            Return p_Mode
        End Get
    End Property

    ''' <summary>
    ''' Display text of the current value, as last written by the setter or a handler; sibling
    ''' LabelPlus labels copy it.
    ''' </summary>
    Public ReadOnly Property Str_Value() As String
        Get
            Return p_str_Value
        End Get
    End Property

    ''' <summary>
    ''' The setter tries the control kinds in a fixed order (combo, numeric box, label, radio pair)
    ''' and stops at the first one that exists and is visible. A kind whose field is Nothing throws
    ''' inside its Try and is skipped. A hidden control therefore receives nothing, and p_Value just
    ''' keeps the new number.
    ''' </summary>
    Public Property Value() As Double
        Set(ByVal Value As Double)
            p_Value = Value
            Try
                If Combo.GetType Is GetType(System.Windows.Forms.ComboBox) AndAlso Combo.Visible Then
                    ' An index below 0, or not below the item count, is replaced by 0, so with 5
                    ' items a value of 5 selects item 0. When the index actually changes, setting
                    ' SelectedIndex also fires Combo_SelectedValueChanged.
                    If Me.p_Value < 0.0# Or Me.p_Value >= Combo.Items.Count Then
                        Me.p_Value = 0
                    End If
                    Combo.SelectedIndex = CInt(Me.p_Value)
                    Me.p_str_Value = CStr(Combo.SelectedItem)
                    ' The dependent entries are updated here even when SelectedIndex was already
                    ' equal, because no change event fires in that case.
                    Check_Channel_Relais()
                    Exit Property
                End If
            Catch ex As Exception
            End Try
            Try
                If Numerik.GetType Is GetType(System.Windows.Forms.NumericUpDown) AndAlso Numerik.Visible Then
                    ' For function 502 on a source that passes this designation and
                    ' software-version test, the value is shown in the second box instead, with
                    ' the first box's Tag as its decimal count. Setting Numerik2 then drives
                    ' Numerik back through Numerik2_ValueChanged.
                    If (InStr(CStr(Source.Designation), "TH") And Convert.ToInt32(Source.SoftVersion) > 15 Or InStr(CStr(Source.Designation), "THA")) And (Fct = 502) Then
                        Numerik2.DecimalPlaces = CInt(Val(Numerik.Tag))
                        Me.my_format = Calcul_Str_Format(CType(Numerik2.DecimalPlaces, typ_Format))
                        Numerik2.Value = CDec(Me.p_Value / Diviseur(Numerik2.DecimalPlaces))
                        Me.p_str_Value = Format(Numerik2.Value, Me.my_format)
                    ElseIf (Source.Designation = "TT300") And (Fct = 501) Or (Source.Designation = "HTP300") And (Fct = 503) Then
                        Numerik2.DecimalPlaces = CInt(Val(Numerik.Tag))
                        Me.my_format = Calcul_Str_Format(CType(Numerik2.DecimalPlaces, typ_Format))
                        Numerik2.Value = CDec(Me.p_Value / Diviseur(Numerik2.DecimalPlaces))
                        Me.p_str_Value = Format(Numerik2.Value, Me.my_format)
                    Else
                        ' Normal path: Tag holds the decimal count and the raw value is divided by
                        ' it, so raw 1235 with Tag 2 shows 12.35 and p_str_Value becomes "12.35".
                        ' Setting Numerik.Value fires Numerik_ValueChanged, which overwrites
                        ' p_Value with the shown number. A Tag above 4, or a result outside the
                        ' box range, throws and the setter moves on to the next kind.
                        Numerik.DecimalPlaces = CInt(Val(Numerik.Tag))
                        Me.my_format = Calcul_Str_Format(CType(Numerik.DecimalPlaces, typ_Format))
                        Numerik.Value = CDec(Me.p_Value / Diviseur(Numerik.DecimalPlaces))
                        Me.p_str_Value = Format(Numerik.Value, Me.my_format)
                    End If
                    Exit Property
                End If
            Catch ex As Exception
            End Try
            Try
                If Label.GetType Is GetType(System.Windows.Forms.Label) AndAlso Label.Visible Then
                    ' Address 12 shows the value as an integer part and one tenth, using \ for
                    ' integer division, so 23 becomes "2" & "." & "3" = "2.3".
                    If Me.Adresse = 12 Then
                        Label.Text = CStr(Format(Me.p_Value \ 10, "0")) & "." & CStr(Format(Me.p_Value - (10 * (Me.p_Value \ 10)), "0"))
                    ElseIf Me.Designation <> "aaa" Then
                        Try
                            ' A value below 3000000 or above 40000000 shows the placeholder.
                            ' Otherwise the value is split into two digits, two digits and four
                            ' digits, so 12345678 gives "12.34.5678".
                            If (Me.p_Value < 0.0#) Or (Me.p_Value < 3000000.0#) Or (Me.p_Value > 40000000.0#) Then
                                Label.Text = "??.??.????"
                            Else
                                Label.Text = CStr(Format(Me.p_Value \ 1000000, "00")) & "."
                                Label.Text &= CStr(Format((Me.p_Value - (1000000 * (Me.p_Value \ 1000000))) \ 10000, "00")) & "."
                                If Me.p_Value - (10000 * (Me.p_Value \ 10000)) < 0.0# Then
                                    Label.Text &= CStr(Format(-1.0# * (Me.p_Value - (10000 * (Me.p_Value \ 10000))), "0000"))
                                Else
                                    Label.Text &= CStr(Format(Me.p_Value - (10000 * (Me.p_Value \ 10000)), "0000"))
                                End If
                                ' Only this branch of the setter updates Change, comparing the new
                                ' value with memChange directly.
                                If Me.p_Value <> memChange Then
                                    Change = True
                                Else
                                    Change = False
                                End If
                            End If
                        Catch ex As Exception
                            Label.Text = "??.??.????"
                        End Try
                    End If
                    ' p_str_Value takes the label text whichever branch ran, placeholder included.
                    Me.p_str_Value = Label.Text
                    Exit Property
                End If
            Catch ex As Exception
            End Try
            Try
                If Option_1.GetType Is GetType(System.Windows.Forms.RadioButton) AndAlso Option_1.Visible Then
                    ' Exactly 1 checks the first radio; any other value, 0 included, checks the
                    ' second.
                    If Me.p_Value = 1.0# Then
                        Option_1.Checked = True
                    Else
                        Option_2.Checked = True
                    End If
                    Exit Property
                End If
            Catch ex As Exception
            End Try
        End Set
        Get
            ' Before returning, the getter writes p_Value unchanged into the visible box, or into
            ' the second box under the same tests as the setter, so reading Value can fire
            ' ValueChanged. Conversion or range errors are swallowed, and p_Value is still
            ' returned.
            Try
                If Numerik.GetType Is GetType(System.Windows.Forms.NumericUpDown) AndAlso Numerik.Visible Then
                    If (InStr(CStr(Source.Designation), "TH") And Convert.ToInt32(Source.SoftVersion) > 15 Or InStr(CStr(Source.Designation), "THA")) And (Fct = 502) Then
                        Numerik2.Value = CDec(Me.p_Value)
                    ElseIf (Source.Designation = "TT300") And (Fct = 501) Or (Source.Designation = "HTP300") And (Fct = 503) Then
                        Numerik2.Value = CDec(Me.p_Value)
                    Else
                        Numerik.Value = CDec(Me.p_Value)
                    End If
                End If
            Catch ex As Exception
            End Try
            Return Me.p_Value
        End Get
    End Property

    ''' <summary>
    ''' Obj is inspected by runtime type, and the matching field takes it. A combo, check box,
    ''' numeric box, radio pair or label is enabled only when Mode is Read_Write. Obj2 matters for
    ''' two kinds: a second NumericUpDown makes a two-unit pair, and for RadioButtons it becomes
    ''' Option_2. OptionInfo, OptionInfoIncrement and TxtLabel only shape LabelPlus for a single
    ''' box.
    ''' </summary>
    Public Sub New(ByVal Design As String, ByVal Fonction As Integer, ByVal Adr As Integer, ByVal Mode As typ_Mode, ByVal Obj As Object, ByVal capteur As Classe_300, Optional ByVal Obj2 As Object = Nothing, Optional ByVal OptionInfo As Integer = 0, Optional ByVal OptionInfoIncrement As Integer = 0, Optional ByVal TxtLabel As String = "")
        'Initilalisations des adresses, designation et mode du capteur
        Label = Nothing
        ' Every control field starts as Nothing because the type tests elsewhere rely on a Nothing
        ' field throwing to mean "this kind is absent".
        LabelPlus = Nothing
        LabelUnite1 = Nothing
        LabelUnite2 = Nothing
        Numerik = Nothing
        Numerik2 = Nothing
        Combo = Nothing
        Option_1 = Nothing
        Option_2 = Nothing
        Check = Nothing
        Source = capteur
        Me.p_Designation = Design
        Me.p_Fct = Fonction
        Me.p_Adresse = Adr
        Me.p_Mode = Mode
        'Choix du type d'appareil
        Is200300 = False
        ' The family tests below run in order and the first match wins, so a designation that
        ' contains the text of two tests is classed by the earlier one. A designation matching
        ' none is treated as Is200300. CompareMethod.Text makes each search case-insensitive.
        IsCPE = False
        IsATT_ATE = False
        IsATE = False
        isEPK = False
        If InStr(CStr(Source.Designation), "AT", CompareMethod.Text) > 0 Then
            IsATT_ATE = True
            If InStr(CStr(Source.Designation), "ATE", CompareMethod.Text) > 0 Then
                IsATE = True
            End If
        ElseIf InStr(CStr(Source.Designation), "CPE", CompareMethod.Text) > 0 Then
            IsCPE = True
        ElseIf InStr(CStr(Source.Designation), "EPK", CompareMethod.Text) > 0 Then
            isEPK = True
        Else
            Is200300 = True
        End If
        'Check d'un Objet TYPE check
        Try
            ' Obj.GetType throws when Obj is Nothing. Each Try swallows that, so a Nothing Obj
            ' leaves every control field Nothing.
            If Obj.GetType Is GetType(System.Windows.Forms.CheckBox) Then
                Check = DirectCast(Obj, CheckBox)
                If Mode = typ_Mode.Read_Write Then
                    Check.Enabled = True
                Else
                    Check.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
        'Check d'un Objet TYPE combo
        Try
            If Obj.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                Combo = DirectCast(Obj, ComboBox)
                If Mode = typ_Mode.Read_Write Then
                    Combo.Enabled = True
                Else
                    Combo.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
        'Check d'un Objet TYPE Numerik et Numerik2
        Try
            ' For a numeric box, the nested Try chooses between the two-box and the single-box
            ' setup. When Obj2 is Nothing, Obj2.GetType throws and the Catch below does the
            ' single-box setup. An Obj2 of any other type takes neither path.
            If Obj.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                Numerik = DirectCast(Obj, NumericUpDown)
                Try
                    If Obj2.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                        Numerik2 = DirectCast(Obj2, NumericUpDown)
                        Numerik2.TextAlign = HorizontalAlignment.Center
                        Numerik.TextAlign = HorizontalAlignment.Center
                        LabelUnite1 = New System.Windows.Forms.Label
                        LabelUnite2 = New System.Windows.Forms.Label
                        LabelUnite1.TextAlign = ContentAlignment.MiddleCenter
                        LabelUnite2.TextAlign = ContentAlignment.MiddleCenter
                        ' Numerik2.Tag names the second unit. "mm" pairs an inch box (2 decimals,
                        ' step 0.01, Tag set to 2) with a whole-millimetre box. "°F" pairs Celsius
                        ' and Fahrenheit boxes with 1 decimal each. Any other tag gives
                        ' whole-degree boxes. Numerik_ValueChanged and Numerik2_ValueChanged use
                        ' the same tag to choose the conversion.
                        If Numerik2.Tag.ToString = "mm" Then
                            LabelUnite1.Text = "inch"
                            LabelUnite2.Text = "mm"
                            Numerik.DecimalPlaces = 2
                            Numerik.Increment = 0.01D
                            Numerik.Tag = 2
                            Numerik2.DecimalPlaces = 0
                            Numerik2.Increment = 1.0D
                        ElseIf Numerik2.Tag.ToString = "°F" Then
                            LabelUnite1.Text = "°C"
                            LabelUnite2.Text = "°F"
                            Numerik.DecimalPlaces = 1
                            Numerik.Increment = 0.1D
                            Numerik2.DecimalPlaces = 1
                            Numerik2.Increment = 0.1D
                        Else
                            LabelUnite1.Text = "°C"
                            LabelUnite2.Text = "°F"
                            Numerik2.DecimalPlaces = 0
                            Numerik2.Increment = 1.0D
                            Numerik.DecimalPlaces = 0
                            Numerik.Increment = 1.0D
                        End If
                        If Mode = typ_Mode.Read_Write Then
                            Numerik.Enabled = True
                        Else
                            Numerik.Enabled = False
                        End If
                    End If
                Catch ex As Exception
                    ' Single-box path. A LabelPlus is built only when OptionInfo is positive or
                    ' TxtLabel is given. Fixed text sets Tag to 0, so unless OptionInfoIncrement
                    ' is set, the lookup handlers leave that text alone. Otherwise Tag holds the
                    ' address (OptionInfo) whose Str_Value the label will mirror.
                    If OptionInfo > 0 Or Not (TxtLabel = "") Then
                        LabelPlus = New System.Windows.Forms.Label
                        LabelPlus.Font = New System.Drawing.Font("Arial", 10)
                        LabelPlus.TextAlign = ContentAlignment.MiddleCenter
                        LabelPlus.Tag = OptionInfo
                        If Not (TxtLabel = "") Then
                            LabelPlus.Text = TxtLabel
                            LabelPlus.Tag = 0
                        Else
                            LabelPlus.Text = ""
                        End If
                        OptionIncrementeLabelplus = OptionInfoIncrement
                    Else
                        LabelPlus = Nothing
                    End If
                    Numerik.TextAlign = HorizontalAlignment.Center
                    If Mode = typ_Mode.Read_Write Then
                        Numerik.Enabled = True
                    Else
                        Numerik.Enabled = False
                    End If
                End Try
            End If
        Catch ex As Exception
        End Try
        'Check d'un Objet TYPE Option_1 et Option_2
        Try
            If Obj.GetType Is GetType(System.Windows.Forms.RadioButton) Then
                Option_1 = DirectCast(Obj, RadioButton)
                ' If Obj2 is Nothing or not a RadioButton, this line or the next throws. Option_1
                ' then stays assigned but is neither aligned nor enabled as below.
                Option_2 = DirectCast(Obj2, RadioButton)
                Option_1.TextAlign = ContentAlignment.MiddleCenter
                Option_2.TextAlign = ContentAlignment.MiddleCenter
                If Mode = typ_Mode.Read_Write Then
                    Option_1.Enabled = True
                    Option_2.Enabled = True
                Else
                    Option_1.Enabled = False
                    Option_2.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
        'Check d'un Objet TYPE Label
        Try
            If Obj.GetType Is GetType(System.Windows.Forms.Label) Then
                ' A new Label is created rather than using Obj, so the passed object only selects
                ' this kind, and the new label is the one the setter writes to.
                Label = New System.Windows.Forms.Label
                Label.TextAlign = ContentAlignment.MiddleCenter
                Label.Font = New System.Drawing.Font("Arial", 10)
                If Mode = typ_Mode.Read_Write Then
                    Label.Enabled = True
                Else
                    Label.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the control's current value in memChange and clears Change, so later edits can be
    ''' compared against it. The kinds are tried in the order combo, box, radio, label, check, each
    ''' in its own Try; the constructor assigns only one of these kinds, so at most one assignment
    ''' runs.
    ''' </summary>
    Public Sub Memo()
        Try
            If Combo.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                memChange = Combo.SelectedIndex
            End If
        Catch ex As Exception
        End Try
        Try
            If Numerik.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                ' A box is stored in raw form to match the comparison in Numerik_ValueChanged, so
                ' 12.35 at 2 decimals is recorded as 1235.
                memChange = CDbl(Numerik.Value) * Diviseur(Numerik.DecimalPlaces)
            End If
        Catch ex As Exception
        End Try
        Try
            If Option_1.GetType Is GetType(System.Windows.Forms.RadioButton) Then
                If Option_1.Checked Then
                    memChange = 1.0#
                Else
                    memChange = 0.0#
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            If Label.GetType Is GetType(System.Windows.Forms.Label) Then
                memChange = Me.p_Value
            End If
        Catch ex As Exception
        End Try
        Try
            If Check.GetType Is GetType(System.Windows.Forms.CheckBox) Then
                memChange = Me.p_Value
            End If
        Catch ex As Exception
        End Try
        Change = False
    End Sub

#Region " Mis à jour de la classe de l'adresse en cours "

#Region " Option et Check "
    ''' <summary>
    ''' Stores 1 or 0 from the late-bound sender.Checked and, once Memo has run, sets Change by
    ''' comparing with memChange.
    ''' </summary>
    Private Sub Check_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check.CheckedChanged
        Try
            If sender.Checked Then
                Me.p_Value = 1.0#
            Else
                Me.p_Value = 0.0#
            End If
        Catch ex As Exception
        End Try
        If memChange > -999999 Then
            If memChange <> Me.p_Value Then
                Change = True
            Else
                Change = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Option_1 alone drives the value: checked gives 1 and unchecked gives 0, and Option_2 has no
    ''' handler of its own. For the IsATT_ATE family, addresses 1200, 1216 and 1232 act as switches:
    ''' the three entries after this one (a combo and two boxes) are enabled when the value is 1 and
    ''' disabled otherwise.
    ''' </summary>
    Private Sub Option_1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option_1.CheckedChanged
        Try
            If sender.Checked Then
                Me.p_Value = 1.0#
            Else
                Me.p_Value = 0.0#
            End If
        Catch ex As Exception
        End Try
        If Me.IsATT_ATE Then
            If (Me.Adresse = 1200) Or (Me.Adresse = 1216) Or (Me.Adresse = 1232) Then
                Dim n As Integer = 0
                ' Linear scan from index 0 to the first entry whose address is not below this one,
                ' which lands on this entry when Capteur is ordered by ascending address; with no
                ' such entry the index runs past the end.
                While (Me.Source.Capteur(n).adresse < Me.Adresse)
                    n = n + 1
                End While
                If Me.p_Value = 1.0# Then
                    Me.Source.Capteur(n + 1).combo.enabled = True
                    Me.Source.Capteur(n + 2).numerik.enabled = True
                    Me.Source.Capteur(n + 3).numerik.enabled = True
                Else
                    Me.Source.Capteur(n + 1).combo.enabled = False
                    Me.Source.Capteur(n + 2).numerik.enabled = False
                    Me.Source.Capteur(n + 3).numerik.enabled = False
                End If
            End If
        End If
        If memChange > -999999 Then
            If memChange <> Me.p_Value Then
                Change = True
            Else
                Change = False
            End If
        End If
    End Sub

#End Region

#Region " Combo "
    ''' <summary>
    ''' Stores the selected index as p_Value and the item text as p_str_Value. It then applies side
    ''' effects keyed on family and Adresse before Check_Channel_Relais and the Change update.
    ''' sender is late-bound, so a Nothing SelectedItem (index -1) makes ToString throw out of the
    ''' handler.
    ''' </summary>
    Private Sub Combo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo.SelectedValueChanged
        Me.p_Value = CDbl(sender.SelectedIndex)
        Me.p_str_Value = sender.SelectedItem.ToString

        'Valide le choix de Voie1 si 'TC adapté''
        If Me.IsATT_ATE Then
            ' At 1204, 1220 and 1236 the selected index becomes the Tag, and so the decimal count,
            ' of the next two boxes. Valide_Numerik nudges each box so that its own ValueChanged
            ' applies the new count. The scan stops at the last index, so i < Length - 1 means the
            ' address was found before the end.
            If Me.Adresse = 1204 Then
                Dim i As Integer = 0
                While Not (Me.Source.Capteur(i).adresse = Me.Adresse) And (i < Me.Source.Capteur.Length - 1)
                    i = i + 1
                End While
                If i < Me.Source.Capteur.Length - 1 Then
                    Me.Source.Capteur(i + 1).Numerik.Tag = Me.p_Value
                    Me.Source.Capteur(i + 2).Numerik.Tag = Me.p_Value
                    Valide_Numerik(Me.Source.Capteur(i + 1).Numerik)
                    Valide_Numerik(Me.Source.Capteur(i + 2).Numerik)
                End If
            End If
            If Me.Adresse = 1220 Then
                Dim i As Integer = 0
                While Not (Me.Source.Capteur(i).adresse = Me.Adresse) And (i < Me.Source.Capteur.Length - 1)
                    i = i + 1
                End While
                If i < Me.Source.Capteur.Length - 1 Then
                    Me.Source.Capteur(i + 1).Numerik.Tag = Me.p_Value
                    Me.Source.Capteur(i + 2).Numerik.Tag = Me.p_Value
                    Valide_Numerik(Me.Source.Capteur(i + 1).Numerik)
                    Valide_Numerik(Me.Source.Capteur(i + 2).Numerik)
                End If
            End If
            If Me.Adresse = 1236 Then
                Dim i As Integer = 0
                While Not (Me.Source.Capteur(i).adresse = Me.Adresse) And (i < Me.Source.Capteur.Length - 1)
                    i = i + 1
                End While
                If i < Me.Source.Capteur.Length - 1 Then
                    Me.Source.Capteur(i + 1).Numerik.Tag = Me.p_Value
                    Me.Source.Capteur(i + 2).Numerik.Tag = Me.p_Value
                    Valide_Numerik(Me.Source.Capteur(i + 1).Numerik)
                    Valide_Numerik(Me.Source.Capteur(i + 2).Numerik)
                End If
            End If
        End If

        'Pour les CPE
        If Me.IsCPE Then
            ' For the IsCPE family, address 800 recomputes Format_Voie1 from this combo and
            ' spreads it to the boxes through Refresh_Unit.
            If Me.Adresse = 800 Then
                Call Calcul_Format(1)
                Call Refresh_Unit()
            End If
            ' Pointeurs, indexed by address / 4, gives the starting index for the forward scan;
            ' 1608 / 4 = 402, for example. Index 0 disables the three following boxes, 1 enables
            ' all three, and any other index enables only the first and third.
            If (Me.Adresse = 1608) Or (Me.Adresse = 1624) Or (Me.Adresse = 1640) Or (Me.Adresse = 1656) Then
                Dim X As Integer = Me.Source.Pointeurs(CInt(Me.Adresse / 4))
                While Me.Source.Capteur(X).adresse <> Me.Adresse
                    X += 1
                End While
                If Me.p_Value = 0.0# Then
                    Me.Source.Capteur(X + 1).Numerik.enabled = False
                    Me.Source.Capteur(X + 2).numerik.enabled = False
                    Me.Source.Capteur(X + 3).numerik.enabled = False
                ElseIf Me.p_Value = 1.0# Then
                    Me.Source.Capteur(X + 1).numerik.enabled = True
                    Me.Source.Capteur(X + 2).numerik.enabled = True
                    Me.Source.Capteur(X + 3).numerik.enabled = True
                Else
                    Me.Source.Capteur(X + 1).numerik.enabled = True
                    Me.Source.Capteur(X + 2).numerik.enabled = False
                    Me.Source.Capteur(X + 3).numerik.enabled = True
                End If
            End If
        End If

        'Pour les Transmetteurs THX
        If Is200300 Or isEPK Then
            ' Each selector starts its scan at Pointeurs(address / 4): 2408 / 4 = 602 and 2412 / 4
            ' = 603. A nonzero index at 2408 disables the box of the entry just before it; at 2412
            ' only index 2 enables the box just after it.
            If Adresse = 2408 Then
                Dim i As Integer
                i = Me.Source.Pointeurs(602)
                While Me.Source.Capteur(i).adresse() <> 2408
                    i += 1
                End While
                Try
                    If Me.p_Value <> 0.0# Then
                        Me.Source.Capteur(i - 1).numerik.enabled = False
                    Else
                        Me.Source.Capteur(i - 1).numerik.enabled = True
                    End If
                Catch ex As Exception
                End Try
            ElseIf Adresse = 2412 Then
                Dim i As Integer = Me.Source.Pointeurs(603)
                While Me.Source.Capteur(i).adresse() <> 2412
                    i += 1
                End While
                Try
                    If Me.p_Value = 2 Then
                        Me.Source.Capteur(i + 1).numerik.enabled = True
                    Else
                        Me.Source.Capteur(i + 1).numerik.enabled = False
                    End If
                Catch ex As Exception
                End Try
            ElseIf Adresse = 800 Then
                ' Addresses 800 to 812 step by 4 per channel, so Calcul_Format receives channels 1
                ' to 4 in line with the address test inside it.
                Call Calcul_Format(1)
                Call Refresh_Unit()
            ElseIf Adresse = 804 Then
                Call Calcul_Format(2)
                Call Refresh_Unit()
            ElseIf Adresse = 808 Then
                Call Calcul_Format(3)
                Call Refresh_Unit()
            ElseIf Adresse = 812 Then
                Call Calcul_Format(4)
                Call Refresh_Unit()
            ElseIf Adresse = 2424 Then
                Dim i As Integer
                ' 2424 / 4 = 606. Index 1 leaves only the third following box enabled, index 0 the
                ' first two, and any other index the fourth box and the combo after it. The Try
                ' absorbs a missing box or combo.
                i = Me.Source.Pointeurs(606)
                While Me.Source.Capteur(i).adresse() <> 2424
                    i += 1
                End While
                Try
                    If Me.p_Value = 1.0# Then
                        Me.Source.Capteur(i + 1).numerik.enabled = False
                        Me.Source.Capteur(i + 2).numerik.enabled = False
                        Me.Source.Capteur(i + 3).numerik.enabled = True
                        Me.Source.Capteur(i + 4).numerik.enabled = False
                        Me.Source.Capteur(i + 5).combo.enabled = False
                    ElseIf Me.p_Value = 0.0# Then
                        Me.Source.Capteur(i + 1).numerik.enabled = True
                        Me.Source.Capteur(i + 2).numerik.enabled = True
                        Me.Source.Capteur(i + 3).numerik.enabled = False
                        Me.Source.Capteur(i + 4).numerik.enabled = False
                        Me.Source.Capteur(i + 5).combo.enabled = False
                    Else
                        Me.Source.Capteur(i + 1).numerik.enabled = False
                        Me.Source.Capteur(i + 2).numerik.enabled = False
                        Me.Source.Capteur(i + 3).numerik.enabled = False
                        Me.Source.Capteur(i + 4).numerik.enabled = True
                        Me.Source.Capteur(i + 5).combo.enabled = True
                    End If
                Catch ex As Exception
                End Try
            ElseIf Adresse = 1612 Or _
                Adresse = 1632 Or _
                Adresse = 1652 Or _
                Adresse = 1672 Then
                ' These four selectors act on the entry 4 addresses further on and the two after
                ' it, using the same 0 / 1 / other rule as above; for 1612 that is 1616, found
                ' from Pointeurs(404).
                Dim i As Integer
                i = Me.Source.Pointeurs(CInt((Adresse + 4) / 4))
                While Me.Source.Capteur(i).adresse() <> (Adresse + 4)
                    i += 1
                End While
                If Me.p_Value = 0.0# Then
                    Me.Source.Capteur(i).Numerik.enabled = False
                    Me.Source.Capteur(i + 1).numerik.enabled = False
                    Me.Source.Capteur(i + 2).numerik.enabled = False
                ElseIf Me.p_Value = 1.0# Then
                    Me.Source.Capteur(i).numerik.enabled = True
                    Me.Source.Capteur(i + 1).numerik.enabled = True
                    Me.Source.Capteur(i + 2).numerik.enabled = True
                Else
                    Me.Source.Capteur(i).numerik.enabled = True
                    Me.Source.Capteur(i + 1).numerik.enabled = False
                    Me.Source.Capteur(i + 2).numerik.enabled = True
                End If
            End If
        End If

        'Pour les Transmetteurs
        Call Check_Channel_Relais()
        ' Compared with the selected index directly, which matches the value Memo stores for a
        ' combo.
        If memChange > -999999 Then
            If memChange <> Combo.SelectedIndex Then
                Change = True
            Else
                Change = False
            End If
        End If
    End Sub

#End Region

#Region " LabelPlus "

    ''' <summary>
    ''' Fills LabelPlus when it is placed on or moved to a parent, so it shows the sibling value
    ''' from the start. With OptionIncrementeLabelplus set, the value of the entry at that address
    ''' picks the target: value 2 with Tag 800 gives 2 * 4 + 800 = 808, whose Str_Value is shown.
    ''' Without it, Tag itself is the address. Any failure, such as a scan past the end, clears the
    ''' text.
    ''' </summary>
    Private Sub LabelPlus_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelPlus.ParentChanged
        Dim i As Integer
        Try
            If Me.LabelPlus.GetType Is GetType(System.Windows.Forms.Label) Then
                If Me.OptionIncrementeLabelplus > 0 Then
                    Dim j As Integer = Me.Source.Pointeurs(CInt(Me.OptionIncrementeLabelplus / 4))
                    While Me.Source.Capteur(j).adresse < Me.OptionIncrementeLabelplus
                        j += 1
                    End While
                    If Me.Source.Capteur(j).value * 4 + Val(Me.LabelPlus.Tag) > 0 Then
                        i = Me.Source.Pointeurs(CInt(Val(Me.Source.Capteur(j).value * 4 + Val(Me.LabelPlus.Tag)) / 4))
                        While Me.Source.Capteur(i).adresse < Val(Me.Source.Capteur(j).value * 4 + Val(Me.LabelPlus.Tag))
                            i += 1
                        End While
                    End If
                    Me.LabelPlus.Text = Me.Source.Capteur(i).Str_Value
                Else
                    If Val(Me.LabelPlus.Tag) > 0 Then
                        i = Me.Source.Pointeurs(CInt(Val(Me.LabelPlus.Tag) / 4))
                        While Me.Source.Capteur(i).adresse < Val(Me.LabelPlus.Tag)
                            i += 1
                        End While
                        Me.LabelPlus.Text = Me.Source.Capteur(i).Str_Value
                    End If
                End If
            End If
        Catch ex As Exception
            Me.LabelPlus.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Forces an immediate repaint after every text change, so the new text shows without waiting
    ''' for the next paint cycle.
    ''' </summary>
    Private Sub LabelPlus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelPlus.TextChanged
        Me.LabelPlus.Refresh()
        sender.refresh()
    End Sub

#End Region

#Region " Numerik "
    ''' <summary>
    ''' When one of the boxes at 1616/1620, 1636/1640, 1656/1660 or 1676/1680 gets a parent, the
    ''' selector before it hands its label text and channel format to the entry two places after it.
    ''' The selectors are 1608, 1628, 1648 and 1668, reached from Pointeurs 402, 407, 412 and 417
    ''' (each address / 4). A selector value of 2, 3 or 4 picks Format_Voie2 to 4, and anything else
    ''' picks Format_Voie1.
    ''' </summary>
    Private Sub Numerik_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Numerik.ParentChanged
        Dim i As Integer
        If (Me.Is200300 Or Me.isEPK) AndAlso ((Adresse = 1616) Or _
                (Adresse = 1620) Or _
                (Adresse = 1636) Or _
                (Adresse = 1640) Or _
                (Adresse = 1656) Or _
                (Adresse = 1660) Or _
                (Adresse = 1676) Or _
                (Adresse = 1680)) Then
            If (Adresse = 1616) Or _
                (Adresse = 1620) Then
                i = Me.Source.Pointeurs(402)
                While Me.Source.Capteur(i).adresse < 1608
                    i += 1
                End While
            End If
            If (Adresse = 1636) Or _
                (Adresse = 1640) Then
                i = Me.Source.Pointeurs(407)
                While Me.Source.Capteur(i).adresse < 1628
                    i += 1
                End While
            End If
            If (Adresse = 1656) Or _
                (Adresse = 1660) Then
                i = Me.Source.Pointeurs(412)
                While Me.Source.Capteur(i).adresse < 1648
                    i += 1
                End While
            End If
            If (Adresse = 1676) Or _
                (Adresse = 1680) Then
                i = Me.Source.Pointeurs(417)
                While Me.Source.Capteur(i).adresse < 1668
                    i += 1
                End While
            End If
            Me.Source.Capteur(i + 2).LabelPlus.Text = Me.Source.Capteur(i).LabelPlus.Text
            Me.Source.Capteur(i + 2).LabelPlus.refresh()
            If Me.Source.Capteur(i).p_value = 2 Then
                Me.Source.Capteur(i + 2).Numerik.Tag = Me.Source.Format_Voie2
            ElseIf Me.Source.Capteur(i).p_value = 3 Then
                Me.Source.Capteur(i + 2).Numerik.Tag = Me.Source.Format_Voie3
            ElseIf Me.Source.Capteur(i).p_value = 4 Then
                Me.Source.Capteur(i + 2).Numerik.Tag = Me.Source.Format_Voie4
            Else
                Me.Source.Capteur(i + 2).Numerik.Tag = Me.Source.Format_Voie1
            End If
            ' The new Tag becomes the sibling's decimal count. my_format is set on this instance,
            ' from the sibling's decimals.
            Me.Source.Capteur(i + 2).Numerik.DecimalPlaces = Val(Me.Source.Capteur(i + 2).Numerik.Tag)
            Me.my_format = Calcul_Str_Format(CType(Me.Source.Capteur(i + 2).Numerik.DecimalPlaces, typ_Format))
            Me.Source.Capteur(i + 2).Numerik.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' When the box is enabled, a typed period also queues a comma keystroke through SendKeys; the
    ''' period itself is not suppressed.
    ''' </summary>
    Private Sub Numerik_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Numerik.KeyPress
        If CBool(sender.enabled) Then
            If CStr(e.KeyChar) Like "." Then
                System.Windows.Forms.SendKeys.Send(",")
            End If
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' On leaving the box, its text is compared with Format(value, Tag); a mismatch triggers Update
    ''' before the box is refreshed.
    ''' </summary>
    Private Sub Numerik_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Numerik.LostFocus
        If sender.text <> Format(sender.value, CStr(sender.tag)) Then
            sender.Update()
        End If
        sender.Refresh()
    End Sub

    ''' <summary>
    ''' Sets the box range from a fixed raw span scaled by the current DecimalPlaces: -999 to 9999
    ''' for IsCPE or IsATE, and ±99999 otherwise. At 2 decimals that gives -9.99 to 99.99, or
    ''' ±999.99. An error, such as a count above 4, leaves the range unchanged.
    ''' </summary>
    Private Sub Reformat()
        'Reformat Max et Min
        Try
            If Me.IsCPE Or Me.IsATE Then
                Numerik.Maximum = CDec(9999 / Diviseur(Numerik.DecimalPlaces))
                Numerik.Minimum = CDec(-999 / Diviseur(Numerik.DecimalPlaces))
            Else
                Numerik.Maximum = CDec(99999 / Diviseur(Numerik.DecimalPlaces))
                Numerik.Minimum = CDec(-99999 / Diviseur(Numerik.DecimalPlaces))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The cursor doubles as a re-entry guard. The main block runs only while the cursor is Default
    ''' and sets AppStarting for its duration, so the ValueChanged raised by the Numerik.Value
    ''' assignments inside it is skipped. Here p_Value takes the shown number, not the raw one that
    ''' the setter receives.
    ''' </summary>
    Private Sub Numerik_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Numerik.ValueChanged
        If Numerik.Cursor Is Cursors.Default Then
            Numerik.Cursor = Cursors.AppStarting
            Me.p_Value = CDbl(sender.Value)
            Me.p_str_Value = Format(sender.Value, Me.my_format)
            Dim i As Integer
            ' When the Tag no longer matches DecimalPlaces, the decimal point moves while the raw
            ' count is kept. For example, 12.35 shown at 2 decimals with Tag 1 gives result 1235;
            ' the range and step are rebuilt for 1 decimal, and the box then shows 1235 / 10 =
            ' 123.5.
            If Numerik.DecimalPlaces <> Val(Numerik.Tag) Then
                Dim result As Double
                result = Me.p_Value * Diviseur(Me.Numerik.DecimalPlaces)
                Numerik.DecimalPlaces = CInt(Val(Numerik.Tag))
                Reformat()
                Numerik.Refresh()
                Numerik.Increment = CDec(1 / Diviseur(Numerik.DecimalPlaces))
                Me.my_format = Calcul_Str_Format(CType(Me.Numerik.DecimalPlaces, typ_Format))
                Numerik.Value = CDec(result / Diviseur(Numerik.DecimalPlaces))
                Me.p_str_Value = Format(Numerik.Value, Me.my_format)
            End If

            'Modif du labelplus
            Try
                ' Same lookup as LabelPlus_ParentChanged, repeated so the label follows edits. The
                ' selector value is converted to Byte, so a value outside 0 to 255 throws and the
                ' label keeps its old text.
                If Me.LabelPlus.GetType Is GetType(System.Windows.Forms.Label) Then
                    If Me.OptionIncrementeLabelplus > 0 Then
                        Dim j As Integer = Me.Source.Pointeurs(CInt(Me.OptionIncrementeLabelplus / 4))
                        While Me.Source.Capteur(j).adresse < Me.OptionIncrementeLabelplus
                            j += 1
                        End While
                        Dim val1 As Byte = Me.Source.Capteur(j).value
                        If val1 * 4 + Val(Me.LabelPlus.Tag) > 0 Then
                            i = Me.Source.Pointeurs(CInt(Val(val1 * 4 + Val(Me.LabelPlus.Tag)) / 4))
                            While Me.Source.Capteur(i).adresse < Val(val1 * 4 + Val(Me.LabelPlus.Tag))
                                i += 1
                            End While
                        End If
                        Me.LabelPlus.Text = Me.Source.Capteur(i).Str_Value
                    Else
                        If Val(Me.LabelPlus.Tag) > 0 Then
                            i = Me.Source.Pointeurs(CInt(Val(Me.LabelPlus.Tag) / 4))
                            While Me.Source.Capteur(i).adresse < Val(Me.LabelPlus.Tag)
                                i += 1
                            End While
                            Me.LabelPlus.Text = Me.Source.Capteur(i).Str_Value
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' For the selector boxes at 1608, 1628, 1648 and 1668, str_label is read from entry i
            ' as the lookup above left it, before i is reused for this entry's own index. The
            ' boxes two and three places after then take the format of the channel this value
            ' names, and Valide_Numerik nudges them to apply it.
            If (Me.Is200300 Or Me.isEPK) AndAlso ((Adresse = 1608) Or _
                (Adresse = 1628) Or _
                (Adresse = 1648) Or _
                (Adresse = 1668)) Then
                Dim str_label As String = CStr(Me.Source.Capteur(i).str_value())
                i = Me.Source.Pointeurs(CInt(Me.Adresse / 4))
                While Me.Source.Capteur(i).adresse() < Me.Adresse
                    i += 1
                End While
                Dim val1 As Byte = Me.Source.Capteur(i).value
                Me.Source.Capteur(i).LabelPlus.Text = str_label
                If val1 = 2 Then
                    Me.Source.Capteur(i + 2).numerik.Tag = Me.Source.Format_Voie2
                    Me.Source.Capteur(i + 3).numerik.Tag = Me.Source.Format_Voie2
                ElseIf val1 = 3 Then
                    Me.Source.Capteur(i + 2).numerik.Tag = Me.Source.Format_Voie3
                    Me.Source.Capteur(i + 3).numerik.Tag = Me.Source.Format_Voie3
                ElseIf val1 = 4 Then
                    Me.Source.Capteur(i + 2).numerik.Tag = Me.Source.Format_Voie4
                    Me.Source.Capteur(i + 3).numerik.Tag = Me.Source.Format_Voie4
                Else
                    Me.Source.Capteur(i + 2).numerik.Tag = Me.Source.Format_Voie1
                    Me.Source.Capteur(i + 3).numerik.Tag = Me.Source.Format_Voie1
                End If
                Call Valide_Numerik(Me.Source.Capteur(i + 2).Numerik)
                Call Valide_Numerik(Me.Source.Capteur(i + 3).Numerik)
            End If

            'Retransmet le changement aux voies
            Call Check_Channel_Relais()
            ' The box is compared in raw form, on the same scale Memo stores, so 12.35 at 2
            ' decimals equals a memChange of 1235.
            If memChange > -999999 Then
                If memChange <> CDbl(Numerik.Value) * Diviseur(Numerik.DecimalPlaces) Then
                    Change = True
                Else
                    Change = False
                End If
            End If
            Numerik.Cursor = Cursors.Default
        End If

        'si 2eme numerik c'est en degrés F
        Try
            ' Outside the guard, the second box of a pair follows every change. Inches are
            ' multiplied by 25.4 to give millimetres. Under the "°F" tag the value is only scaled
            ' by 1.8, and p_Value and p_str_Value take the scaled number. Otherwise Fahrenheit =
            ' 1.8 * Celsius + 32, so 20 gives 68. With a single box, Numerik2 is Nothing and the
            ' Try skips this block.
            If Me.Numerik2.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                If Numerik2.Tag.ToString = "mm" Then
                    Numerik2.Value = CDec(CDbl(Numerik.Value) * 25.4)
                ElseIf Numerik2.Tag.ToString = "°F" Then
                    Numerik2.Value = CDec(1.8 * CDbl(Numerik.Value))
                    Me.p_Value = CDbl(Numerik2.Value)
                    Me.p_str_Value = Format(Numerik2.Value, CStr(Me.my_format))
                Else
                    Numerik2.Value = CDec((1.8 * CDbl(Numerik.Value)) + 32.0#)
                End If
                Numerik2.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives this box the format of the named channel by storing it in Tag (2, 3 or 4 pick that
    ''' channel, anything else channel 1). It then rescales p_Value by ten to the power of the gap
    ''' between DecimalPlaces and the new Tag. When the Tag changed, the result goes through the
    ''' Value setter so the box is redrawn: p_Value 12.35 at 2 decimals with new Tag 1 becomes
    ''' 123.5, and the setter sets 1 decimal and shows 123.5 / 10.
    ''' </summary>
    Public Sub Divise(ByVal Position As Integer)
        Dim old_tag As String = CStr(Me.Numerik.Tag)
        Select Case Position
            ' Redefinit le TAG des paramètres transmetteurs
            Case 2
                Me.Numerik.Tag = Me.Source.Format_Voie2
            Case 3
                Me.Numerik.Tag = Me.Source.Format_Voie3
            Case 4
                Me.Numerik.Tag = Me.Source.Format_Voie4
            Case Else
                Me.Numerik.Tag = Me.Source.Format_Voie1
        End Select
        ' Corrige la valeur en fonction du nouveau tag
        If old_tag <> Me.Numerik.Tag Then
            Try
                ' Only the absolute difference is used, so the factor multiplies whichever way the
                ' count moved. A difference above 4 throws and is ignored.
                Me.Value = Me.p_Value * Me.Diviseur(CInt(Math.Abs(Me.Numerik.DecimalPlaces - Val(Me.Numerik.Tag))))
            Catch
            End Try
        Else
            Try
                ' When DecimalPlaces already equals the Tag, the factor is Diviseur(0) = 1 and
                ' p_Value is unchanged.
                Me.p_Value = Me.p_Value * Me.Diviseur(CInt(Math.Abs(Me.Numerik.DecimalPlaces - Val(Me.Numerik.Tag))))
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pushes this entry's change to the entries that depend on it, stopping at the first address
    ''' that matches. For IsATT_ATE, 800, 804 and 808 copy their display text to the labels of the
    ''' two entries from 1208, 1224 or 1240. In the same family, 1204, 1220 and 1236 store their
    ''' index as Format_Voie1 to 3 and call Divise on those same pairs. For Is200300 or isEPK, 800
    ''' and 804 call Divise(1) or Divise(2) on the pairs from 1204 and 1216.
    ''' </summary>
    Private Sub Check_Channel_Relais()
        Dim i As Integer = 0, j As Integer = 0
        If Me.IsATT_ATE Then
            Try
                If Me.Adresse = 800 Then
                    i = 0
                    ' These scans start at index 0 rather than at a Pointeurs entry, and each
                    ' stops at the first entry whose address is not below the target.
                    While Me.Source.Capteur(i).adresse < 1208
                        i += 1
                    End While
                    j = 0
                    While Me.Source.Capteur(j).adresse < 800
                        j += 1
                    End While
                    Me.Source.Capteur(i).LabelPlus.Text = Me.Source.Capteur(j).str_value
                    Me.Source.Capteur(i + 1).LabelPlus.Text = Me.Source.Capteur(j).str_value
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 804 Then
                    i = 0
                    While Me.Source.Capteur(i).adresse < 1224
                        i += 1
                    End While
                    j = 0
                    While Me.Source.Capteur(j).adresse < 804
                        j += 1
                    End While
                    Me.Source.Capteur(i).LabelPlus.Text = Me.Source.Capteur(j).str_value
                    Me.Source.Capteur(i + 1).LabelPlus.Text = Me.Source.Capteur(j).str_value
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 808 Then
                    i = 0
                    While Me.Source.Capteur(i).adresse < 1240
                        i += 1
                    End While
                    j = 0
                    While Me.Source.Capteur(j).adresse < 808
                        j += 1
                    End While
                    Me.Source.Capteur(i).LabelPlus.Text = Me.Source.Capteur(j).str_value
                    Me.Source.Capteur(i + 1).LabelPlus.Text = Me.Source.Capteur(j).str_value
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 1204 Then
                    i = 0
                    ' The combo index is stored as the channel format, so the selected index is
                    ' itself the decimal count that Divise applies.
                    Me.Source.Format_Voie1 = CType(Me.p_Value, typ_Format)
                    While Me.Source.Capteur(i).adresse < 1208
                        i += 1
                    End While
                    Me.Source.Capteur(i).Divise(1)
                    Me.Source.Capteur(i + 1).Divise(1)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 1220 Then
                    i = 0
                    Me.Source.Format_Voie2 = CType(Me.p_Value, typ_Format)
                    While Me.Source.Capteur(i).adresse < 1224
                        i += 1
                    End While
                    Me.Source.Capteur(i).Divise(2)
                    Me.Source.Capteur(i + 1).Divise(2)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 1236 Then
                    i = 0
                    Me.Source.Format_Voie3 = CType(Me.p_Value, typ_Format)
                    While Me.Source.Capteur(i).adresse < 1240
                        i += 1
                    End While
                    Me.Source.Capteur(i).Divise(3)
                    Me.Source.Capteur(i + 1).Divise(3)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        If Me.Is200300 Or Me.isEPK Then
            Try
                If Me.Adresse = 800 Then
                    ' Pointeurs(301) and Pointeurs(304) are the starting points for 1204 and 1216,
                    ' since 1204 / 4 = 301 and 1216 / 4 = 304.
                    i = Me.Source.Pointeurs(301)
                    While Me.Source.Capteur(i).adresse < 1204
                        i += 1
                    End While
                    Me.Source.Capteur(i).Divise(1)
                    Me.Source.Capteur(i + 1).Divise(1)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 804 Then
                    i = Me.Source.Pointeurs(304)
                    While Me.Source.Capteur(i).adresse < 1216
                        i += 1
                    End While
                    Me.Source.Capteur(i).Divise(2)
                    Me.Source.Capteur(i + 1).Divise(2)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                If Me.Adresse = 1608 Or _
                    Me.Adresse = 1628 Or _
                    Me.Adresse = 1648 Or _
                    Me.Adresse = 1668 Then
                    ' The scan starts at Pointeurs(address / 4); for 1628 that is Pointeurs(407).
                    i = Me.Source.Pointeurs(CInt(Me.Adresse / 4))
                    While Me.Source.Capteur(i).adresse < Me.Adresse
                        i += 1
                    End While
                    ' Both thresholds (i + 2 and i + 3, after the mode combo at i + 1) take the
                    ' format of the channel this selector names, as in Refresh_Unit, and the
                    ' label text of this entry is copied to the entry two places before it.
                    Me.Source.Capteur(i + 2).Divise(Me.Source.Capteur(i).p_value)
                    Me.Source.Capteur(i + 3).Divise(Me.Source.Capteur(i).p_value)
                    Me.Source.Capteur(i - 2).labelplus.text = Me.Source.Capteur(i).labelplus.text
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps a typ_Format, used throughout as a decimal count, to a Format pattern with that many
    ''' zeros after the point. A code with no Case returns Nothing, the function's default.
    ''' </summary>
    Private Function Calcul_Str_Format(ByVal Code As typ_Format) As String
        Select Case Code
            Case typ_Format.O : Calcul_Str_Format = "0"
            Case typ_Format.O_O : Calcul_Str_Format = "0.0"
            Case typ_Format.O_OO : Calcul_Str_Format = "0.00"
            Case typ_Format.O_OOO : Calcul_Str_Format = "0.000"
        End Select
    End Function

    ''' <summary>
    ''' Turns the selected index of this channel's combo into Format_VoieN, and does nothing unless
    ''' the address and channel agree (800/1, 804/2, 808/3, 812/4). The designation tests are
    ''' independent Ifs, so when several match, the last one wins. When none matches, Tmp keeps the
    ''' enum's zero value. An index past the end of the chosen table throws out of this method.
    ''' </summary>
    Private Sub Calcul_Format(ByVal Channel As Byte)
        Dim Tmp As typ_Format
        If ((Me.Adresse = 800) And (Channel = 1)) Or ((Me.Adresse = 804) And (Channel = 2)) Or ((Me.Adresse = 808) And (Channel = 3)) Or ((Me.Adresse = 812) And (Channel = 4)) Then
            'Si c'est un CPE300 
            If Me.Source.Designation.ToString.IndexOf("CPE") > -1 Then
                ' The HighRes table applies only to the exact designation compared here with
                ' DixiemePa True. Other designations that contain the family text use the plain
                ' table.
                If Me.Source.Designation = "CPE301" And Me.Source.DixiemePa = True Then
                    Tmp = Me.Format_CPE_HighRes(CInt(Me.p_Value))
                Else
                    Tmp = Format_CPE(CInt(Me.p_Value))
                End If
            End If
            'Si c'est un CP201
            If Me.Source.Designation = "CP201" Then
                Tmp = Format_CP201(CInt(Me.p_Value))
            End If
            'Si c'est un CP202
            If Me.Source.Designation = "CP202" Then
                Tmp = Format_CP202(CInt(Me.p_Value))
            End If
            'Si c'est un CP203
            If Me.Source.Designation = "CP203" Then
                Tmp = Format_CP203(CInt(Me.p_Value))
            End If
            'Si c'est un CP204
            If Me.Source.Designation = "CP204" Then
                Tmp = Format_CP204(CInt(Me.p_Value))
            End If
            'Si c'est un TH200
            If Me.Source.Designation = "TH200" Then
                Tmp = Format_TH200(CInt(Me.p_Value))
            End If
            'Si c'est un CTV200 ou CTV300
            If InStr(CStr(Me.Source.Designation), "CTV", CompareMethod.Text) > 0 Then
                ' This is a substring test, unlike the exact comparisons around it, so any
                ' designation containing the text matches.
                Tmp = Format_CTV200_300(CInt(Me.p_Value))
            End If
            'Si c'est un CP301 ou CP302 ou CP303
            If Me.Source.Designation = "CP301" Or _
                Me.Source.Designation = "CP302" Or _
                Me.Source.Designation = "CP303" Then
                If Me.Source.Designation = "CP301" And Me.Source.DixiemePa = True Then
                    Tmp = Format_CP301_303_HighRes(CInt(Me.p_Value))
                Else
                    Tmp = Format_CP301_303(CInt(Me.p_Value))
                End If
            End If
            'Si c'est un CP304
            If Me.Source.Designation = "CP304" Then
                Tmp = Format_CP304(CInt(Me.p_Value))
            End If
            'Si c'est un TH300 ou un THA300
            If Me.Source.Designation = "TH300" Or InStr(CStr(Me.Source.Designation), "THA300", CompareMethod.Text) > 0 Then
                Tmp = Format_TH300(CInt(Me.p_Value))
            End If
            'Si c'est un TT300
            If Me.Source.Designation = "TT300" Then
                Tmp = Format_TT300(CInt(Me.p_Value))
            End If
            'Si c'est un CPA301 ou CPA302 ou CPA303
            If InStr(CStr(Me.Source.Designation), "CPA301", CompareMethod.Text) > 0 Or _
                InStr(CStr(Me.Source.Designation), "CPA302", CompareMethod.Text) > 0 Or _
                InStr(CStr(Me.Source.Designation), "CPA303", CompareMethod.Text) > 0 Then
                If InStr(CStr(Me.Source.Designation), "CPA301", CompareMethod.Text) > 0 And Me.Source.DixiemePa = True Then
                    Tmp = Format_CPA301_303_HighRes(CInt(Me.p_Value))
                Else
                    Tmp = Format_CPA301_303(CInt(Me.p_Value))
                End If
            End If
            'Si c'est un CPA304
            If InStr(CStr(Me.Source.Designation), "CPA304", CompareMethod.Text) > 0 Then
                Tmp = Format_CPA304(CInt(Me.p_Value))
            End If

            'Si c'est un EPK301 ou EPK303 ou EPK304 (ou EPK)
            If InStr(CStr(Me.Source.Designation), "EPK", CompareMethod.Text) > 0 Then
                ' For this family, channels 1 and 2 use the longer tables and channels 3 and 4 use
                ' the single-element table.
                If Channel = 1 Or Channel = 2 Then
                    If InStr(CStr(Me.Source.Designation), "EPK304", CompareMethod.Text) > 0 Then
                        Tmp = Format_EPK304_Ch1And2(CInt(Me.p_Value))
                    Else
                        Tmp = Format_EPK301_303_Ch1And2(CInt(Me.p_Value))
                    End If
                Else
                    Tmp = Format_EPK_Ch3And4(CInt(Me.p_Value))
                End If
            End If
            'Si c'est un HTP300
            If Me.Source.Designation = "HTP300" Then
                Tmp = Format_HTP300(CInt(Me.p_Value))
            End If
            'Transmet à toutes les voies
            If Channel = 2 Then
                ' Channel 1 and any unexpected channel number both write Format_Voie1.
                Me.Source.Format_Voie2 = Tmp
            ElseIf Channel = 3 Then
                Me.Source.Format_Voie3 = Tmp
            ElseIf Channel = 4 Then
                Me.Source.Format_Voie4 = Tmp
            Else
                Me.Source.Format_Voie1 = Tmp
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the channel formats to the boxes that show channel values after a format change.
    ''' The pair starting at 1204 gets Format_Voie1. For Is200300 or isEPK, the next pair gets
    ''' Format_Voie2, and each selector at 1608, 1628, 1648 and 1668 passes the format of the
    ''' channel it names to the two boxes after it. For IsCPE, the two boxes after each of 1608,
    ''' 1624, 1640 and 1656 get Format_Voie1. Each step sits in its own Try, so a missing box skips
    ''' only that step.
    ''' </summary>
    Private Sub Refresh_Unit()
        Dim i As Integer
        i = Source.Pointeurs(301)
        While Source.Capteur(i).adresse < 1204
            i += 1
        End While
        If Me.IsATT_ATE Then
            ' For IsATT_ATE the formatted pair starts one entry after the first entry at or above
            ' 1204.
            i = CInt(i + 1)
        End If
        Try
            Source.Capteur(i).numerik.Tag = Source.Format_Voie1
            Call Valide_Numerik(Source.Capteur(i).numerik)
        Catch ex As Exception
        End Try
        Try
            Source.Capteur(i + 1).numerik.Tag = Source.Format_Voie1
            Call Valide_Numerik(Source.Capteur(i + 1).numerik)
        Catch ex As Exception
        End Try
        Try
            Source.Capteur(i).LabelPlus.refresh()
        Catch ex As Exception
        End Try
        Try
            Source.Capteur(i + 1).LabelPlus.refresh()
        Catch ex As Exception
        End Try
        If Is200300 Or Me.isEPK Then
            Try
                i = CInt(i + 2)
                Source.Capteur(i).numerik.Tag = Source.Format_Voie2
                Call Valide_Numerik(Source.Capteur(i).numerik)
            Catch ex As Exception
            End Try
            Try
                Source.Capteur(i + 1).numerik.Tag = Source.Format_Voie2
                Call Valide_Numerik(Source.Capteur(i + 1).numerik)
            Catch ex As Exception
            End Try
            Try
                Source.Capteur(i).LabelPlus.refresh()
            Catch ex As Exception
            End Try
            Try
                Source.Capteur(i + 1).LabelPlus.refresh()
            Catch ex As Exception
            End Try
        End If
        If Is200300 Or Me.isEPK Then
            Try
                ' Pointeurs 402, 407, 412 and 417 are the starting points for 1608, 1628, 1648 and
                ' 1668, each address divided by 4.
                i = Source.Pointeurs(402)
                While Source.Capteur(i).adresse < 1608
                    i += 1
                End While
                If Source.Capteur(i).p_value = 2 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie2
                ElseIf Source.Capteur(i).p_value = 3 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie3
                ElseIf Source.Capteur(i).p_value = 4 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie4
                Else
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                End If
                ' Valide_Numerik after each Tag change makes the box's own ValueChanged apply the
                ' new decimal count. The third call nudges the selector box itself.
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
                Source.Capteur(i + 3).numerik.Tag = Source.Capteur(i + 2).numerik.Tag
                Call Valide_Numerik(Source.Capteur(i + 3).numerik)
                Call Valide_Numerik(Source.Capteur(i).numerik)
                Source.Capteur(i).LabelPlus.refresh()
            Catch ex As Exception
            End Try
            Try
                i = Source.Pointeurs(407)
                While Source.Capteur(i).adresse < 1628
                    i += 1
                End While
                If Source.Capteur(i).p_value = 2 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie2
                ElseIf Source.Capteur(i).p_value = 3 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie3
                ElseIf Source.Capteur(i).p_value = 4 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie4
                Else
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                End If
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
                Source.Capteur(i + 3).numerik.Tag = Source.Capteur(i + 2).numerik.Tag
                Call Valide_Numerik(Source.Capteur(i + 3).numerik)
                Call Valide_Numerik(Source.Capteur(i).numerik)
                Source.Capteur(i).LabelPlus.refresh()
            Catch ex As Exception
            End Try
            Try
                i = Source.Pointeurs(412)
                While Source.Capteur(i).adresse < 1648
                    i += 1
                End While
                If Source.Capteur(i).p_value = 2 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie2
                ElseIf Source.Capteur(i).p_value = 3 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie3
                ElseIf Source.Capteur(i).p_value = 4 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie4
                Else
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                End If
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
                Source.Capteur(i + 3).numerik.Tag = Source.Capteur(i + 2).numerik.Tag
                Call Valide_Numerik(Source.Capteur(i + 3).numerik)
                Call Valide_Numerik(Source.Capteur(i).numerik)
                Source.Capteur(i).LabelPlus.refresh()
            Catch ex As Exception
            End Try
            Try
                i = Source.Pointeurs(417)
                While Source.Capteur(i).adresse < 1668
                    i += 1
                End While
                If Source.Capteur(i).p_value = 2 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie2
                ElseIf Source.Capteur(i).p_value = 3 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie3
                ElseIf Source.Capteur(i).p_value = 4 Then
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie4
                Else
                    Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                End If
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
                Source.Capteur(i + 3).numerik.Tag = Source.Capteur(i + 2).numerik.Tag
                Call Valide_Numerik(Source.Capteur(i + 3).numerik)
                Call Valide_Numerik(Source.Capteur(i).numerik)
                Source.Capteur(i).LabelPlus.refresh()
            Catch ex As Exception
            End Try
        End If

        If Me.IsCPE Then
            Try
                ' 402, 406, 410 and 414 are 1608, 1624, 1640 and 1656 divided by 4. Here every
                ' selector's boxes get Format_Voie1, whatever the selector's value.
                i = Source.Pointeurs(402)
                While Source.Capteur(i).adresse < 1608
                    i += 1
                End While
                Source.Capteur(i + 1).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 1).numerik)
                Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
            Catch ex As Exception
            End Try
            Try
                i = Source.Pointeurs(406)
                While Source.Capteur(i).adresse < 1624
                    i += 1
                End While
                Source.Capteur(i + 1).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 1).numerik)
                Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
            Catch ex As Exception
            End Try
            Try
                i = Source.Pointeurs(410)
                While Source.Capteur(i).adresse < 1640
                    i += 1
                End While
                Source.Capteur(i + 1).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 1).numerik)
                Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
            Catch ex As Exception
            End Try
            Try
                i = Source.Pointeurs(414)
                While Source.Capteur(i).adresse < 1656
                    i += 1
                End While
                Source.Capteur(i + 1).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 1).numerik)
                Source.Capteur(i + 2).numerik.Tag = Source.Format_Voie1
                Call Valide_Numerik(Source.Capteur(i + 2).numerik)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Makes a box re-run its ValueChanged handler, which applies a new Tag, with little change to
    ''' what it shows. Each assignment that changes Value fires ValueChanged, so the first nudge of
    ''' 1e-7 lets the owning handler pick up the Tag. The second nudge, 1e-7 /
    ''' Diviseur(|DecimalPlaces - Tag|), goes the opposite way when the Tag is at least
    ''' DecimalPlaces; when the two are equal, it cancels the first nudge exactly.
    ''' </summary>
    Private Sub Valide_Numerik(ByRef Obj As NumericUpDown)
        Dim Tmp As Single = CSng(Obj.DecimalPlaces - Val(Obj.Tag))
        ' The first nudge goes up unless the box is already at Maximum, in which case it goes
        ' down.
        If Obj.Value < Obj.Maximum Then
            Obj.Value = CDec(Obj.Value + 0.0000001)
            If Tmp <= 0 Then
                Tmp = Tmp * -1
                Obj.Value = Obj.Value - CDec(0.0000001 / Diviseur(CInt(Tmp)))
            Else
                Obj.Value = Obj.Value + CDec(0.0000001 / Diviseur(CInt(Tmp)))
            End If
        ElseIf Obj.Value > Obj.Minimum Then
            Obj.Value = CDec(Obj.Value - 0.0000001)
            If Tmp <= 0 Then
                Tmp = Tmp * -1
                Obj.Value = Obj.Value + CDec(0.0000001 / Diviseur(CInt(Tmp)))
            Else
                Obj.Value = Obj.Value - CDec(0.0000001 / Diviseur(CInt(Tmp)))
            End If
        Else
            ' This branch is reached only when Value sits on both limits at once, so the box has
            ' no room to move and the rounding below is skipped.
            Obj.Value = Obj.Minimum
            Exit Sub
        End If
        Try
            ' Rounds to the box's decimal places, which ValueChanged has set from Tag, so the
            ' nudges above go; for example, 12.3500001 with 2 decimals becomes 1235 / 100 =
            ' 12.35. If the result falls outside the range, the Catch clamps it to Maximum or
            ' Minimum.
            Obj.Value = CDec(CDbl(Math.Round(CDbl(Obj.Value) * Diviseur(Obj.DecimalPlaces))) / Diviseur(Obj.DecimalPlaces))
        Catch exp As Exception
            ' The rounded value is recomputed only to tell which limit it crossed.
            If CDbl(Math.Round(CDbl(Obj.Value) * Diviseur(Obj.DecimalPlaces)) / Diviseur(Obj.DecimalPlaces)) > CDbl(Obj.Maximum) Then
                Obj.Value = Obj.Maximum
            Else
                Obj.Value = Obj.Minimum
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the second box's Enabled in step with the first, but forces it off while the container
    ''' control of the first box is disabled. With no second box, the Try skips this.
    ''' </summary>
    Private Sub Numerik_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Numerik.EnabledChanged
        ' Enable or disable numerik 2
        Try
            If Numerik2.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                If CBool(sender.GetContainerControl.enabled) Then
                    If Numerik.Enabled Then
                        Numerik2.Enabled = True
                    Else
                        Numerik2.Enabled = False
                    End If
                Else
                    Numerik2.Enabled = False
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Converts an edit in the second box back into the first, the inverse of the conversion in
    ''' Numerik_ValueChanged. Millimetres are divided by 25.4, the "°F" tag divides by 1.8, and
    ''' otherwise (F - 32) / 1.8 is used, so 68 gives 20. A result outside the first box's range
    ''' throws on assignment and is clamped to Maximum or Minimum. The two handlers feed each other,
    ''' but a NumericUpDown raises ValueChanged only when its value actually changes, so the
    ''' exchange ends once the two boxes agree.
    ''' </summary>
    Private Sub Numerik2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Numerik2.ValueChanged
        If Numerik2.Tag.ToString = "mm" Then
            Try
                Numerik.Value = CDec(Me.Numerik2.Value / 25.4)
            Catch
                If Me.Numerik2.Value / 25.4 > Me.Numerik.Maximum Then
                    Me.Numerik.Value = Me.Numerik.Maximum
                Else
                    Me.Numerik.Value = Me.Numerik.Minimum
                End If
            End Try
        ElseIf Numerik2.Tag.ToString = "°F" Then
            Try
                Numerik.Value = CDec(Me.Numerik2.Value / 1.8)
            Catch
                If Me.Numerik2.Value / 1.8 > Me.Numerik.Maximum Then
                    Me.Numerik.Value = Me.Numerik.Maximum
                Else
                    Me.Numerik.Value = Me.Numerik.Minimum
                End If
            End Try
        Else
            Try
                Numerik.Value = CDec((Me.Numerik2.Value - 32) / 1.8)
            Catch
                If (Me.Numerik2.Value - 32) / 1.8 > Me.Numerik.Maximum Then
                    Me.Numerik.Value = Me.Numerik.Maximum
                Else
                    Me.Numerik.Value = Me.Numerik.Minimum
                End If
            End Try
        End If
    End Sub

    Private Sub Numerik2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Numerik2.KeyPress
        If CBool(sender.enabled) Then
            If CStr(e.KeyChar) Like "." Then
                System.Windows.Forms.SendKeys.Send(",")
            End If
        End If
        Exit Sub
    End Sub

    Private Sub Numerik2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Numerik2.LostFocus
        If sender.text <> Format(sender.value, CStr(sender.tag)) Then
            sender.Update()
        End If
        sender.Refresh()
    End Sub

#End Region

#Region " Option "

    ''' <summary>
    ''' Runs the same logic as Option_1_CheckedChanged when the radio is placed on a parent. The
    ''' dependent combo and boxes after 1200, 1216 or 1232 thus take their first enabled state from
    ''' the radio before any click.
    ''' </summary>
    Private Sub Option_1_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option_1.ParentChanged
        Try
            If sender.Checked Then
                Me.p_Value = 1.0#
            Else
                Me.p_Value = 0.0#
            End If
        Catch ex As Exception
        End Try
        If Me.IsATT_ATE Then
            If (Me.Adresse = 1200) Or (Me.Adresse = 1216) Or (Me.Adresse = 1232) Then
                Dim n As Integer = 0
                While (Me.Source.Capteur(n).adresse < Me.Adresse)
                    n = n + 1
                End While
                If Me.p_Value = 1.0# Then
                    Me.Source.Capteur(n + 1).combo.enabled = True
                    Me.Source.Capteur(n + 2).numerik.enabled = True
                    Me.Source.Capteur(n + 3).numerik.enabled = True
                Else
                    Me.Source.Capteur(n + 1).combo.enabled = False
                    Me.Source.Capteur(n + 2).numerik.enabled = False
                    Me.Source.Capteur(n + 3).numerik.enabled = False
                End If
            End If
        End If
        If memChange > -999999 Then
            If memChange <> Me.p_Value Then
                Change = True
            Else
                Change = False
            End If
        End If
    End Sub
#End Region

#Region " Combo "

    ''' <summary>
    ''' After any key release, the combo text is put back to the item at p_Value, so typed text
    ''' never stands as the value; an index out of range is ignored.
    ''' </summary>
    Private Sub Combo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo.KeyUp
        Try
            Combo.Text = CStr(Me.Combo.Items(CInt(Me.p_Value)))
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

End Class
