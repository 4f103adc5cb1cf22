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
                    Answers.Respond = Function(Text) "No"
                    F.Show()
                    Application.DoEvents()
                    Assert.Equal(WithDevice, Answers.Texts.Contains(F.Resource.GetString("Txt_MSG_QuestionReadCapteur")))
                    Assert.True(F.Enabled)
                End Using
            Finally
                If WithDevice Then Device.Stop()
            End Try
        Next
    End Sub

End Class
