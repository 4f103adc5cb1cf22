Imports System.KIMO.Classe_200_300
Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region "Declaration_variables_Forms"

    '  Pixel
#End Region

#Region "Raz Bloc"


    ''' <summary>
    ''' Toggles the bit of every segment that contains the click point, then redraws the clicked
    ''' display. Any exception ends the handler silently, with no redraw.
    ''' </summary>
    Private Sub PictureLCD4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD4.MouseDown
        ' Each hit writes Code back at once, so if an exception ends the handler partway, the
        ' toggles already made stay stored while the redraw below is skipped.
        Try

            ' This runs before the designation check, so it runs even when no device is described.
            Show_or_Not()

            ' With an empty designation no bit changes and the display is not redrawn.
            If NG.Designation = "" Then
                Exit Sub
            End If

            ' sender is typed Object, so CreateGraphics, Tag and the redraw bind late to the
            ' runtime control. Nothing in the body names PictureLCD4: the sender's Tag alone picks
            ' which entry of Code is edited.
            Dim G As Graphics = sender.CreateGraphics()
            ' Bit starts at bit 14 (16384) and is halved before each following test. It reaches bit
            ' 0 (1) on the fifteenth and last test, so the order of the tests fixes which path
            ' owns which bit.
            Dim Bit As Long = &H4000
            ' Valeur is read once and carried through all fifteen tests. If the click falls inside
            ' several overlapping paths, each of those bits toggles, and the stored code keeps
            ' every earlier toggle.
            Dim Valeur As Long = Code(Val(sender.Tag) - 1000)

            ' ATE300 models number the segments in mirror order. Bit k uses the path that bit 14 - k
            ' uses on other models, for example bit 14 is Path9 here and Path1 otherwise.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                ' A Region built from a path tests the point against the path's filled interior.
                ' e.X and e.Y are in the control's client coordinates, so the paths must use those
                ' coordinates too for clicks to land on the right segment.
                Dim Reg As New System.Drawing.Region(Path9)
                ' The test is only a point-in-region check. A click outside every path changes no
                ' bit, but the display is still redrawn at the end.
                If Reg.IsVisible(e.X, e.Y) Then
                    ' If the bit is set, the mask 32767 - Bit clears it and also drops anything
                    ' above bit 14. Otherwise adding Bit sets it, because the bit is known to be
                    ' clear. Example: Valeur = 16385, Bit = 16384 gives 16385 And 16383 = 1.
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    ' The index is the numeric Tag minus 1000. For example, Tag "1002" edits
                    ' Code(2). Writing after each hit, rather than once at the end, is what lets a
                    ' failure keep partial changes.
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                ' Each of the fifteen tests builds and frees its own Region, so no region handle
                ' outlives its test.
                Reg.Dispose()
                Reg = Nothing
            Else
                ' On models other than ATE300, bit 14 belongs to Path1. The Else branches taken in
                ' order give Path1, 3, 5, 6, 4, 2, 7, then Path15, then 10, 12, 14, 8, 13, 11, 9
                ' for bits 14 down to 0.
                Dim Reg As New System.Drawing.Region(Path1)
                If Reg.IsVisible(e.X, e.Y) Then
                    ' Worked round trip: Valeur = 1 and Bit = 16384 gives 16385 on the first
                    ' click. The second click gives 16385 And 16383 = 1, so two clicks on one
                    ' segment restore the code.
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            End If

            ' Integer division halves the power of two exactly: 16384 \ 2 = 8192, so this test
            ' owns bit 13.
            Bit = Bit \ 2

            ' Bit 13 is Path11 on ATE300 and Path3 otherwise. Path11 is bit 1 on other models,
            ' which matches 14 - 13 = 1.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path11)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            Else
                Dim Reg As New System.Drawing.Region(Path3)
                If Reg.IsVisible(e.X, e.Y) Then
                    ' The same toggle line repeats in every branch. Any change to the masking rule
                    ' must be made in all thirty copies, or some segments would toggle differently
                    ' from others.
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            End If

            ' Bit becomes 4096, which is bit 12: Path13 on ATE300 and Path5 elsewhere.
            Bit = Bit \ 2

            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path13)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            Else
                Dim Reg As New System.Drawing.Region(Path5)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            End If


            ' Bit becomes 2048, which is bit 11: Path8 on ATE300 and Path6 elsewhere.
            Bit = Bit \ 2

            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path8)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            Else
                Dim Reg As New System.Drawing.Region(Path6)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            End If


            ' Bit becomes 1024, which is bit 10: Path14 on ATE300 and Path4 elsewhere.
            Bit = Bit \ 2

            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path14)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            Else
                Dim Reg As New System.Drawing.Region(Path4)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If

            ' Bit becomes 512, which is bit 9: Path12 on ATE300 and Path2 elsewhere.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path12)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing

            Else
                Dim Reg As New System.Drawing.Region(Path2)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If


            ' Bit becomes 256, which is bit 8: Path10 on ATE300 and Path7 elsewhere. This is the
            ' last test before the shared centre segment.
            Bit = Bit \ 2

            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then

                Dim Reg As New System.Drawing.Region(Path10)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path7)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If


            ' After seven halvings Bit is 128, which is bit 7.
            Bit = Bit \ 2
            ' Path15 is bit 7 on every model: it is the centre of the mirror, so it needs no ATE300
            ' branch.
            Dim Reg1 As New System.Drawing.Region(Path15)
            If Reg1.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg1.Dispose()
            Reg1 = Nothing

            ' Bit becomes 64, which is bit 6, the first of the seven lower bits.
            Bit = Bit \ 2

            ' From bit 6 down, the ATE300 and other branches reuse the paths of bits 8 to 14 in
            ' swapped roles, completing the mirror.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then

                ' Path7 is bit 6 on ATE300 and bit 8 on other models, so 6 = 14 - 8. Path10 swaps
                ' the other way.
                Dim Reg As New System.Drawing.Region(Path7)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path10)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If

            ' Bit becomes 32, which is bit 5: Path2 on ATE300 and Path12 elsewhere.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path2)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path12)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If
            ' Bit becomes 16, which is bit 4: Path4 on ATE300 and Path14 elsewhere.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path4)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path14)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If
            ' Bit becomes 8, which is bit 3: Path6 on ATE300 and Path8 elsewhere.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path6)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path8)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If
            ' Bit becomes 4, which is bit 2: Path5 on ATE300 and Path13 elsewhere.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path5)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path13)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If
            ' Bit becomes 2, which is bit 1: Path3 on ATE300 and Path11 elsewhere.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path3)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path11)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If
            ' Bit becomes 1, which is bit 0: Path1 on ATE300 and Path9 elsewhere. No halving
            ' follows, so Bit never reaches 0 and every test uses a nonzero mask.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                Dim Reg As New System.Drawing.Region(Path1)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            Else
                Dim Reg As New System.Drawing.Region(Path9)
                If Reg.IsVisible(e.X, e.Y) Then
                    If (Valeur And Bit) = Bit Then Valeur = Valeur And (32767 - Bit) Else Valeur = Valeur + Bit
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Reg.Dispose()
                Reg = Nothing
            End If
            ' The Graphics is freed before the redraw, which is passed the sender rather than this
            ' Graphics.
            G.Dispose()

            ' The redraw comes once, after all fifteen tests, so several toggled bits appear
            ' together.
            Rafraichit_LCD(sender)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Redraws every segment border of this display, highlighting the segment under the cursor,
    ''' then refreshes the other three displays.
    ''' </summary>
    Private Sub PictureLCD5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD5.MouseMove

        ' No Try surrounds this handler. An exception here or below, such as ToString on a
        ' designation that is Nothing, propagates out of the handler instead of being swallowed as
        ' in MouseDown.
        Show_or_Not()

        ' Only designations containing "AT", such as ATE300, get hover borders.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then

            ' A fresh Graphics is taken on every mouse move and freed once all fifteen borders are
            ' drawn. The hover state is never stored, so each move recomputes every border from
            ' the cursor position alone.
            Dim G As Graphics = sender.CreateGraphics()
            Dim STYLO As Pen
            Dim Rg As Region


            ' Each path gets the On colour if the cursor is inside it and the Off colour
            ' otherwise. Leaving a segment therefore restores its border on the next move.
            Rg = New Region(Path1)

            ' This is the same region test MouseDown uses, so hover and click agree on which paths
            ' contain a point. Where paths overlap, every path under the cursor is drawn in the On
            ' colour.
            If Rg.IsVisible(e.X, e.Y) Then
                ' ColorBorderOn and ColorBorderOff are read on each move, so a change to them
                ' shows on the next move without any other call.
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            ' The borders are drawn straight onto the control surface, so the next repaint of the
            ' control covers them until the mouse moves again. Where paths share an edge, the path
            ' drawn later wins.
            G.DrawPath(STYLO, Path1)
            ' The pen and region are freed before Rg is rebuilt for the next path, so only one of
            ' each is alive at a time.
            STYLO.Dispose()
            Rg.Dispose()


            ' The drawing order Path1, 3, 5, 6, 4, 2, 7, 15, 10, 12, 14, 8, 13, 11, 9 matches
            ' MouseDown's non-ATE300 bit order from bit 14 to bit 0. It does not depend on Gamme,
            ' so the hover look is the same on every model.
            Rg = New Region(Path3)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path3)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path5)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path5)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path6)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path6)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path4)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path4)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path2)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path2)
            STYLO.Dispose()
            Rg.Dispose()

            ' Path7 is the seventh border drawn, the position of bit 8 in the non-ATE300 order.
            Rg = New Region(Path7)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path7)
            STYLO.Dispose()
            Rg.Dispose()

            ' Path15 comes eighth, between Path7 and Path10, the same central position it holds as
            ' bit 7 in MouseDown.
            Rg = New Region(Path15)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path15)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path10)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path10)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path12)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path12)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path14)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path14)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path8)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path8)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path13)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path13)
            STYLO.Dispose()
            Rg.Dispose()

            Rg = New Region(Path11)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path11)
            STYLO.Dispose()
            Rg.Dispose()
            ' Path9 is drawn last, so on any edge it shares with another path its colour is the
            ' one left visible.
            Rg = New Region(Path9)

            If Rg.IsVisible(e.X, e.Y) Then
                STYLO = New Pen(ColorBorderOn)
            Else
                STYLO = New Pen(ColorBorderOff)
            End If
            G.DrawPath(STYLO, Path9)
            STYLO.Dispose()
            Rg.Dispose()
            ' Freed only after the last path, since all fifteen borders share this one Graphics.
            G.Dispose()

            ' These three displays are refreshed on every move over this display, whether or not a
            ' segment is hit.
            Rafraichit_LCD(PictureLCD6)
            ' The hovered control, PictureLCD5, is not in this list, so this handler never calls
            ' Rafraichit_LCD on the control it has just drawn borders on.
            Rafraichit_LCD(PictureLCD7)
            Rafraichit_LCD(PictureLCD8)

        End If

    End Sub

#End Region
End Class
