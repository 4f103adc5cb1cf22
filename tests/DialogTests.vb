''' <summary>
''' These tests drive the program's dialogs end to end against a Session whose Transmitter serves
''' the 200_300 family, then check the commands it received and the registers it stored. Type queues
''' answers for input boxes. OpenAdjustment and Activate open a window and script the form they
''' expect, and tests set their own OnForms callbacks for the measurement and option forms. Each
''' callback is installed before the click or call that opens its dialog, and it ends that dialog by
''' pressing its button or closing it.
''' </summary>
Public Class DialogTests

    ''' <summary>Types an answer into the program's input boxes, one per prompt, and presses OK.</summary>
    Private Shared Sub Type(ByVal S As Session, ByVal ParamArray Values() As String)
        ' The queue keeps the answers in prompt order. Once it is empty, later prompts are left
        ' untouched.
        Dim Queue As New Queue(Of String)(Values)
        S.Answers.OnForms = Sub(Forms)
                                ' Only a visible modal form that contains a TextBox counts as an
                                ' input box. This keeps the callback off the main window and off
                                ' message boxes.
                                Dim Box = Forms.FirstOrDefault(Function(F) F.Visible AndAlso F.Modal AndAlso Descendants(F).OfType(Of TextBox).Any())
                                If Box Is Nothing OrElse Queue.Count = 0 Then Return
                                Descendants(Box).OfType(Of TextBox).First().Text = Queue.Dequeue()
                                ' The button is found by its caption, so this depends on the
                                ' English "OK" text.
                                Descendants(Box).OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick()
                            End Sub
    End Sub

    ''' <summary>Opens the adjustment window as MenuAjust_Click does, behind the licence check that the test starts past.</summary>
    Private Shared Function OpenAdjustment(ByVal S As Session) As Ajust_Frm
        ' The window is built directly with the main window and its resources. DoEvents lets it
        ' load before the caption is read.
        Dim Ctrl As New Ajust_Frm(S.Window, S.Window.Resource)
        Ctrl.Show()
        Application.DoEvents()
        Return Ctrl
    End Function

    <Fact>
    Public Sub AdjustingTheVoltageOutputWritesItsTwoPointFit()
        Using S As New Session("200_300")
            S.Answers.Respond = Function(Text) "OK"
            ' Two numbers are typed at the adjustment's two prompts, in the order the prompts
            ' appear.
            Type(S, "0.7", "10.3")
            Dim Ctrl = OpenAdjustment(S)
            Assert.Equal("CP303", Ctrl.Text)
            Assert.False(S.Window.Enabled)
            Ctrl.CheckOutput1V.Checked = True
            Ctrl.ButtonStart.PerformClick()
            Assert.Contains("A(10,0)", S.Device.Commands)
            Assert.Contains("A(10,1)", S.Device.Commands)
            Assert.Equal(7448L, S.Device.Registers(20))
            Assert.Equal(43906L, S.Device.Registers(24))
            ' &H1211 is the option word the activation test also finds in this family, so after
            ' the adjustment register 8 must still hold it.
            Assert.Equal(&H1211L, S.Device.Registers(8))
            Assert.True(Ctrl.IsDisposed)
            Assert.True(S.Window.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AdjustingTheSpeedAsksAgainForAnEntryThatIsNoNumber()
        Using S As New Session("200_300")
            S.Device.Registers(8) = &H2 ' CTV200: speed, range class 200
            S.Answers.Respond = Function(Text) "OK"
            ' "fast" is refused and asked again, so the first "1.5" answers the repeated prompt.
            ' Twelve more "1.5" answers remain for later prompts.
            Type(S, {"fast"}.Concat(Enumerable.Repeat("1.5", 13)).ToArray())
            Dim Ctrl = OpenAdjustment(S)
            Ctrl.CheckMesure1.Checked = True
            Ctrl.CheckMesure2.Checked = False
            Ctrl.ButtonStart.PerformClick()
            ' The typed 1.5 is stored as 150 in both registers, a factor of 100.
            Assert.Equal(150L, S.Device.Registers(232))
            Assert.Equal(150L, S.Device.Registers(280))
            Assert.True(Ctrl.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub StartingAnAdjustmentThatHasNoStepForTheModelLeavesAdjustmentMode()
        Using S As New Session("200_300")
            S.Device.Registers(8) = &H12 ' CTV310: speed, range class 300
            Dim Ctrl = OpenAdjustment(S)
            Ctrl.CheckOutput1V.Checked = True
            Ctrl.ButtonStart.PerformClick()
            Assert.True(Ctrl.IsDisposed)
            Assert.True(S.Window.Enabled)
            ' Leaving adjustment mode shows up as a final B(0) command.
            Assert.Equal("B(0)", S.Device.Commands.Last(Function(C) C.StartsWith("B(")))
        End Using
    End Sub

    <Fact>
    Public Sub MeasurementsShowEachFittedChannelWithItsDecimalsAndUnit()
        Using S As New Session("200_300")
            ' The device is read before the measurements are opened.
            S.Read()
            Dim Shown As New List(Of String)
            S.Answers.OnForms = Sub(Forms)
                                    ' Panel_Masque being visible is taken as the sign that the
                                    ' values are shown. Closing the form lets the click return.
                                    Dim M = Forms.OfType(Of FrmMesures)().FirstOrDefault(Function(F) F.Visible AndAlso F.Panel_Masque.Visible)
                                    If M Is Nothing Then Return
                                    Shown.AddRange({M.Text, M.Label_Mesure1.Text, M.Label_Mesure2.Text, M.Label_Mesure3.Visible.ToString(), M.Label_Mesure4.Visible.ToString()})
                                    M.Close()
                                End Sub
            CallPrivate(S.Window, "Button_Mesures_Click", S.Window.Button_Mesures, EventArgs.Empty)
            ' CP303 shows two channels, pressure in Pa and temperature in °C. Channels 3 and 4
            ' stay hidden.
            Assert.Equal({"CP303", "123 Pa", "21.5 °C", "False", "False"}, Shown)
            Assert.Empty(S.Answers.Texts)

            ' With the device stopped, the same click must report a read error instead of showing
            ' values.
            S.Device.Stop()
            CallPrivate(S.Window, "Button_Mesures_Click", S.Window.Button_Mesures, EventArgs.Empty)
            Assert.Equal({"Read error"}, S.Answers.Texts)
        End Using
    End Sub

    ''' <summary>Opens Commandes &gt; Activer les options, types both codes and presses OK.</summary>
    Private Shared Function Activate(ByVal S As Session, ByVal Code1 As String, ByVal Code2 As String, Optional ByVal Meanwhile As Action = Nothing) As String
        Dim Shown As String = Nothing
        S.Answers.OnForms = Sub(Forms)
                                ' The label's " - n°" part marks the form as ready. The Shown
                                ' guard keeps the callback from filling the same form twice.
                                Dim A = Forms.OfType(Of FrmActivation)().FirstOrDefault(Function(F) F.Visible AndAlso F.Label_Appareil.Text.Contains(" - n°"))
                                If A Is Nothing OrElse Shown IsNot Nothing Then Return
                                Shown = A.Label_Appareil.Text
                                A.TextBox_Code1.Text = Code1
                                ' The validate button must stay disabled until both codes have
                                ' been typed.
                                Assert.False(A.Button_Valider.Enabled)
                                A.TextBox_Code2.Text = Code2
                                Assert.True(A.Button_Valider.Enabled)
                                ' Meanwhile runs after both codes are typed and before the click,
                                ' so a test can change the device during the dialog.
                                If Meanwhile IsNot Nothing Then Meanwhile()
                                A.Button_Valider.PerformClick()
                            End Sub
        CallPrivate(S.Window, "MenuActivation_Click", S.Window.MenuActivation, EventArgs.Empty)
        Return Shown
    End Function

    <Fact>
    Public Sub ActivationRefusesWrongCodesAndConfirmsAnOptionAlreadySet()
        Using S As New Session("200_300")
            S.Read()
            S.Answers.Respond = Function(Text) "No"
            ' Modbus is not set: the purchase check refuses any code 2, and nothing is written.
            Assert.Equal("CP303 - n°12.05.1234", Activate(S, "4567", "123456"))
            ' A code 1 that names no option is refused.
            Activate(S, "1111", "1")
            ' Both refusals give "Wrong code", and not one W command reached the device.
            Assert.Equal({"Wrong code", "Wrong code"}, S.Answers.Texts)
            Assert.DoesNotContain(S.Device.Commands, Function(C) C.StartsWith("W"))
            ' Another transmitter than the one shown: same kind, other serial number.
            Activate(S, "3456", "1", Sub() S.Device.Registers(4) = 12051235)
            Assert.Equal("Incompatible device", S.Answers.Texts.Last())
            ' The serial is restored so the last activation matches the label again.
            S.Device.Registers(4) = 12051234
            ' SQR is set already: register 8 is written back unchanged and the activation confirmed.
            Activate(S, "3456", "1")
            ' &H1211 is concatenated as its decimal value, so the expected command is "W(8,4625)".
            Assert.Contains("W(8," & &H1211 & ")", S.Device.Commands)
            Assert.Equal(&H1211L, S.Device.Registers(8))
            ' Skip(3) passes over the two "Wrong code" messages and "Incompatible device".
            Assert.Equal({"Options activated" & vbCrLf & "Restart the device", "A device is connected. Read it?"}, S.Answers.Texts.Skip(3))
        End Using
    End Sub

    <Fact>
    Public Sub OptionShowsTheSerialAndSavesAKeyThatTheCheckStillRefuses()
        Using S As New Session("200_300")
            ' The key saved beforehand is what the option form must show at first.
            SaveSetting("KIMO", "LCC300", "Key", "old")
            Dim Shown As New List(Of String)
            S.Answers.OnForms = Sub(Forms)
                                    Dim O = Forms.OfType(Of FrmOption)().FirstOrDefault(Function(F) F.Visible)
                                    If O Is Nothing Then Return
                                    Shown.AddRange({O.Text, O.Label_Serial.Text, O.TextBox_Key.Text})
                                    O.TextBox_Key.Text = "12345"
                                    O.Button_Valider.PerformClick()
                                End Sub
            CallPrivate(S.Window, "MenuOption_Click", S.Window.MenuOption, EventArgs.Empty)
            S.Wait(500)
            Assert.Equal({"Option", S.Window.NG.Com.Get_Serial(), "old"}, Shown)
            Assert.Equal("12345", S.Window.NG.Com.Get_Key())
            ' The newly saved key "12345" must still fail Control_Code.
            Assert.False(S.Window.NG.Com.Control_Code())
            S.Read()
            Assert.True(S.Window.Tab.Visible)
            ' After a read the tabs are visible, but the adjustment menu stays hidden.
            Assert.False(S.Window.MenuAjust.Visible)
        End Using
    End Sub

End Class
