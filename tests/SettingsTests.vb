Public Class SettingsTests

    <Fact>
    Public Sub ReadShowsDesignationOptionsTabsAndValues()
        Using S As New Session("200_300")
            S.Read()
            Dim F = S.Window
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
            S.Wait(1000)
            Assert.Equal(Color.Silver, S.Window.BpValider.BackColor)
            S.Entry(102).Numerik.Value = 3
            S.Wait(1000)
            Assert.Equal(Color.Tomato, S.Window.BpValider.BackColor)
            CallPrivate(S.Window, "BpValider_Click", S.Window.BpValider, EventArgs.Empty)
            Assert.Empty(S.Answers.Texts)
            Assert.Equal(3L, S.Device.Registers(&H198))
            S.Wait(1000)
            Assert.Equal(Color.Silver, S.Window.BpValider.BackColor)
            S.Read()
            Assert.Equal(3D, S.Entry(102).Numerik.Value)
        End Using
    End Sub

End Class
