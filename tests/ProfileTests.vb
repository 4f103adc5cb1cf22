''' <summary>
''' Tests the program's profile file: saving the read device's settings under a typed name, opening
''' a profile and writing it back with Ecriture, filtering the profile window by device type, and
''' deleting with renumbering of the ITEMn elements. Each test points the profile folder at a fresh
''' directory with NewProfileFolder, seeds the file with WriteProfiles where needed, then calls the
''' window's private handlers. Answer and InProfileWindow drive the program's own dialogs from the
''' Dialogs timer, while message box texts collect in Answers.Texts for the assertions.
''' </summary>
Public Class ProfileTests

    ''' <summary>
    ''' Every test uses this one file name inside its own folder.
    ''' </summary>
    Private Shared Function ProfileFile(ByVal Folder As String) As String
        Return IO.Path.Combine(Folder, "Profils_200_300.xml")
    End Function

    ''' <summary>A profile file as the program writes it, one ITEMn per "NAME NOTE" profile.</summary>
    Private Shared Sub WriteProfiles(ByVal Path As String, ByVal ParamArray Profiles() As String)
        Dim Text As String = "<?xml version=""1.0"" standalone=""yes""?>" & vbCrLf & "<NewDataSet>" & vbCrLf
        ' An argument's position is its item number, so a Nothing entry leaves a gap: "CP303 a",
        ' Nothing, "CP303 c" writes ITEM0 and ITEM2 only.
        For I = 0 To Profiles.Length - 1
            If Profiles(I) Is Nothing Then Continue For
            ' The first word becomes NAME and the second NOTE, so each entry needs at least one
            ' space; any further words are dropped, and E8 gets the same 33 in every item.
            Dim Parts = Profiles(I).Split(" "c)
            Text &= "<ITEM" & I & "><NAME>" & Parts(0) & "</NAME><NOTE>" & Parts(1) & "</NOTE><E8>33</E8></ITEM" & I & ">" & vbCrLf
        Next
        IO.File.WriteAllText(Path, Text & "</NewDataSet>")
    End Sub

    ''' <summary>Types a name into the program's name prompt and presses OK.</summary>
    Private Shared Sub Answer(ByVal S As Session, ByVal ParamArray Names() As String)
        ' Each time the prompt appears it takes the next name in order; once the queue is empty,
        ' later prompts are left unanswered by this callback.
        Dim Queue As New Queue(Of String)(Names)
        ' Setting OnForms replaces whatever callback was there, so only the last helper called
        ' drives the dialogs.
        S.Answers.OnForms = Sub(Forms)
                                Dim Prompt = Forms.FirstOrDefault(Function(X) X.Visible AndAlso X.Text = "Confirmation")
                                If Prompt Is Nothing OrElse Queue.Count = 0 Then Return
                                Descendants(Prompt).OfType(Of TextBox)().Single().Text = Queue.Dequeue()
                                Press(Forms, "Confirmation", "OK")
                            End Sub
    End Sub

    ''' <summary>In the profile window: picks a device type, then presses a button on the first profile listed.</summary>
    Private Shared Sub InProfileWindow(ByVal S As Session, ByVal Type As String, ByVal Button As String, ByVal Listed As List(Of String))
        S.Answers.OnForms = Sub(Forms)
                                Dim W = Forms.FirstOrDefault(Function(X) X.Visible AndAlso X.Text = "Open a profile")
                                If W Is Nothing Then Return
                                Descendants(W).OfType(Of RadioButton)().First(Function(R) R.Text = Type).Checked = True
                                Dim List = Descendants(W).OfType(Of ListBox)().Single()
                                ' The list is refilled on each tick while the window is visible,
                                ' so the caller's list ends up holding the entries shown for Type
                                ' just before the button is pressed; an empty list presses Back
                                ' instead.
                                Listed.Clear()
                                Listed.AddRange(List.Items.Cast(Of String)())
                                If Listed.Count > 0 Then List.SelectedIndex = 0
                                Press(Forms, "Open a profile", If(Listed.Count > 0, Button, "Back"))
                            End Sub
    End Sub

    <Fact>
    Public Sub SaveOffersTheDateAndWritesANewProfileAndAnExistingNameAsksForAnother()
        Dim Folder = NewProfileFolder()
        WriteProfiles(ProfileFile(Folder), "CP303 a", Nothing, "CP303 c")
        Using S As New Session("CPE")
            S.Read()
            Dim Offered As String = Nothing
            S.Answers.OnForms = Sub(Forms)
                                    Dim Prompt = Forms.FirstOrDefault(Function(X) X.Visible AndAlso X.Text = "Confirmation")
                                    If Prompt Is Nothing Then Return
                                    Offered = Descendants(Prompt).OfType(Of TextBox)().Single().Text
                                    Press(Forms, "Confirmation", "Cancel")
                                End Sub
            ' This first save is cancelled and only records the name the prompt offers, which must
            ' parse as a date within five minutes of now.
            CallPrivate(S.Window, "MenuSaveProfil_Click", Nothing, EventArgs.Empty)
            Assert.True(Date.Now.Subtract(CDate(Offered)).TotalMinutes < 5)
            ' Baseline for the prefix check below, read after the cancelled save.
            Dim Before = IO.File.ReadAllText(ProfileFile(Folder))

            Answer(S, "first")
            CallPrivate(S.Window, "MenuSaveProfil_Click", Nothing, EventArgs.Empty)
            ' The first name is rejected as already used and the prompt comes back for the second
            ' one, which gives the three messages checked next.
            Answer(S, "first", "second")
            CallPrivate(S.Window, "MenuSaveProfil_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Profile saved", "This profile name is already used", "Profile saved"}, S.Answers.Texts)
            Dim Saved As New Xml.XmlDocument
            Saved.Load(ProfileFile(Folder))
            ' The first free index is taken: ITEM1 between the two profiles there, then ITEM3.
            Assert.StartsWith(Before.Replace("</NewDataSet>", ""), IO.File.ReadAllText(ProfileFile(Folder)))
            ' The name comes from the device the session read, and the note is the typed name.
            Assert.Equal("CPE301 first", Saved.SelectSingleNode("//ITEM1/NAME").InnerText & " " & Saved.SelectSingleNode("//ITEM1/NOTE").InnerText)
            Assert.Equal("second", Saved.SelectSingleNode("//ITEM3/NOTE").InnerText)
            ' E405 holds the value function 405 has after Read.
            Assert.Equal("30", Saved.SelectSingleNode("//ITEM3/E405").InnerText)

            ' A file whose ITEM0 is free keeps its other profiles.
            WriteProfiles(ProfileFile(Folder), Nothing, "CP303 b")
            ' ITEM0 is free here, so the new profile goes there and ITEM1 stays as it was.
            Answer(S, "third")
            CallPrivate(S.Window, "MenuSaveProfil_Click", Nothing, EventArgs.Empty)
            Saved.Load(ProfileFile(Folder))
            Assert.Equal("b", Saved.SelectSingleNode("//ITEM1/NOTE").InnerText)
            Assert.Equal("third", Saved.SelectSingleNode("//ITEM0/NOTE").InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub OpenLoadsAProfileThatEcritureWritesToTheDevice()
        Dim Folder = NewProfileFolder()
        Using S As New Session("CPE")
            ' The new folder has no profile file yet, so opening only reports it.
            CallPrivate(S.Window, "MenuOpenProfil_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"No profile database"}, S.Answers.Texts)

            S.Read()
            Answer(S, "kept")
            ' Saving creates the file with one CPE301 profile that holds 30 for function 405.
            CallPrivate(S.Window, "MenuSaveProfil_Click", Nothing, EventArgs.Empty)
            ' The register is set to 5 and Label1 is cleared, so the assertions below can only
            ' pass if opening and writing change them.
            S.Device.Registers(1620) = 5
            S.Window.Label1.Text = ""
            Dim Listed As New List(Of String)
            InProfileWindow(S, "CPE 300", "Open", Listed)
            CallPrivate(S.Window, "MenuOpenProfil_Click", Nothing, EventArgs.Empty)
            Assert.Equal("CPE301", S.Window.Label1.Text)
            Assert.True(S.Window.Tab.Visible)
            Assert.Equal(30D, S.Entry(405).Numerik.Value)
            CallPrivate(S.Window, "Ecriture")
            Assert.Equal(30L, S.Device.Registers(1620))
        End Using
    End Sub

    <Fact>
    Public Sub TheProfileWindowFiltersByTypeAndDeletesWithRenumbering()
        Dim Folder = NewProfileFolder()
        WriteProfiles(ProfileFile(Folder), "CP303 a", "CPE301 b", "CPA302 c", "TH300 d", "CPE301 e")
        ' Drives Classe_300 directly without a window; English is selected so that the captions
        ' and the delete question match the strings below.
        Dim NG As New Classe_300
        NG.Select_Langue("en")
        Dim Listed As New Dictionary(Of String, String)
        ' One step per tick: three device types, each recording the listed profiles right after
        ' its radio button is checked, then Delete on the first CPE entry, then After records what
        ' is left and presses Back.
        Dim Steps As New Queue(Of String)({"CP 200-300 / CPA 300", "TH 200-300 / THA 300", "CPE 300", "Delete", "After"})
        Using Answers As New Dialogs
            Answers.OnForms = Sub(Forms)
                                  Dim W = Forms.FirstOrDefault(Function(X) X.Visible AndAlso X.Text = "Open a profile")
                                  If W Is Nothing OrElse Steps.Count = 0 Then Return
                                  Dim List = Descendants(W).OfType(Of ListBox)().Single()
                                  Dim [Step] = Steps.Dequeue()
                                  If [Step] = "Delete" Then
                                      List.SelectedIndex = 0
                                      Press(Forms, "Open a profile", "Delete")
                                  ElseIf [Step] = "After" Then
                                      Listed([Step]) = String.Join("|", List.Items.Cast(Of String)())
                                      Press(Forms, "Open a profile", "Back")
                                  Else
                                      Descendants(W).OfType(Of RadioButton)().First(Function(R) R.Text = [Step]).Checked = True
                                      Listed([Step]) = String.Join("|", List.Items.Cast(Of String)())
                                  End If
                              End Sub
            ' The delete question is answered Yes by the default Respond of Dialogs; after Back,
            ' Quick_Read_XML returns False.
            Assert.False(NG.Quick_Read_XML(ProfileFile(Folder)))
            Assert.Equal({"Delete the profile CPE301 b ?"}, Answers.Texts)
        End Using
        ' The CP group lists both the CP303 and the CPA302 profiles, in file order.
        Assert.Equal("CP303 a|CPA302 c", Listed("CP 200-300 / CPA 300"))
        Assert.Equal("TH300 d", Listed("TH 200-300 / THA 300"))
        Assert.Equal("CPE301 b|CPE301 e", Listed("CPE 300"))
        Assert.Equal("CPE301 e", Listed("After"))
        Dim Left As New Xml.XmlDocument
        Left.Load(ProfileFile(Folder))
        ' ITEM1 was removed and the later items shifted down by one, so notes a, c, d and e sit at
        ' ITEM0 to ITEM3 and ITEM4 is gone.
        Assert.Equal({"a", "c", "d", "e"}, Enumerable.Range(0, 4).Select(Function(I) Left.SelectSingleNode("//ITEM" & I & "/NOTE").InnerText))
        Assert.Null(Left.SelectSingleNode("//ITEM4"))
    End Sub

    <Fact>
    Public Sub DeletingRenumbersPastTenProfiles()
        Dim Folder = NewProfileFolder()
        ' Twelve profiles produce ITEM10 and ITEM11; deleting index 0 must shift every later one
        ' down, leaving notes n1 to n11 at ITEM0 to ITEM10.
        WriteProfiles(ProfileFile(Folder), Enumerable.Range(0, 12).Select(Function(I) "CP303 n" & I).ToArray())
        CallPrivate(New Classe_300, "Xml_Suppress", 0, ProfileFile(Folder))
        Dim Left As New Xml.XmlDocument
        Left.Load(ProfileFile(Folder))
        Assert.Equal(Enumerable.Range(1, 11).Select(Function(I) "n" & I), Enumerable.Range(0, 11).Select(Function(I) Left.SelectSingleNode("//ITEM" & I & "/NOTE").InnerText))
        Assert.Null(Left.SelectSingleNode("//ITEM11"))
    End Sub

End Class
