''' <summary>
''' Each family is read through a Session, and the test compares the window's designation, option
''' list and tab captions with expected strings joined by pipes. The second test reads three devices
''' in one session. It checks that a CPE read after an HTP300 shows the same visible Settings boxes
''' as the first CPE read.
''' </summary>
Public Class FamilyTests

    ''' <summary>Each family's read builds its own entries (Make_&lt;family&gt;) and tab rules (Make_Tab).</summary>
    <Theory>
    <InlineData("CPE", "CPE301", "", "General|Channels|Analog outputs|Alarms|Settings|Purge mode", "Relay 1|Relay 2|LED 1|LED 2")>
    <InlineData("ATE", "ATE300", "", "General|Channels|Analog outputs", "")>
    <InlineData("ATT", "ATT300", "Modbus", "General|Channels|Analog outputs", "")>
    <InlineData("CPA300", "CPA302", "", "General|Channels|Analog outputs|Alarms|Settings|Purge mode", "Relay 1|Relay 2|Relay 3|Relay 4")>
    <InlineData("THA300", "THA300 H", "", "General|Channels|Analog outputs|Alarms|Settings", "")>
    <InlineData("EPK", "EPK304", "Display|Tenth of pascal", "General|Channels|Analog outputs|Alarms|Settings", "Relay 1|Relay 2|LED 1|LED 2")>
    <InlineData("HTP300", "HTP300", "", "General|Channels|Analog outputs|Alarms|Settings", "Relay 1|Relay 2")>
    Public Sub ReadBuildsTheFamilysTabs(ByVal Family As String, ByVal Designation As String, ByVal Options As String, ByVal Tabs As String, ByVal Alarms As String)
        Using S As New Session(Family)
            S.Read()
            Dim F = S.Window
            Assert.Empty(S.Answers.Texts)
            Assert.Equal(Designation, F.Label1.Text)
            ' Option lines joined by CrLf become pipes. The trailing pipe is trimmed, so a family
            ' without options compares as "".
            Assert.Equal(Options, F.LabelOptions.Text.Replace(vbCrLf, "|").TrimEnd("|"c))
            Assert.Equal(Tabs, String.Join("|", F.Tab.TabPages.Cast(Of TabPage).Select(Function(P) P.Text)))
            Assert.Equal(Alarms, String.Join("|", F.TabAlarmes.TabPages.Cast(Of TabPage).Select(Function(P) P.Text)))
        End Using
    End Sub

    ''' <summary>A CPE read after an HTP300 in the same session shows the same Settings boxes as when read first.</summary>
    <Fact>
    Public Sub ASecondInstrumentShowsOnlyItsOwnSettings()
        ' The Session is created without a device. Each pass starts its own family and stops it
        ' right after the read.
        Using S As New Session(Nothing)
            Dim Shown As New List(Of String)
            For Each Family In {"CPE", "HTP300", "CPE"}
                Dim Device = StartDevice(Family)
                Try
                    S.Read()
                Finally
                    Device.Stop()
                End Try
                ' Selecting the tab and pumping messages lets the group boxes settle before their
                ' Visible values are read.
                S.Window.Tab.SelectedTab = S.Window.TabReglages
                Application.DoEvents()
                Shown.Add(String.Join("|", S.Window.TabReglages.Controls.OfType(Of GroupBox)().Where(Function(B) B.Visible).Select(Function(B) B.Name & " " & B.Text)))
            Next
            ' Only the first and third reads are compared. Both are CPE, with the HTP300 read in
            ' between.
            Assert.Equal(Shown(0), Shown(2))
        End Using
    End Sub

End Class
