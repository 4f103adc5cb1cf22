Public Class MainWindowTests

    <Fact>
    Public Sub MainWindowBuildsWithIconAndMenus()
        Using F As New Main_Frm()
            Assert.NotNull(F.Icon)
            Assert.Equal(4, F.MenuLangues.MenuItems.Count)
            Assert.False(F.MenuAjust.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' A real mouse click (xdotool) on Open a profile reaches the window that the program's own
    ''' loop runs, as Sub Main runs it: the program reports the missing profile database, then the
    ''' window closes.
    ''' </summary>
    <Fact>
    Public Sub AMouseClickReachesTheWindowAfterStart()
        Settings("1", "OFF")
        NewProfileFolder()
        Dim Texts As List(Of String) = Nothing
        Assert.True(RunProgram(Sub(F)
                                   Dim Answers As New Dialogs With {.Respond = Function(Text) "OK"}
                                   Texts = Answers.Texts
                                   AddHandler F.BpWrite.Click, Sub() F.BeginInvoke(New MethodInvoker(AddressOf F.Close))
                                   AddHandler F.Shown, Sub()
                                                           Dim P = F.BpWrite.PointToScreen(New Point(F.BpWrite.Width \ 2, F.BpWrite.Height \ 2))
                                                           Diagnostics.Process.Start("xdotool", "sleep 1 mousemove --sync " & P.X & " " & P.Y & " click 1")
                                                       End Sub
                               End Sub))
        Assert.Equal({"No profile database"}, Texts)
    End Sub

End Class
