Public Class SettingsTests

    <Fact>
    Public Sub ReadShowsDesignationOptionsTabsAndValues()
        Using S As New Session("200_300")
            S.Read()
            Dim F = S.Window
            ' Reading raises no message box.
            Assert.Empty(S.Answers.Texts)
            Assert.Equal("CP303", F.Label1.Text)
            Assert.Equal("Display" & vbCrLf & "Square root (air speed)" & vbCrLf, F.LabelOptions.Text)
            Assert.Equal({"General", "Channels", "Analog outputs", "Alarms", "Settings", "Speed and flow"}, F.Tab.TabPages.Cast(Of TabPage).Select(Function(P) P.Text))
            Assert.Equal({"Relay 1", "Relay 2", "LED 1", "LED 2"}, F.TabAlarmes.TabPages.Cast(Of TabPage).Select(Function(P) P.Text))
            Assert.Equal(7D, S.Entry(102).Numerik.Value)
            Assert.Equal("12.05.1234", S.Entry(105).Label.Text)
            Assert.True(F.MenuWrite.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AChangedSettingTurnsValiderTomatoAndEcritureWritesIt()
        Using S As New Session("200_300")
            S.Read()
            ' The colour is updated by the window's timers, so each check waits a second for them
            ' to run.
            S.Wait(1000)
            Assert.Equal(Color.Silver, S.Window.BpValider.BackColor)
            S.Entry(102).Numerik.Value = 3
            S.Wait(1000)
            Assert.Equal(Color.Tomato, S.Window.BpValider.BackColor)
            ' Validating writes the new value to register &H198 without any message; the later
            ' Read confirms that the device kept it.
            CallPrivate(S.Window, "BpValider_Click", S.Window.BpValider, EventArgs.Empty)
            Assert.Empty(S.Answers.Texts)
            Assert.Equal(3L, S.Device.Registers(&H198))
            S.Wait(1000)
            Assert.Equal(Color.Silver, S.Window.BpValider.BackColor)
            S.Read()
            Assert.Equal(3D, S.Entry(102).Numerik.Value)
        End Using
    End Sub

    <Fact>
    Public Sub AUnitWithTheSameDecimalsKeepsTheOutputScale()
        Using S As New Session("200_300")
            S.Read()
            ' Units 5 and 6 of the CP303 both show one decimal.
            S.Entry(200).Combo.SelectedIndex = 5
            S.Entry(301).Numerik.Value = 12.3D
            S.Entry(200).Combo.SelectedIndex = 6
            Assert.Equal(12.3D, S.Entry(301).Numerik.Value)
        End Using
    End Sub

    <Fact>
    Public Sub EcritureToAnotherDeviceOrToNoneWritesNothing()
        Using S As New Session("CPE")
            S.Read()
            S.Device.Stop()
            CallPrivate(S.Window, "Ecriture")
            Dim Other = StartDevice("HTP300")
            Try
                CallPrivate(S.Window, "Ecriture")
                Assert.Equal({"No sensor", "Incompatible device"}, S.Answers.Texts)
                Assert.DoesNotContain(Other.Commands, Function(C) C.StartsWith("W"))
            Finally
                Other.Stop()
            End Try
        End Using
    End Sub

End Class

Public Class DisplayCodeTests

    <Fact>
    Public Sub ClickingASegmentTogglesItsBitAndEcritureWritesTheCodes()
        Using S As New Session("ATE")
            S.Read()
            Dim F = S.Window
            ' The array is the window's own, so the click's change shows here without fetching it
            ' again.
            Dim Code = CType(GetPrivate(F, "Code"), Long())
            Assert.Equal({5L, 3L}, {Code(0), Code(1)})
            ' The top bar of the first digit is segment 1: bit 0 on the ATE300 range.
            Dim Click As New MouseEventArgs(MouseButtons.Left, 1, CInt(F.PictureLCD1.Width * 0.55), CInt(F.PictureLCD1.Height * 0.04), 0)
            CallPrivate(F, "PictureLCD1_MouseDown", F.PictureLCD1, Click)
            ' Bit 0 is cleared, so 5 becomes 4.
            Assert.Equal(4L, Code(0))
            S.Wait(1000)
            Assert.Equal(Color.Tomato, F.BpValider.BackColor)
            CallPrivate(F, "Ecriture")
            Assert.Empty(S.Answers.Texts)
            ' Register 2800 packs Code(0) in the low 16 bits and Code(1) above them: 4 + 65536 × 3
            ' = 196612.
            Assert.Equal(4L + 65536 * 3, S.Device.Registers(2800))
            S.Read()
            Code = CType(GetPrivate(F, "Code"), Long())
            Assert.Equal({4L, 3L}, {Code(0), Code(1)})
        End Using
    End Sub

End Class
