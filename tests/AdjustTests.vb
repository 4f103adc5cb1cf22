Public Class DialogTests

    ''' <summary>Types an answer into the program's input boxes, one per prompt, and presses OK.</summary>
    Private Shared Sub Type(ByVal S As Session, ByVal ParamArray Values() As String)
        Dim Queue As New Queue(Of String)(Values)
        S.Answers.OnForms = Sub(Forms)
                                Dim Box = Forms.FirstOrDefault(Function(F) F.Visible AndAlso F.Modal AndAlso Descendants(F).OfType(Of TextBox).Any())
                                If Box Is Nothing OrElse Queue.Count = 0 Then Return
                                Descendants(Box).OfType(Of TextBox).First().Text = Queue.Dequeue()
                                Descendants(Box).OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick()
                            End Sub
    End Sub

    <Fact>
    Public Sub AdjustingTheVoltageOutputWritesItsTwoPointFit()
        Using S As New Session("200_300")
            S.Answers.Respond = Function(Text) "OK"
            Type(S, "0.7", "10.3")
            ' As MenuAjust_Click does, behind the licence check that the test starts past.
            Dim Ctrl As New Ajust_Frm(S.Window, S.Window.Resource)
            Ctrl.Show()
            Application.DoEvents()
            Assert.Equal("CP303", Ctrl.Text)
            Assert.False(S.Window.Enabled)
            Ctrl.CheckOutput1V.Checked = True
            Ctrl.ButtonStart.PerformClick()
            Assert.Contains("A(10,0)", S.Device.Commands)
            Assert.Contains("A(10,1)", S.Device.Commands)
            Assert.Equal(7448L, S.Device.Registers(20))
            Assert.Equal(43906L, S.Device.Registers(24))
            Assert.Equal(&H1211L, S.Device.Registers(8))
            Assert.True(Ctrl.IsDisposed)
            Assert.True(S.Window.Enabled)
        End Using
    End Sub

End Class
