''' <summary>
''' Port detection is tested with an ATE device linked as COM1. A stored port 3 with no link behind
''' it must be replaced by 1, with COM2 hidden. Clicking COM1 must store and check it again.
''' </summary>
Public Class PortTests

    <Fact>
    Public Sub PortDetectionShowsTheStandInAndHidesAbsentPorts()
        Dim Device = StartDevice("ATE")
        Try
            Using F As New Main_Frm()
                ' The port setting is saved after the window is built but before detection runs,
                ' so Find_Present_COM sees port 3.
                SaveSetting("KIMO", "LCC300", "Com", "3")
                CallPrivate(F, "Find_Present_COM")
                Assert.True(F.MenuCOM1.Visible)
                Assert.False(F.MenuCOM2.Visible)
                Assert.True(F.MenuCOM1.Checked)
                Assert.Equal(1, F.ComPort)
                Assert.Equal("1", GetSetting("KIMO", "LCC300", "Com", ""))
                ' Choosing a port in Parametres > COM stores it and checks it.
                SaveSetting("KIMO", "LCC300", "Com", "3")
                ' The item is unchecked first, which shows that the click itself sets the check
                ' mark.
                F.MenuCOM1.Checked = False
                CallPrivate(F, "MenuCOM1_Click", F.MenuCOM1, EventArgs.Empty)
                Assert.Equal("1", GetSetting("KIMO", "LCC300", "Com", ""))
                Assert.True(F.MenuCOM1.Checked)
            End Using
        Finally
            Device.Stop()
        End Try
    End Sub

End Class
