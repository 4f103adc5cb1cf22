' Handles pointer input on the segment-display picture boxes of Main_Frm, using fifteen form-level
' segment shapes, Path1 to Path15, that are shared by every handler here. On hover, each segment
' outline is redrawn in ColorBorderOn if the pointer lies inside that shape and in ColorBorderOff
' otherwise, and then the other displays are passed to Rafraichit_LCD. On a click in PictureLCD2,
' each shape is hit-tested in turn and the matching bit of a 15-bit value in the Code array is
' toggled; the array slot comes from the box's Tag minus 1000. Show_or_Not runs first in every
' handler. NG's Designation decides whether outlines are drawn, and NG's Gamme decides which
' segment owns which bit.
Imports Microsoft.Win32
Imports System.Windows.Forms.TabControl
Imports System.KIMO.Classe_200_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hover feedback for PictureLCD2. On every mouse move, all fifteen segment outlines are
    ''' redrawn, so the outline under the pointer takes the "on" colour and every other outline is
    ''' set back to the "off" colour in the same pass. No state is kept between moves. The colours
    ''' depend only on where the pointer is now.
    ''' </summary>
    Private Sub PictureLCD2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD2.MouseMove
        Show_or_Not() ' Vérifie si une foctionalité est activé ou déactivé
        ' Outlines are drawn only when Designation contains "AT", such as ATE300.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then
            ' Drawing goes straight onto the control's surface, outside its Paint event. A later
            ' repaint of the box can therefore wipe these outlines until the next mouse move draws
            ' them again.
            Dim G As Graphics = sender.CreateGraphics
            Dim myPen As Pen
            ' The Region is built from the shared path so the pointer can be hit-tested against
            ' the segment's filled shape, not only its outline. e.X and e.Y are client coordinates
            ' of the box, so the paths must be laid out in the same coordinate space.
            Dim MyRegion As New Region(Path1)
            ' IsVisible is true when the point falls inside the filled region. Where two paths
            ' overlap, both outlines take the "on" colour.
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            ' Outlines are drawn in the same sequence as the non-ATE300 bit order in MouseDown,
            ' from Path1 (bit 14) down to Path9 (bit 0).
            G.DrawPath(myPen, Path1)
            ' A new Pen and Region are made for each segment, so each one is disposed at once,
            ' before the variables are reassigned to the next segment.
            myPen.Dispose()
            MyRegion.Dispose()

            ' MyRegion is reused for the next segment. The previous Region was disposed just
            ' above, so no GDI+ handle is left behind when it is overwritten.
            MyRegion = New Region(Path3)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path3)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path5)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path5)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path6)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path6)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path4)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path4)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path2)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path2)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path7)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path7)
            myPen.Dispose()
            MyRegion.Dispose()

            ' Path15 sits in the middle of the sequence. In MouseDown it maps to bit 7 (value 128)
            ' whatever the Gamme, because the reversed ATE300 list keeps it in the same position.
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path15)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path10)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path10)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path12)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path12)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path14)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path14)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path8)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path8)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path13)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path13)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path11)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path11)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path9)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path9)
            myPen.Dispose()
            MyRegion.Dispose()
            ' The Graphics from CreateGraphics is released only after the last path has been
            ' drawn, because every segment above shares it.
            G.Dispose()

            ' Every display except the one under the pointer is passed to Rafraichit_LCD.
            ' PictureLCD2 is left out, so the outlines just drawn on it are not touched by that
            ' call.
            Call Rafraichit_LCD(Me.PictureLCD1)
            Call Rafraichit_LCD(Me.PictureLCD3)
            Call Rafraichit_LCD(Me.PictureLCD4)
        End If

    End Sub

    ''' <summary>
    ''' Click handler for PictureLCD2. The hit point is tested against each segment shape, from bit
    ''' 14 down to bit 0, and every segment that contains it has its bit flipped in the Code entry
    ''' chosen by the box's Tag. After all fifteen tests, the box is passed to Rafraichit_LCD.
    ''' </summary>
    Private Sub PictureLCD2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD2.MouseDown
        ' Any exception inside the handler, for example from a Tag that does not give a valid Code
        ' index, ends the handler with no message and no refresh.
        Try
            ' Mask holds one power of two at a time. It selects which bit of Valeur the current
            ' segment owns.
            Dim Mask As Long

            Show_or_Not()
            ' With no Designation set, the click returns before Code is read or changed.
            If NG.Designation = "" Then Exit Sub
            Dim G As Graphics = sender.CreateGraphics
            ' 16384 is 2 to the power 14, the top bit of a 15-bit value. Halving it fourteen times
            ' walks through bits 13 to 0 and ends at 1.
            Mask = 16384

            Dim MyRegion As System.Drawing.Region
            ' Valeur is the working copy of the selected Code entry, and every toggle below reads
            ' and changes it.
            Dim Valeur As Long
            ' The code is copied into Valeur once. Every toggle updates Valeur and writes it back
            ' at once, so several hits in one click build on each other.
            Valeur = Code(Val(sender.Tag) - 1000)

            ' ATE300 reverses the segment-to-bit mapping. Non-ATE300 maps Path1, 3, 5, 6, 4, 2, 7,
            ' 15, 10, 12, 14, 8, 13, 11, 9 to bits 14 down to 0. ATE300 uses the same list
            ' backwards, from Path9 to Path1.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                ' Under ATE300 the top bit (16384) belongs to Path9. Otherwise it belongs to
                ' Path1.
                MyRegion = New Region(Path9)
            Else
                MyRegion = New Region(Path1)
            End If
            ' The same client-coordinate hit test as in MouseMove. A point outside the shape
            ' leaves Valeur and Code unchanged for this bit.
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                ' &H7FFF minus Mask is the 15-bit complement of the mask, so the And clears only
                ' this bit. Adding Mask sets it, because the bit is known to be clear. For
                ' example, with Valeur 5 and Mask 4: 5 And 32763 = 1, and 1 + 4 = 5.
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                ' The index comes from the box's Tag. For example, a Tag of "1002" gives Val 1002,
                ' and 1002 minus 1000 selects Code(2).
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            ' The region is disposed and cleared before the next segment's region is created, so
            ' each step holds only one Region at a time.
            MyRegion.Dispose()
            MyRegion = Nothing
            ' Integer division halves the mask to the next lower bit, for example 16384 \ 2 =
            ' 8192, which is bit 13.
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path11)
            Else
                MyRegion = New Region(Path3)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                ' Worked example for bit 13 (Mask 8192): with Valeur 0 the bit is clear, so Valeur
                ' becomes 8192. A second click gives 8192 And (32767 - 8192 = 24575), which is 0.
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path13)
            Else
                MyRegion = New Region(Path5)
            End If

            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                ' Bit 11 (Mask 2048) goes to Path8 under ATE300 and to Path6 otherwise. The pair
                ' of mappings stays mirror images around Path15.
                MyRegion = New Region(Path8)
            Else
                MyRegion = New Region(Path6)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path14)
            Else
                MyRegion = New Region(Path4)
            End If

            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path12)
            Else
                MyRegion = New Region(Path2)
            End If

            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path10)
            Else
                MyRegion = New Region(Path7)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            ' No Gamme test is needed here. Path15 owns bit 7 (Mask 128) in both mappings, since
            ' it is the middle item of the reversed list.
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                ' From this step on, the ATE300 column mirrors the non-ATE300 column above. Bit 6
                ' (Mask 64) goes to Path7 here, while bit 8 went to Path10.
                MyRegion = New Region(Path7)
            Else
                MyRegion = New Region(Path10)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path2)
            Else
                MyRegion = New Region(Path12)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path4)
            Else
                MyRegion = New Region(Path14)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path6)
            Else
                MyRegion = New Region(Path8)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path5)
            Else
                MyRegion = New Region(Path13)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            ' Halving 4 gives 2, so the next test owns bit 1.
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path3)
            Else
                MyRegion = New Region(Path11)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            ' Halving 2 gives the last mask, 1, which is bit 0. Halving is not repeated
            ' afterwards, so Mask never reaches 0.
            Mask = Mask \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                ' Bit 0 goes to Path1 under ATE300 and to Path9 otherwise. This is the reverse of
                ' the first test, which gave bit 14 to Path9 or Path1.
                MyRegion = New Region(Path1)
            Else
                MyRegion = New Region(Path9)
            End If
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                If (Valeur And Mask) = Mask Then Valeur = Valeur And (&H7FFFL - Mask) Else Valeur = Valeur + Mask
                Code(Val(sender.Tag) - 1000) = Valeur
            End If

            MyRegion.Dispose()
            MyRegion = Nothing
            ' Released only after all fifteen segment tests have finished.
            G.Dispose()

            ' This runs after every toggle has been written to Code, so the clicked box is passed
            ' to Rafraichit_LCD only once, with the final value of the click.
            Call Rafraichit_LCD(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hover feedback for PictureLCD3, using the same fifteen shared paths in the same order as
    ''' PictureLCD2. Because the paths are shared, a change to any segment shape affects both
    ''' displays.
    ''' </summary>
    Private Sub PictureLCD3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD3.MouseMove
        Show_or_Not() ' Vérifie si une foctionalité est activé ou déactivé
        ' As for PictureLCD2, outlines need "AT" in Designation.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then
            ' As in PictureLCD2, the outlines are drawn on the control surface outside Paint, and
            ' the Graphics is disposed once all segments are drawn.
            Dim G As Graphics = sender.CreateGraphics
            Dim myPen As Pen
            Dim MyRegion As New Region(Path1)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path1)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path3)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path3)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path5)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path5)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path6)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path6)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path4)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path4)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path2)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path2)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path7)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path7)
            myPen.Dispose()
            MyRegion.Dispose()

            ' Path15 keeps the same middle position in the sequence here as in PictureLCD2.
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path15)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path10)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path10)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path12)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path12)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path14)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path14)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path8)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path8)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path13)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path13)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path11)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path11)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path9)
            If MyRegion.IsVisible(CSng(e.X), CSng(e.Y)) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path9)
            myPen.Dispose()
            MyRegion.Dispose()
            ' The shared Graphics is released only after the final segment outline has been drawn.
            G.Dispose()

            ' Here PictureLCD1, PictureLCD2 and PictureLCD4 are passed to Rafraichit_LCD, leaving
            ' out PictureLCD3, the box under the pointer.
            Call Rafraichit_LCD(Me.PictureLCD1)
            Call Rafraichit_LCD(Me.PictureLCD2)
            Call Rafraichit_LCD(Me.PictureLCD4)
        End If

    End Sub
End Class
