' Lets the user edit a seven-segment style LCD picture by clicking its segments, and wires up the
' main form's menus, buttons, repaint and close events. A click hit-tests fifteen segment
' outlines, toggles the matching bits of an entry in Code picked by the picture's Tag, and redraws
' that picture through Rafraichit_LCD. Most handlers call Show_or_Not before redrawing, and the
' LCD redraws read the shared NG and Code state. Measurement uses the serial port on NG.Com.
' GetProfilsPath builds the profile file path from a registry value and falls back to the startup
' folder.
Imports System.KIMO.Classe_200_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region " Constante "

#End Region

#Region " Picture Clicked"
    ''' <summary>
    ''' Each segment hit flips one bit of a 15-bit value, from &amp;H4000 down to 1, with the bit
    ''' halved before each later test. Which outline owns which bit depends on NG.Gamme. With Valeur
    ''' = 0 under the ATE300 range, a click inside Path9 alone stores &amp;H4000; under any other
    ''' range the same click stores 1.
    ''' </summary>
    Private Sub PictureLCD12_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD12.MouseDown
        Try
            ' Runs before the designation check, so it happens even on a click that then changes
            ' nothing.
            Show_or_Not()
            ' With no designation loaded, the click leaves Code untouched and nothing is redrawn.
            If NG.Designation = "" Then Exit Sub

            Dim g As Graphics = sender.CreateGraphics
            Dim Bit As Long
            Dim Region As Region
            Dim Valeur As Long

            Bit = &H4000
            ' The Code index is the numeric Tag minus 1000, so a Tag of "1012" edits Code(12). Any
            ' exception here or later, such as a bad index, lands in the empty Catch, and the
            ' picture is not redrawn.
            Valeur = Code(Val(sender.Tag) - 1000)

            ' The two ranges walk the same fifteen outlines in opposite order, so each bit lands
            ' on the mirrored segment. Path9 gets bit &H4000 in the ATE300 range and bit 1 otherwise.
            ' Keep both lists reversed if a segment is added or moved.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                ' The region is built from the outline and tested in the picture's own pixel
                ' coordinates, the same ones e.X and e.Y use.
                Region = New Region(Path9)
            Else
                Region = New Region(Path1)
            End If
            ' All fifteen tests run on every click and Valeur carries forward. A point inside two
            ' overlapping outlines toggles both bits.
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    ' 32767 is &H7FFF, so clearing a bit also drops anything above bit 14. For
                    ' example, Valeur = &H4001 with Bit = &H4000 gives &H0001.
                    Valeur = Valeur And (32767 - Bit)
                Else
                    ' The bit is known to be clear here, so adding Bit just sets it and cannot carry
                    ' into the next bit.
                    Valeur += Bit
                End If
                ' The value is written back after each hit, so Code matches Valeur after every
                ' test, not only at the end.
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            ' Each region is disposed before the variable is reused, so each test holds at most
            ' one live Region.
            Region.Dispose()
            Region = Nothing

            ' Integer division halves the mask exactly: &H4000 becomes &H2000, and after fourteen
            ' halvings it reaches 1.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path11)
            Else
                Region = New Region(Path3)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path13)
            Else
                Region = New Region(Path5)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path8)
            Else
                Region = New Region(Path6)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path14)
            Else
                Region = New Region(Path4)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path12)
            Else
                Region = New Region(Path2)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path10)
            Else
                Region = New Region(Path7)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            ' Path15 holds bit &H80 in both ranges. It is the middle of the fifteen, so mirroring
            ' the order leaves it in place and it needs no range check.
            Region = New Region(Path15)
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing


            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path7)
            Else
                Region = New Region(Path10)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path2)
            Else
                Region = New Region(Path12)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path4)
            Else
                Region = New Region(Path14)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path6)
            Else
                Region = New Region(Path8)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path5)
            Else
                Region = New Region(Path13)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path3)
            Else
                Region = New Region(Path11)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing

            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Region = New Region(Path1)
            Else
                Region = New Region(Path9)
            End If
            If Region.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur += Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Region.Dispose()
            Region = Nothing
            g.Dispose()


            ' Redraws only the clicked picture, after all fifteen tests, so one click on
            ' overlapping outlines gives a single redraw that shows every toggled bit.
            Rafraichit_LCD(sender)
        Catch ex As Exception 'Rq : en cas d'erreur, on ne fait rien au clique souris
        End Try

    End Sub

