' Loads a device profile from the database file into NG and shows it on the form, and lets the
' user edit the segment pattern of an LCD picture with the mouse. Open_Profile reads the file,
' fills the designation and option labels, calls Memo_LCD and, depending on the first Capteur
' entry, builds the tabs and shows the Save and Write menus. The two PictureLCD1 handlers share
' the fifteen outline paths Path1 to Path15. Hovering draws each outline in an on or off border
' colour. Clicking toggles one bit per outline in the Code entry chosen by the picture's Tag. Both
' handlers call Show_or_Not first and then read NG, so they act on whatever profile Open_Profile
' last loaded.
Imports System.IO
Imports System.KIMO.Classe_200_300
Imports System.KIMO.Classe_200_300.Classe_300.Struct_Gamme

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Timer1 and the form are disabled while the profile loads. The timer is enabled again on
    ''' every path through the method, including a missing file or a failed read. The method always
    ''' ends by calling Rafraichit and selecting the first tab page, so Tab must hold at least one
    ''' page.
    ''' </summary>
    Private Sub Open_Profile()

        ' Each nested Try stores its exception in its own variable, so a fault in the tabs, the
        ' sensor check or the label setup stops only that level and never leaves Open_Profile.
        Dim ErrTab, ErrCapteur, ErrProfil As Exception

        Timer1.Enabled = False
        Me.Enabled = False

        If File.Exists(MyDataBaseFile) Then

            ' When Quick_Read_XML returns False nothing on the form changes, but the timer,
            ' Rafraichit and the tab selection below still run.
            If NG.Quick_Read_XML(MyDataBaseFile) Then

                Try

                    ' An empty designation is treated as no profile, so the labels, options,
                    ' Memo_LCD and the tab setup are all skipped.
                    If NG.Designation <> "" Then

                        Label1.Text = NG.Designation

                        ' The options text is rebuilt from empty on each load with one resource
                        ' text per line. For example, with Modbus and SQR set and the display
                        ' option off, it holds the Txt_Frm_Option2 text, a line break, the
                        ' Txt_Frm_Option3 text and a trailing line break.
                        LabelOptions.Text = ""

                        ' The display option is listed only for ranges 0, 1 and 15. For other
                        ' ranges NG.Afficheur is not shown.
                        If (NG.Gamme = Classe_200) Or (NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_300) Or (NG.Gamme = Classe_Etalon) Then
                            If NG.Afficheur Then LabelOptions.Text &= Resource.GetObject("Txt_Frm_Option1") & vbCrLf
                        End If

                        If NG.Modbus Then LabelOptions.Text &= Resource.GetObject("Txt_Frm_Option2") & vbCrLf
                        If NG.SQR Then LabelOptions.Text &= Resource.GetObject("Txt_Frm_Option3") & vbCrLf
                        If NG.DixiemePa Then LabelOptions.Text &= Resource.GetObject("Txt_Frm_Option4") & vbCrLf

                        ' Memo_LCD runs before the sensor check, so it is called whether or not
                        ' the profile turns out to be editable.
                        Memo_LCD()


                        Try

                            ' The type of the first entry in NG.Capteur decides whether the
                            ' profile can be edited. Only Struc_Fonction entries build the tabs
                            ' and show Save and Write. If Capteur is empty, the index throws,
                            ' and the Catch below hides the tab without changing the menus.
                            If NG.Capteur(0).GetType Is GetType(System.KIMO.Classe_200_300.Struc_Fonction) Then

                                Try

                                    ' A failure inside Make_Tab is caught here alone, so Tab and
                                    ' both menus are still made visible even if the tabs were only
                                    ' partly built.
                                    Make_Tab()

                                Catch ex As Exception

                                    ErrTab = ex

                                End Try

                                Tab.Visible = True

                                MenuSaveProfil.Visible = True
                                MenuWrite.Visible = True

                            Else

                                ' A first entry of any other type hides only Save and Write and
                                ' leaves the visibility of Tab as it was.
                                MenuSaveProfil.Visible = False
                                MenuWrite.Visible = False

                            End If

                        Catch ex As Exception

                            ErrCapteur = ex

                            Tab.Visible = False

                        End Try

                    End If

                Catch ex As Exception

                    ' Reaching this point means the label, option or Memo_LCD steps threw. Tab is
                    ' hidden, but the menus keep whatever visibility they had before.
                    ErrProfil = ex

                    Tab.Visible = False

                End Try

            End If

        Else

            ' A missing file only informs the user; execution still falls through to re-enable the
            ' timer, refresh and select the first tab.
            MsgBox(Resource.GetObject("Txt_Frm_NoDataBase"), MsgBoxStyle.Information)

        End If

        Timer1.Enabled = True

        Rafraichit()

        ' Selecting, showing and updating page 0 makes the first page paint at once, whether or
        ' not the tabs were rebuilt.
        Tab.SelectedIndex = 0
        Tab.TabPages(0).Show()
        Tab.TabPages(0).Update()

    End Sub


    ''' <summary>
    ''' Runs on every mouse move over PictureLCD1. Each event redraws all fifteen outlines, creating
    ''' and disposing a fresh pen and region for each one. Show_or_Not runs on every event, even
    ''' when no highlighting follows.
    ''' </summary>
    Private Sub PictureLCD1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD1.MouseMove

        Dim G As System.Drawing.Graphics
        Dim Reg As System.Drawing.Region
        Dim P As System.Drawing.Pen

        Show_or_Not()

        ' Hover highlighting runs only for a designation that contains "AT", such as ATE300.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then

            ' Drawing goes straight onto the control through CreateGraphics, so the outlines are
            ' not kept and disappear whenever the picture repaints; the next mouse move draws them
            ' again.
            G = sender.CreateGraphics

            ' Each outline gets the "on" border colour while the cursor is inside it and the "off"
            ' colour otherwise. The order matches the click handler's bit order for ranges other
            ' than ATE300.
            Reg = New Region(Path1)
            ' A region built from a path covers the path's filled interior, so any point inside
            ' the outline counts as a hit, not only points on the border line.
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path1)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path3)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path3)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path5)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path5)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path6)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path6)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path4)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path4)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path2)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path2)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path7)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path7)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path15)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path15)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path10)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path10)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path12)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path12)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path14)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path14)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path8)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path8)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path13)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path13)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path11)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path11)
            P.Dispose()
            Reg.Dispose()

            Reg = New Region(Path9)
            If Reg.IsVisible(e.X, e.Y) Then
                P = New Pen(ColorBorderOn)
            Else
                P = New Pen(ColorBorderOff)
            End If
            G.DrawPath(P, Path9)
            P.Dispose()
            Reg.Dispose()
            ' One Graphics object serves all fifteen outlines and is released only after the last
            ' one is drawn.
            G.Dispose()

            ' After the outlines are drawn, the other three LCD pictures are redrawn through
            ' Rafraichit_LCD; PictureLCD1 is not passed here.
            Rafraichit_LCD(PictureLCD2)
            Rafraichit_LCD(PictureLCD3)
            Rafraichit_LCD(PictureLCD4)

        End If


    End Sub

    ''' <summary>
    ''' Each click edits one entry of Code. For every one of the fifteen outlines that contains the
    ''' click point, the matching bit is flipped, with the mask walking from 16384 down to 1. The
    ''' updated value is written back after each hit, and the clicked picture is redrawn at the end.
    ''' Any exception ends the handler silently through the empty Catch, with no redraw.
    ''' </summary>
    Private Sub PictureLCD1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD1.MouseDown

        Try

            Dim G As System.Drawing.Graphics
            Dim Reg As System.Drawing.Region
            Dim Mask As Long
            Dim Segments As Long

            Show_or_Not()

            ' Only a non-empty designation is required here, unlike the hover handler, which also
            ' needs "AT"; so any loaded profile can be edited by clicking.
            If NG.Designation <> "" Then

                G = sender.CreateGraphics

                ' 16384 is the highest of fifteen bits. Halving after each outline gives 8192,
                ' 4096 and so on, so the fifteenth outline gets 1 and no two outlines share a bit.
                Mask = 16384S

                ' The Tag holds a number offset by 1000, so a Tag of "1002" selects Code(2). A Tag
                ' that reads below 1000 gives a negative index, which throws and is swallowed by
                ' the Catch.
                Segments = Code(Val(sender.Tag) - 1000)

                ' For ATE300 the path order is the exact reverse of the other ranges (9, 11, 13,
                ' 8, 14, 12, 10, 15, 7, 2, 4, 6, 5, 3, 1 against 1, 3, 5, 6, 4, 2, 7, 15, 10, 12,
                ' 14, 8, 13, 11, 9), so the same outline sets the mirrored bit.
                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path9)
                Else
                    Reg = New Region(Path1)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    ' A set bit is cleared and a clear bit is added. 32767 - Mask keeps every
                    ' other bit of the low fifteen, so clearing also drops any bit at 32768 or
                    ' above. Example: Segments 5 with a hit on the first outline becomes 5 + 16384
                    ' = 16389, and a second hit gives 16389 And 16383 = 5.
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    ' Code changes only when the click lands inside an outline. Segments carries
                    ' each change forward, so a point inside two overlapping outlines flips both
                    ' bits.
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path11)
                Else
                    Reg = New Region(Path3)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path13)
                Else
                    Reg = New Region(Path5)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path8)
                Else
                    Reg = New Region(Path6)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path14)
                Else
                    Reg = New Region(Path4)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path12)
                Else
                    Reg = New Region(Path2)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path10)
                Else
                    Reg = New Region(Path7)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                ' Path15 is used for both ranges because it sits in the middle of the mirrored
                ' order. It always owns mask 128, which is 16384 halved seven times, the eighth of
                ' fifteen.
                Reg = New Region(Path15)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path7)
                Else
                    Reg = New Region(Path10)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path2)
                Else
                    Reg = New Region(Path12)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path4)
                Else
                    Reg = New Region(Path14)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path6)
                Else
                    Reg = New Region(Path8)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path5)
                Else
                    Reg = New Region(Path13)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path3)
                Else
                    Reg = New Region(Path11)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                Mask = Mask \ 2S

                If NG.Gamme = Classe_ATE300 Then
                    Reg = New Region(Path1)
                Else
                    Reg = New Region(Path9)
                End If
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Segments And Mask) = Mask Then
                        Segments = Segments And (32767S - Mask)
                    Else
                        Segments = Segments + Mask
                    End If
                    Code(Val(sender.Tag) - 1000) = Segments
                End If

                Reg.Dispose()
                Reg = Nothing
                G.Dispose()

                ' The picture that raised the event is passed to Rafraichit_LCD rather than a
                ' fixed control, so the redraw matches the picture whose Tag chose the Code entry.
                Rafraichit_LCD(sender)

            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
