Public Class MainWindowTests

    <Fact>
    Public Sub MainWindowBuildsWithIconAndMenus()
        Using F As New Main_Frm()
            Assert.NotNull(F.Icon)
            Assert.Equal(4, F.MenuLangues.MenuItems.Count)
            Assert.False(F.MenuAjust.Visible)
        End Using
    End Sub

End Class