#End Region

#Region " Menu - Bouton "
    Private Sub MenuQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuQuitter.Click

        ' Ends the message loops of every open form, so open dialogs close as well.
        Application.Exit()
    End Sub

    Private Sub BpWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BpWrite.Click

        Open_Profile()
    End Sub
    Private Sub Main_Frm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Skips the redraw while the form is disabled, such as while another step has turned it
        ' off.
        If Me.Enabled = True Then Rafraichit()
    End Sub

    Private Sub MenuAjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAjust.Click
        Try
            ' Opened modeless, so the main form stays usable and this handler returns at once; an
            ' exception while building the form is swallowed.
            Dim Ctrl As New Ajust_Frm(Me, Resource)
            Ctrl.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuActivation.Click
        Dim FrmAct As New FrmActivation(Me, Resource)
        ' The sensor question is asked only when the activation dialog returns OK and a sensor
        ' answers on ComPort.
        If FrmAct.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If NG.Presence_Capteur(Me.ComPort) Then
                If MsgBox(Resource.GetObject("Txt_MSG_QuestionReadCapteur"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Nothing is passed for sender and event arguments, so LectureOk runs as if
                    ' its own event had fired, without event data.
                    LectureOk(Nothing, Nothing)
                End If
            End If
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' here explicitly.
        FrmAct.Dispose()
    End Sub
    ''' <summary>
    ''' Does the same as MenuAjust_Click. Having no Handles clause, it runs only when attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub BpAjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim Ctrl As New Ajust_Frm(Me, Resource)
            Ctrl.Show()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Fin prog "

    Private Sub Main_Frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Disposes the main form from inside its own Closing event and then ends the application,
        ' so closing this window ends the program.
        Me.Dispose()
        Application.Exit()
    End Sub
#End Region

    ''' <summary>
    ''' Each of the twelve pictures is refreshed first, so its own repaint finishes before
    ''' Rafraichit_LCD draws on it.
    ''' </summary>
    Private Sub TabChannel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabChannel.Paint
        Show_or_Not()
        PictureLCD1.Refresh()
        Rafraichit_LCD(PictureLCD1)
        PictureLCD2.Refresh()
        Rafraichit_LCD(PictureLCD2)
        PictureLCD3.Refresh()
        Rafraichit_LCD(PictureLCD3)
        PictureLCD4.Refresh()
        Rafraichit_LCD(PictureLCD4)
        PictureLCD5.Refresh()
        Rafraichit_LCD(PictureLCD5)
        PictureLCD6.Refresh()
        Rafraichit_LCD(PictureLCD6)
        PictureLCD7.Refresh()
        Rafraichit_LCD(PictureLCD7)
        PictureLCD8.Refresh()
        Rafraichit_LCD(PictureLCD8)
        PictureLCD9.Refresh()
        Rafraichit_LCD(PictureLCD9)
        PictureLCD10.Refresh()
        Rafraichit_LCD(PictureLCD10)
        PictureLCD11.Refresh()
        Rafraichit_LCD(PictureLCD11)
        PictureLCD12.Refresh()
        Rafraichit_LCD(PictureLCD12)
    End Sub

    Private Sub TabChannel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabChannel.MouseMove
        ' Unlike the Paint handler, this one redraws without Refresh, so a mouse move over the tab
        ' does not force twelve full repaints.
        Show_or_Not()
        Rafraichit_LCD(PictureLCD1)
        Rafraichit_LCD(PictureLCD2)
        Rafraichit_LCD(PictureLCD3)
        Rafraichit_LCD(PictureLCD4)
        Rafraichit_LCD(PictureLCD5)
        Rafraichit_LCD(PictureLCD6)
        Rafraichit_LCD(PictureLCD7)
        Rafraichit_LCD(PictureLCD8)
        Rafraichit_LCD(PictureLCD9)
        Rafraichit_LCD(PictureLCD10)
        Rafraichit_LCD(PictureLCD11)
        Rafraichit_LCD(PictureLCD12)
    End Sub


    Private Sub Main_Frm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Show_or_Not()
    End Sub


    Private Sub Button_Mesures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Mesures.Click
        Dim Chanel As Integer
        Try
            ' The port is closed before it is reassigned to ComPort, because a port cannot be
            ' changed while it is open. The port is left open afterwards, and the next click
            ' closes it first.
            If Me.NG.Com.MSC.IsOpen Then Me.NG.Com.MSC.Close()
            With NG.Com
                .MSC.Port = ComPort
                .MSC.Open()
                ' Waits 50 ms and pumps messages after opening, before switching the sensor mode.
                System.Threading.Thread.Sleep(50)
                Application.DoEvents()
                .Mode_Capteur(True)
                ' Chanel is declared here and never set, so it holds 0 when passed. The
                ' measurement window opens only if this read succeeds.
                If .Read_Capteur(8, Chanel) Then
                    ' Takes NG itself, so the window works on the same object this form uses, and
                    ' its title is the current designation.
                    Dim FrmMes = New FrmMesures(Me.NG, Resource)
                    FrmMes.Text = Me.NG.Designation
                    FrmMes.ShowDialog()
                    FrmMes.Dispose()
                Else
                    MsgBox(Resource.GetObject("Txt_DLL_ReadError"), MsgBoxStyle.Exclamation)
                End If
                ' Turns sensor mode off after both a failed read and a closed window. An exception
                ' skips this call and shows the error as Critical rather than Exclamation.
                .Mode_Capteur(False)
            End With
        Catch ex As Exception
            MsgBox(Resource.GetObject("Txt_DLL_ReadError"), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns a full path ending in Profils_200_300.xml. It uses the registry's DataDir
    ''' folder when that folder exists, and the startup folder otherwise or when any registry call
    ''' throws.
    ''' </summary>
    Public Function GetProfilsPath() As String
        Try
            Dim Key_ As Microsoft.Win32.RegistryKey
            Dim Dir_Profile As String

            ' Creating the key first means OpenSubKey below finds it on a first run. Writing under
            ' LocalMachine can throw without admin rights, and the Catch then falls back to the
            ' startup folder.
            Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\KIMO\LCC300").Close()
            Key_ = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\KIMO\LCC300", True)
            ' The "default" sentinel finds a missing value, which is then created as an empty
            ' string, so later runs read "" instead of a missing entry.
            If Key_.GetValue("DataDir", "default") = "default" Then Key_.SetValue("DataDir", "")
            Dir_Profile = Key_.GetValue("DataDir", "")
            Key_.Close()

            If Dir_Profile <> "" Then
                ' Drops one trailing backslash before joining, so "C:\Data\" gives
                ' "C:\Data\Profils_200_300.xml" rather than a doubled separator.
                If Dir_Profile.Chars(Dir_Profile.Length - 1) = "\" Then _
                    Dir_Profile = Dir_Profile.Substring(0, Dir_Profile.Length - 1)

                If System.IO.Directory.Exists(Dir_Profile) Then Return Dir_Profile & "\Profils_200_300.xml"
                ' A configured folder that no longer exists silently falls back to the startup
                ' folder.
                Return Application.StartupPath & "\Profils_200_300.xml"
            Else
                Return Application.StartupPath & "\Profils_200_300.xml"
            End If

        Catch ex As Exception
            Return Application.StartupPath & "\Profils_200_300.xml"
        End Try
    End Function
End Class
