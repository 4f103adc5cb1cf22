''' <summary>
''' These tests exercise the main window's language, assistant, about and quit menus with no device
''' attached. StartWithoutDevice stores the language and pop-up settings before building the window,
''' so the window starts with them. It then shows the window and pumps messages once, so the
''' handlers act on a loaded window.
''' </summary>
Public Class LanguageMenuTests

    Private Shared Function StartWithoutDevice(ByVal Language As String, ByVal PopUps As String) As Main_Frm
        Settings(Language, PopUps)
        Dim F As New Main_Frm()
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    <Fact>
    Public Sub LanguagesAreListedByTheirOwnNamesAndChoosingOneTranslatesTheWindow()
        Using F = StartWithoutDevice("1", "OFF")
            Assert.Equal({"English", "Français"}, {F.MenuLangue1.Text, F.MenuLangue2.Text})
            Assert.True(F.MenuLangue1.Checked)
            Assert.Equal("Commands", F.MenuCommandes.Text)
            CallPrivate(F, "MenuLangue2_Click", F.MenuLangue2, EventArgs.Empty)
            ' Choosing the second language stores "2" as the Langue setting. The captions must
            ' switch to French at once.
            Assert.Equal("2", GetSetting("KIMO", "LCC300", "Langue", ""))
            Assert.True(F.MenuLangue2.Checked)
            Assert.False(F.MenuLangue1.Checked)
            Assert.Equal("Commandes", F.MenuCommandes.Text)
            Assert.Equal("Généralités", F.TabGeneral.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AssistantsToggleItsSettingAndTheReadAssistantFollowsIt()
        Using Answers As New Dialogs, F = StartWithoutDevice("1", "OFF")
            Assert.False(F.MenuAssistants.Checked)
            CallPrivate(F, "MenuAssistants_Click", F.MenuAssistants, EventArgs.Empty)
            Assert.True(F.MenuAssistants.Checked)
            ' Turning the assistants on stores an empty PopUps value. The "x" default tells an
            ' empty value apart from an absent one.
            Assert.Equal("", GetSetting("KIMO", "LCC300", "PopUps", "x"))

            ' With the assistants on, Lecture shows the read assistant first; its button reads.
            CallPrivate(F, "MenuLecture_Click", F.MenuLecture, EventArgs.Empty)
            ' The assistant is found as the one open borderless form that has a button.
            Dim Assistant = Application.OpenForms.Cast(Of Form)().Single(Function(X) X.FormBorderStyle = FormBorderStyle.None AndAlso X.Controls.OfType(Of Button)().Any())
            Assert.Empty(Answers.Texts)
            Assistant.Controls.OfType(Of Button)().Single().PerformClick()
            ' No device is connected, so the read started from the assistant reports "No sensor".
            Assert.Equal({"No sensor"}, Answers.Texts)

            CallPrivate(F, "MenuAssistants_Click", F.MenuAssistants, EventArgs.Empty)
            Assert.Equal("OFF", GetSetting("KIMO", "LCC300", "PopUps", ""))
            CallPrivate(F, "MenuLecture_Click", F.MenuLecture, EventArgs.Empty)
            ' With the assistants off, Lecture reads straight away, which adds a second "No
            ' sensor".
            Assert.Equal({"No sensor", "No sensor"}, Answers.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsProductAndVersionAndGivesTheWindowBack()
        Using F = StartWithoutDevice("1", "OFF")
            CallPrivate(F, "MenuAPropos_Click", F.MenuAPropos, EventArgs.Empty)
            Dim About = Application.OpenForms.OfType(Of FrmAbout)().Single()
            Assert.Equal("About", About.Text)
            Assert.Contains("LCC300", About.LabelInfos.Text)
            Assert.Contains("Ver. : 3.0.0", About.LabelInfos.Text)
            ' The about box disables the main window until it is closed.
            Assert.False(F.Enabled)
            About.Close()
            Assert.True(F.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub QuitterEndsTheProgramsMessageLoop()
        Settings("1", "OFF")
        ' Quitter is invoked from the Shown handler, so it runs inside the program's own message
        ' loop. RunProgram must then report True.
        Assert.True(RunProgram(Sub(F) AddHandler F.Shown, Sub() CallPrivate(F, "MenuQuitter_Click", F.MenuQuitter, EventArgs.Empty)))
    End Sub

End Class
