''' <summary>
''' Each test checks sensor detection against a Transmitter that answers on a pseudo-terminal linked
''' as COM1. The Transmitter is started either from a named family file through StartDevice or from
''' a temporary register file of address=value lines. A new Classe_300 then probes port 1 through
''' Presence_Capteur, and the test checks what it reports. Every started device is stopped in a
''' Finally, which frees the COM1 link before the next test claims the same port. The register-file
''' tests show that register 8 (the option word) and &amp;HB00 (full scale) decide the designation.
''' </summary>
Public Class DetectionTests

    <Fact>
    Public Sub PresenceGivesTheDesignationWithItsRangeDigitAndFlags()
        Dim Device = StartDevice("200_300")
        Try
            Dim NG As New Classe_300
            Assert.True(NG.Presence_Capteur(1))
            Assert.Equal("CP303", NG.Designation)
            Assert.True(NG.SQR)
            Assert.True(NG.Afficheur)
            Assert.False(NG.Modbus)
            Assert.Equal(Classe_300.typ_Domaine.Pression, NG.Type_Domaine)
        Finally
            Device.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub NoDeviceBehindThePortGivesNoSensor()
        ' No Transmitter is started here, so COM1 has no link, and presence must come back False
        ' rather than throwing.
        Dim NG As New Classe_300
        Assert.False(NG.Presence_Capteur(1))
    End Sub

    <Fact>
    Public Sub StartAsksToReadOnlyWhenADeviceAnswers()
        Settings("1", "OFF")
        For Each WithDevice As Boolean In {True, False}
            Dim Device = If(WithDevice, StartDevice("THA300"), Nothing)
            Try
                Using Answers As New Dialogs, F As New Main_Frm()
                    ' Answering "No" declines the offered read, so the window must stay enabled
                    ' without reading anything.
                    Answers.Respond = Function(Text) "No"
                    F.Show()
                    Application.DoEvents()
                    ' The expected question comes from the window's own resources, so the
                    ' comparison follows whichever language the window loaded.
                    Assert.Equal(WithDevice, Answers.Texts.Contains(F.Resource.GetString("Txt_MSG_QuestionReadCapteur")))
                    Assert.True(F.Enabled)
                End Using
            Finally
                ' Device stays Nothing on the pass without a device, so Stop is called only when a
                ' device was started.
                If WithDevice Then Device.Stop()
            End Try
        Next
    End Sub

    ''' <summary>Option word at 8 and full scale at &amp;HB00 give the designation (Presence_Capteur).</summary>
    <Theory>
    <InlineData(&H9, 0, "CP203")>
    <InlineData(&H6, 0, "CTV210")>
    <InlineData(&H2, 0, "CTV200")>
    <InlineData(&H13, 0, "TT300")>
    <InlineData(&H10, 0, "TH300")>
    <InlineData(&H811, 250, "CP300 H")>
    <InlineData(&HA1, 0, "HTP300")>
    Public Sub OptionWordAndFullScaleGiveTheDesignation(ByVal OptionWord As Integer, ByVal FullScale As Integer, ByVal Designation As String)
        Dim File = IO.Path.GetTempFileName()
        ' The Transmitter constructor parses each side with Val, so "&HB00" loads register 2816.
        ' Register 8 gets the option word given in decimal.
        IO.File.WriteAllText(File, "8=" & OptionWord & vbLf & "&HB00=" & FullScale & vbLf)
        Dim Device As New Transmitter.Transmitter(File)
        Device.Start(Environment.CurrentDirectory, 1)
        Try
            Dim NG As New Classe_300
            Assert.True(NG.Presence_Capteur(1))
            Assert.Equal(Designation, NG.Designation)
        Finally
            Device.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TheSameSensorCheckOfATHLeavesSensorMode()
        Dim File = IO.Path.GetTempFileName()
        ' 16 is &H10, the option word the theory above maps to TH300. Register 12 is set to 16 as
        ' well.
        IO.File.WriteAllText(File, "8=16" & vbLf & "12=16" & vbLf)
        Dim Device As New Transmitter.Transmitter(File)
        Device.Start(Environment.CurrentDirectory, 1)
        Try
            Dim NG As New Classe_300
            Assert.True(NG.Presence_Capteur(1))
            Assert.True(NG.Presence_Same_Capteur(1))
            ' Only the last B( command counts, so the check may send other B commands first. It
            ' must end by sending B(0).
            Assert.Equal("B(0)", Device.Commands.Last(Function(C) C.StartsWith("B(")))
        Finally
            Device.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AnOptionWordOfZeroIsNoSensor()
        Dim File = IO.Path.GetTempFileName()
        ' The file has no line for 8, so R(8) is answered with 0. Presence_Capteur must treat that
        ' option word as no sensor.
        IO.File.WriteAllText(File, "12=16" & vbLf)
        Dim Device As New Transmitter.Transmitter(File)
        Device.Start(Environment.CurrentDirectory, 1)
        Try
            Assert.False(New Classe_300().Presence_Capteur(1))
        Finally
            Device.Stop()
        End Try
    End Sub

End Class
