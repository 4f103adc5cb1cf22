' Builds the main and alarm tab controls from the pages in MemoPage, and chooses which pages stay
' by NG.Gamme, NG.Type_Domaine, NG.SQR and NG.Only220V. Also handles the menu commands (sensor
' read, about box, options, serial port choice) and the hover colours of the three buttons. Timer1
' watches for pending changes, comparing NG.Capteur change flags and Code against OldCode, and
' turns BpValider red when something differs. Rafraichit_LCD paints one 15-segment digit from the
' low 15 bits of a Code entry. Every part reads the shared NG, Code and Resource state, so NG must
' describe a loaded sensor before these run.
Option Strict Off
Option Explicit On

Imports System.KIMO.Classe_200_300
Imports System.KIMO.Classe_200_300.Classe_300
Imports System.Resources

Imports System.Threading
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form


#Region " VARIABLES"

#End Region

#Region " GESTION DES TABPAGES"

    ''' <summary>
    ''' Rebuilds both tab controls from scratch. Pages 0 to 3 of MemoPage are alarm pages that go
    ''' into TabAlarmes in an order set by the range. Later pages go into Tab when they hold nested
    ''' controls. Afterwards, pages the current range or domain does not use are removed.
    ''' </summary>
    Private Sub Make_Tab()

        ' Four slots, one per alarm tab position. A slot that no page fills stays Nothing.
        Dim MemoTabPage(3) As TabPage

        ' Both controls stay hidden while their pages are cleared and re-added. Tab is shown again
        ' once filling is done, but TabAlarmes is only shown by the range checks further down.
        Tab.Visible = False
        TabAlarmes.TabPages.Clear()
        TabAlarmes.Visible = False

        Tab.TabPages.Clear()

        ' Runs before Gestion_Control is asked about any control, so the page contents it prepares
        ' are what the checks below see.
        Structure_Controls()

        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim Trouve As Boolean

        For I = 0 To MemoPage.Length - 1

            Trouve = False
            ' There is no Exit For here, so every control on the page goes through Gestion_Control
            ' even after one has returned True. Any work that call does therefore happens for all
            ' controls.
            For K = 0 To MemoPage(I).Controls.Count - 1
                If (Gestion_Control(MemoPage(I).Controls(K))) Then
                    Trouve = True
                End If
            Next

            If Trouve = True Then
                ' Only indexes 0 to 3 are treated as alarm pages. Their Tag, not their index,
                ' picks the caption and slot, so two pages with the same Tag would overwrite one
                ' slot.
                If I < 4 Then
                    Select Case MemoPage(I).Tag
                        Case "1"

                            If NG.Gamme = Struct_Gamme.Classe_CPA_THA Then
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType21")
                                ' OngletAlarmes keeps the resource key of the caption, indexed
                                ' like MemoPage, so the caption text can be looked up again from
                                ' the key.
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType21"
                                ' The slot in MemoTabPage fixes the order of the alarm tabs, and
                                ' that order depends on the range. Classe_CPA_THA uses tag 1, 3, 2, 4.
                                ' The other ranges use tag 2, 4, 1, 3.
                                MemoTabPage(0) = MemoPage(I)
                            Else
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType11")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType11"
                                MemoTabPage(2) = MemoPage(I)
                            End If

                        Case "2"
                            If NG.Gamme = Struct_Gamme.Classe_CPA_THA Then
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType23")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType23"
                                ' With Only220V set, the tag 2 and tag 4 pages of this range still
                                ' get their captions but no slot, so TabAlarmes ends up with only
                                ' slots 0 and 1.
                                If NG.Only220V = False Then
                                    MemoTabPage(2) = MemoPage(I)
                                End If
                            Else
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType21")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType21"
                                MemoTabPage(0) = MemoPage(I)
                            End If

                        Case "3"
                            If NG.Gamme = Struct_Gamme.Classe_CPA_THA Then
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType22")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType22"
                                MemoTabPage(1) = MemoPage(I)
                            Else
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType12")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType12"
                                MemoTabPage(3) = MemoPage(I)
                            End If

                        Case "4"
                            If NG.Gamme = Struct_Gamme.Classe_CPA_THA Then
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType24")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType24"
                                If NG.Only220V = False Then
                                    MemoTabPage(3) = MemoPage(I)
                                End If
                            Else
                                MemoPage(I).Text = Resource.GetObject("Txt_Frm_AlarmeType22")
                                OngletAlarmes(I) = "Txt_Frm_AlarmeType22"
                                MemoTabPage(1) = MemoPage(I)
                            End If

                    End Select

                Else
                    ' A non-alarm page is added only if at least one of its direct controls has
                    ' children of its own. A page whose controls are all leaf controls is left out
                    ' even when Gestion_Control accepted one of them.
                    For J = 0 To MemoPage(I).Controls.Count - 1
                        If MemoPage(I).Controls(J).Controls.Count > 0 Then
                            Tab.TabPages.Add(MemoPage(I))
                            Exit For
                        End If
                    Next J
                End If
            End If
        Next

        ' Each slot is added in its own Try, so a slot that fails to add, such as an empty one,
        ' does not stop the slots after it. The order of these four calls is the left-to-right
        ' order of the alarm tabs.
        Try
            TabAlarmes.TabPages.Add(MemoTabPage(0))
        Catch ex As Exception
        End Try

        Try
            TabAlarmes.TabPages.Add(MemoTabPage(1))
        Catch ex As Exception
        End Try

        Try
            TabAlarmes.TabPages.Add(MemoTabPage(2))
        Catch ex As Exception
        End Try

        Try
            TabAlarmes.TabPages.Add(MemoTabPage(3))
        Catch ex As Exception
        End Try

        ' The loop reads Tab.TabPages.Count once at the start. It shows or removes pages by name
        ' according to range and domain.
        Tab.Visible = True
        For I = 0 To Tab.TabPages.Count - 1
            Try
                If Tab.TabPages(I).Name = "TabAlarme" Then
                    ' The ranges listed with True show both the alarm page and TabAlarmes. A range
                    ' not named in any of these checks leaves the page as it is and TabAlarmes
                    ' hidden.
                    If NG.Gamme = Struct_Gamme.Classe_200 Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    End If
                    If NG.Gamme = Struct_Gamme.Classe_300 Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    End If
                    If NG.Gamme = Struct_Gamme.Classe_CPE300 Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    End If
                    ' ATE300 and ATT300 have no alarm tab, so the page is taken out of Tab
                    ' entirely rather than just hidden.
                    If NG.Gamme = Struct_Gamme.Classe_ATE300 Then
                        Tab.TabPages(I).Visible = False
                        Tab.TabPages.Remove((Tab.TabPages(I)))
                    End If
                    If NG.Gamme = Struct_Gamme.Classe_ATT300 Then
                        Tab.TabPages(I).Visible = False
                        Tab.TabPages.Remove((Tab.TabPages(I)))
                    End If
                    If NG.Gamme = Struct_Gamme.Classe_CPA_THA Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    End If
                    If NG.Gamme = Struct_Gamme.Classe_Etalon Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    End If
                    If NG.Gamme = Struct_Gamme.Classe_HTP Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    End If
                End If
            Catch ex As Exception
            End Try
            Try
                If Tab.TabPages(I).Name = "TabVitesse" Then
                    ' TabVitesse stays for Pression with SQR, or for Vitesse. Every other case
                    ' removes it.
                    If NG.SQR And NG.Type_Domaine = Classe_300.typ_Domaine.Pression Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    ElseIf NG.Type_Domaine = Classe_300.typ_Domaine.Vitesse Then
                        Tab.TabPages(I).Visible = True
                        TabAlarmes.Visible = True
                    Else
                        Tab.TabPages(I).Visible = False
                        Tab.TabPages.Remove((Tab.TabPages(I)))
                    End If
                End If
            Catch ex As Exception
            End Try

        Next
        ' MemoPage must hold at least ten pages. Page 9 is removed unless the domain is Vitesse
        ' or SQR is set.
        If (Tab.TabPages.Contains(MemoPage(9))) Then
            If Not (NG.Type_Domaine = Classe_300.typ_Domaine.Vitesse) And NG.SQR = False Then
                Tab.TabPages.Remove((MemoPage(9)))
            End If
        End If

    End Sub

#End Region

#Region " MENU"

    ''' <summary>
    ''' Starts a sensor read through Lecture_Capteur.
    ''' </summary>
    Private Sub MenuLecture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuLecture.Click
        Lecture_Capteur()
    End Sub


    Private Sub MenuAPropos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAPropos.Click

        ' The about box takes its title and background image from Resource. Its label shows the
        ' running assembly's product name and version, read through Application.
        Dim F_About As New FrmAbout(Me)
        F_About.Text = Resource.GetObject("Txt_Frm_Mnu_APropos")
        F_About.LabelInfos.Text = Application.ProductName & vbNewLine & "Application    - Ver. : " & Application.ProductVersion
        F_About.BackgroundImage = Resource.GetObject("Img_About")

        ' Both handlers are attached before Show, so closing the box always reaches
        ' Stop_Frm_About.
        AddHandler F_About.Link.Click, AddressOf Go_Site_Kimo
        AddHandler F_About.Closed, AddressOf Stop_Frm_About

        ' Disabling the main form while the box is shown with Show, not ShowDialog, makes the box
        ' behave as modal. The form is re-enabled only by the Closed handler.
        Me.Enabled = False
        F_About.Show()

    End Sub


    ''' <summary>
    ''' Undoes the Me.Enabled = False set when the about box opened, then gives focus back to the
    ''' main form.
    ''' </summary>
    Private Sub Stop_Frm_About(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Enabled = True
        Me.Focus()
    End Sub

    Private Sub Go_Site_Kimo(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the address held in the Txt_SiteWeb resource with the system's default handler for
        ' it.
        Process.Start(Resource.GetObject("Txt_SiteWeb"))
    End Sub


    Private Sub MenuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Sends an F1 keystroke to the focused control, so help comes from whatever handles F1
        ' there.
        SendKeys.Send("{F1}")
    End Sub

    Private Sub MenuOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOption.Click
        Try
            ' The options form gets the current port from NG.Com, the shared Resource and this
            ' form. It is opened non-modal and kept on top, and any failure while creating or
            ' showing it is swallowed.
            Dim FrmOp As New FrmOption(NG.Com, Resource, Me)
            FrmOp.TopMost = True
            FrmOp.Show()
        Catch ex As Exception
        End Try


    End Sub
    Private Sub MenuCOM1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCOM1.Click


        ' SaveSetting writes the port number (1 to 4, one per menu item) to the per-user Visual
        ' Basic settings area under the given application, section and key. The write happens
        ' before Affiche_Select_Com is called.
        SaveSetting("KIMO", "LCC300", "Com", 1)

        Affiche_Select_Com()

    End Sub

    Private Sub MenuCOM2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCOM2.Click


        SaveSetting("KIMO", "LCC300", "Com", 2)

        Affiche_Select_Com()

    End Sub

    Private Sub MenuCOM3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCOM3.Click


        SaveSetting("KIMO", "LCC300", "Com", 3)

        Affiche_Select_Com()

    End Sub

    Private Sub MenuCOM4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCOM4.Click


        SaveSetting("KIMO", "LCC300", "Com", 4)

        Affiche_Select_Com()

    End Sub


#End Region

#Region " BOUTONS CLICK"

    ''' <summary>
    ''' Hovering a button paints its text blue and also moves keyboard focus to it. The matching
    ''' MouseLeave handler only restores the colour, so focus stays on the last hovered button.
    ''' </summary>
    Private Sub BpRead_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BpRead.MouseMove
        BpRead.ForeColor = System.Drawing.Color.Blue
        BpRead.Focus()
    End Sub
    Private Sub Bpwrite_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BpWrite.MouseMove
        BpWrite.ForeColor = System.Drawing.Color.Blue
        BpWrite.Focus()
    End Sub
    Private Sub BpValider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BpValider.MouseMove
        BpValider.ForeColor = System.Drawing.Color.Blue
        BpValider.Focus()
    End Sub


    Private Sub Bpread_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BpRead.MouseLeave
        BpRead.ForeColor = System.Drawing.Color.Black
    End Sub
    Private Sub Bpwrite_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BpWrite.MouseLeave
        BpWrite.ForeColor = System.Drawing.Color.Black
    End Sub
    Private Sub BpValider_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BpValider.MouseLeave
        BpValider.ForeColor = System.Drawing.Color.Black
    End Sub

#End Region
#Region " TIMER"
    ''' <summary>
    ''' The timer is stopped while the tick runs and restarted after the Try, so a slow or failing
    ''' check never overlaps the next tick and the timer always resumes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Dim I As Integer
        Try
            ' Nothing is checked until a sensor has a designation, so with no sensor loaded the
            ' button keeps its last colour.
            If NG.Designation <> "" Then

                ' The button is reset to silver on each tick, so the red colour lasts only while a
                ' difference still exists.
                BpValider.BackColor = Color.Silver
                For I = 0 To NG.Capteur.Length - 1
                    If (NG.Capteur(I).change) Then
                        BpValider.BackColor = Color.Tomato
                        Exit For
                    End If
                Next
                ' Only the first 12 entries of Code and OldCode are compared. For example, Code(3)
                ' = 5 with OldCode(3) = 4 turns the button tomato. Both arrays must have at least
                ' 12 entries, or the index error is swallowed and the colour stays as set so far.
                For I = 0 To 11

                    If OldCode(I) <> Code(I) Then
                        BpValider.BackColor = Color.Tomato
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Timer1.Enabled = True
    End Sub


#End Region

#Region " LCD"
    ''' <summary>
    ''' Draws one digit on the given picture box, choosing the Code entry from the box's Tag.
    ''' Drawing through CreateGraphics is not kept by the control, so it must be done again after
    ''' the box repaints.
    ''' </summary>
    Private Sub Rafraichit_LCD(ByRef sender As PictureBox)

        Dim position As Integer
        Dim g As Graphics
        Dim aBorder As Pen
        Dim aBrush As SolidBrush
        Dim aBrushOFF As SolidBrush

        Try
            ' Skips hidden boxes and the case where no sensor is loaded.
            If NG.Designation <> "" And sender.Visible Then
                g = sender.CreateGraphics()
                aBorder = New Pen(ColorBorderOff)
                aBrush = New SolidBrush(Color.Red)
                aBrushOFF = New SolidBrush(Tab.BackColor)
                ' Tag holds 1000 plus the index into Code. For example, Tag "1003" gives position
                ' 3 and reads Code(3).
                position = Val(sender.Tag) - 1000
                Dim Var As Long

                Var = Code(position)
                ' Each of bits 14 down to 0 lights one segment in red when set, or paints it in
                ' the tab background when clear, and higher bits are ignored. ATE300 reads the
                ' bits in reverse: its bit k drives the segment that bit 14 − k drives for the
                ' other ranges. For example, Var = 8192 (bit 13) lights Segment11 on ATE300 but
                ' Segment3 elsewhere. Bit 7 maps to Segment15 in both.
                If NG.Gamme = Struct_Gamme.Classe_ATE300 Then

                    If (Var And (2 ^ 14)) = (2 ^ 14) Then
                        g.FillPolygon(aBrush, Segment9)
                    Else
                        g.FillPolygon(aBrushOFF, Segment9)
                    End If

                    If (Var And (2 ^ 13)) = (2 ^ 13) Then
                        g.FillPolygon(aBrush, Segment11)
                    Else
                        g.FillPolygon(aBrushOFF, Segment11)
                    End If

                    If (Var And (2 ^ 12)) = (2 ^ 12) Then
                        g.FillPolygon(aBrush, Segment13)
                    Else
                        g.FillPolygon(aBrushOFF, Segment13)
                    End If

                    If (Var And (2 ^ 11)) = (2 ^ 11) Then
                        g.FillPolygon(aBrush, Segment8)
                    Else
                        g.FillPolygon(aBrushOFF, Segment8)
                    End If

                    If (Var And (2 ^ 10)) = (2 ^ 10) Then
                        g.FillPolygon(aBrush, Segment14)
                    Else
                        g.FillPolygon(aBrushOFF, Segment14)
                    End If

                    If (Var And (2 ^ 9)) = (2 ^ 9) Then
                        g.FillPolygon(aBrush, Segment12)
                    Else
                        g.FillPolygon(aBrushOFF, Segment12)
                    End If

                    If (Var And (2 ^ 8)) = (2 ^ 8) Then
                        g.FillPolygon(aBrush, Segment10)
                    Else
                        g.FillPolygon(aBrushOFF, Segment10)
                    End If

                    If (Var And (2 ^ 7)) = (2 ^ 7) Then
                        g.FillPolygon(aBrush, Segment15)
                    Else
                        g.FillPolygon(aBrushOFF, Segment15)
                    End If

                    If (Var And (2 ^ 6)) = (2 ^ 6) Then
                        g.FillPolygon(aBrush, Segment7)
                    Else
                        g.FillPolygon(aBrushOFF, Segment7)
                    End If

                    If (Var And (2 ^ 5)) = (2 ^ 5) Then
                        g.FillPolygon(aBrush, Segment2)
                    Else
                        g.FillPolygon(aBrushOFF, Segment2)
                    End If

                    If (Var And (2 ^ 4)) = (2 ^ 4) Then
                        g.FillPolygon(aBrush, Segment4)
                    Else
                        g.FillPolygon(aBrushOFF, Segment4)
                    End If

                    If (Var And (2 ^ 3)) = (2 ^ 3) Then
                        g.FillPolygon(aBrush, Segment6)
                    Else
                        g.FillPolygon(aBrushOFF, Segment6)
                    End If

                    If (Var And (2 ^ 2)) = (2 ^ 2) Then
                        g.FillPolygon(aBrush, Segment5)
                    Else
                        g.FillPolygon(aBrushOFF, Segment5)
                    End If

                    If (Var And (2 ^ 1)) = (2 ^ 1) Then
                        g.FillPolygon(aBrush, Segment3)
                    Else
                        g.FillPolygon(aBrushOFF, Segment3)
                    End If

                    If (Var And (2 ^ 0)) = (2 ^ 0) Then
                        g.FillPolygon(aBrush, Segment1)
                    Else
                        g.FillPolygon(aBrushOFF, Segment1)
                    End If
                Else
                    If (Var And (2 ^ 14)) = (2 ^ 14) Then
                        g.FillPolygon(aBrush, Segment1)
                    Else
                        g.FillPolygon(aBrushOFF, Segment1)
                    End If

                    If (Var And (2 ^ 13)) = (2 ^ 13) Then
                        g.FillPolygon(aBrush, Segment3)
                    Else
                        g.FillPolygon(aBrushOFF, Segment3)
                    End If

                    If (Var And (2 ^ 12)) = (2 ^ 12) Then
                        g.FillPolygon(aBrush, Segment5)
                    Else
                        g.FillPolygon(aBrushOFF, Segment5)
                    End If

                    If (Var And (2 ^ 11)) = (2 ^ 11) Then
                        g.FillPolygon(aBrush, Segment6)
                    Else
                        g.FillPolygon(aBrushOFF, Segment6)
                    End If

                    If (Var And (2 ^ 10)) = (2 ^ 10) Then
                        g.FillPolygon(aBrush, Segment4)
                    Else
                        g.FillPolygon(aBrushOFF, Segment4)
                    End If

                    If (Var And (2 ^ 9)) = (2 ^ 9) Then
                        g.FillPolygon(aBrush, Segment2)
                    Else
                        g.FillPolygon(aBrushOFF, Segment2)
                    End If

                    If (Var And (2 ^ 8)) = (2 ^ 8) Then
                        g.FillPolygon(aBrush, Segment7)
                    Else
                        g.FillPolygon(aBrushOFF, Segment7)
                    End If

                    If (Var And (2 ^ 7)) = (2 ^ 7) Then
                        g.FillPolygon(aBrush, Segment15)
                    Else
                        g.FillPolygon(aBrushOFF, Segment15)
                    End If

                    If (Var And (2 ^ 6)) = (2 ^ 6) Then
                        g.FillPolygon(aBrush, Segment10)
                    Else
                        g.FillPolygon(aBrushOFF, Segment10)
                    End If

                    If (Var And (2 ^ 5)) = (2 ^ 5) Then
                        g.FillPolygon(aBrush, Segment12)
                    Else
                        g.FillPolygon(aBrushOFF, Segment12)
                    End If

                    If (Var And (2 ^ 4)) = (2 ^ 4) Then
                        g.FillPolygon(aBrush, Segment14)
                    Else
                        g.FillPolygon(aBrushOFF, Segment14)
                    End If

                    If (Var And (2 ^ 3)) = (2 ^ 3) Then
                        g.FillPolygon(aBrush, Segment8)
                    Else
                        g.FillPolygon(aBrushOFF, Segment8)
                    End If

                    If (Var And (2 ^ 2)) = (2 ^ 2) Then
                        g.FillPolygon(aBrush, Segment13)
                    Else
                        g.FillPolygon(aBrushOFF, Segment13)
                    End If


                    If (Var And (2 ^ 1)) = (2 ^ 1) Then
                        g.FillPolygon(aBrush, Segment11)
                    Else
                        g.FillPolygon(aBrushOFF, Segment11)
                    End If

                    If (Var And (2 ^ 0)) = (2 ^ 0) Then
                        g.FillPolygon(aBrush, Segment9)
                    Else
                        g.FillPolygon(aBrushOFF, Segment9)
                    End If
                End If
                ' All 15 outlines are drawn after the fills, so every segment keeps its border
                ' whether lit or not.
                g.DrawPolygon(aBorder, Segment1)
                g.DrawPolygon(aBorder, Segment2)
                g.DrawPolygon(aBorder, Segment3)
                g.DrawPolygon(aBorder, Segment4)
                g.DrawPolygon(aBorder, Segment5)
                g.DrawPolygon(aBorder, Segment6)
                g.DrawPolygon(aBorder, Segment7)
                g.DrawPolygon(aBorder, Segment8)
                g.DrawPolygon(aBorder, Segment9)
                g.DrawPolygon(aBorder, Segment10)
                g.DrawPolygon(aBorder, Segment11)
                g.DrawPolygon(aBorder, Segment12)
                g.DrawPolygon(aBorder, Segment13)
                g.DrawPolygon(aBorder, Segment14)
                g.DrawPolygon(aBorder, Segment15)
                g.Flush()
            End If
        Catch ex As Exception
        Finally
            ' Released also when drawing fails; none is made when the box is not drawn.
            If aBrushOFF IsNot Nothing Then g.Dispose() : aBorder.Dispose() : aBrush.Dispose() : aBrushOFF.Dispose()
        End Try

    End Sub
#End Region


End Class
