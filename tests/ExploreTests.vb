Public Class ExploreTests
    <Theory>
    <InlineData("200_300")><InlineData("CPE")><InlineData("ATE")><InlineData("ATT")><InlineData("CPA300")><InlineData("THA300")><InlineData("EPK")><InlineData("HTP300")>
    Public Sub Explore(ByVal Family As String)
        Settings("1", "OFF")
        Dim Device = StartDevice(Family)
        Try
            Using Answers As New Dialogs, F As New Main_Frm()
                Answers.Respond = Function(T) "No"
                F.Show()
                Application.DoEvents()
                Dim W As New Diagnostics.Stopwatch : W.Start()
                CallPrivate(F, "LectureOk", Nothing, Nothing)
                Dim Tabs = String.Join(",", F.Tab.TabPages.Cast(Of TabPage).Select(Function(P) P.Name & ":" & P.Text))
                Console.WriteLine(Family & " " & W.ElapsedMilliseconds & "ms " & F.Label1.Text & " [" & F.LabelOptions.Text.Replace(vbCrLf, "|") & "] tabs=" & Tabs & " visible=" & F.Tab.Visible & " msgs=" & String.Join("|", Answers.Texts) & " cmds=" & Device.Commands.Count)
                Dim Sub2 = String.Join(",", F.TabAlarmes.TabPages.Cast(Of TabPage).Select(Function(P) P.Name & ":" & P.Text))
                Console.WriteLine("   alarms=" & Sub2)
            End Using
        Finally
            Device.Stop()
        End Try
    End Sub
End Class
