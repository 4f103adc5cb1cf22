' Turns clicks and pointer movement over fifteen outlined shapes (Path1 to Path15) into edits of a
' bit word and into hover feedback. A mouse-down on PictureLCD8 reads one 15-bit word from Code,
' chosen by the control's Tag minus 1000. It toggles the bit of each outline that contains the
' click, writes the word back and passes the control to Rafraichit_LCD. Which path owns which bit
' depends on NG.Gamme, and ATE300 uses the mirrored order. A mouse move over PictureLCD9 redraws
' every outline in the On or Off border colour, then passes PictureLCD10 to PictureLCD12 to
' Rafraichit_LCD. Both handlers call Show_or_Not first and read the shared NG and PathN fields, so
' those must exist before mouse events arrive.
Imports System.Timers
Imports System.KIMO.Classe_200_300

Imports System.Drawing.Drawing2D
Imports System.Drawing.Graphics
Imports System.Runtime.Serialization.Formatters.Binary


Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets its result from fifteen independent hit tests, one per bit from 14 down to 0. For
    ''' ranges other than ATE300 the order is Path1, Path3, Path5, Path6, Path4, Path2, Path7,
    ''' Path15, Path10, Path12, Path14, Path8, Path13, Path11, Path9. ATE300 walks that list
    ''' backwards. Each test that contains the click point flips its bit in the selected Code word.
    ''' </summary>
    Private Sub PictureLCD8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD8.MouseDown
        Dim G As Graphics
        ' Bit is the mask being tested. It starts at 16384 (bit 14) and is halved after each test,
        ' so it ends at 1 (bit 0) and each bit is visited exactly once.
        Dim Bit As Long
        Dim MyRegion As System.Drawing.Region
        Dim tmp As Long
        ' Any exception ends the handler through the empty Catch. Toggles already written back to
        ' Code stay, and Rafraichit_LCD is not reached.
        Try

            Show_or_Not()
            ' While NG.Designation is empty nothing is edited or refreshed, but Show_or_Not has
            ' still run.
            If NG.Designation <> "" Then
                G = sender.CreateGraphics

                Bit = 16384
                ' The Tag goes through Val, so a Tag of "1003" selects Code(3). The word is copied
                ' into tmp, edited there and stored back after every toggle.
                tmp = Code(Val(sender.Tag) - 1000)

                ' For ATE300 the path order is the exact reverse of the other ranges. Bit 14 is
                ' Path9 there and Path1 otherwise, and bit 0 is Path1 there and Path9 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path9)
                Else
                    MyRegion = New Region(Path1)
                End If

                ' IsVisible tests the click point against the filled interior of the region built
                ' from the path. Each test is separate, so a point inside two overlapping outlines
                ' flips both bits.
                If MyRegion.IsVisible(e.X, e.Y) Then

                    ' Clearing example: tmp = &H4005 with Bit = 16384 gives the mask &H7FFF -
                    ' &H4000 = &H3FFF, so the result is 5. The mask also drops any bit above 14
                    ' whenever a bit is cleared.
                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)

                    Else
                        ' This runs only when the bit is clear, so the addition acts like Or. For
                        ' example, 5 + 16384 = 16389 = &H4005.
                        tmp = tmp + Bit

                    End If
                    ' The word is written back inside each hit, so a click that hits no outline
                    ' leaves Code untouched.
                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                ' Each region is disposed before the next is built, so at most one region from
                ' this handler is alive at a time.
                MyRegion.Dispose()
                MyRegion = Nothing

                ' Integer division: 16384 \ 2 = 8192, which is bit 13.
                Bit = Bit \ 2

                ' Bit 13 (8192) belongs to Path11 for ATE300 and to Path3 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path11)
                Else
                    MyRegion = New Region(Path3)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 12 (4096) belongs to Path13 for ATE300 and to Path5 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path13)
                Else
                    MyRegion = New Region(Path5)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 11 (2048) belongs to Path8 for ATE300 and to Path6 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path8)
                Else
                    MyRegion = New Region(Path6)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 10 (1024) belongs to Path14 for ATE300 and to Path4 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path14)
                Else
                    MyRegion = New Region(Path4)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 9 (512) belongs to Path12 for ATE300 and to Path2 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path12)
                Else
                    MyRegion = New Region(Path2)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 8 (256) belongs to Path10 for ATE300 and to Path7 otherwise.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path10)
                Else
                    MyRegion = New Region(Path7)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                ' 256 \ 2 = 128, the middle bit handled by Path15 in both orders.
                Bit = Bit \ 2

                ' Path15 is not swapped for ATE300. It holds the middle bit (128) of the mirrored
                ' order, so it maps to the same bit either way.
                MyRegion = New Region(Path15)

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 6 (64) belongs to Path7 for ATE300 and to Path10 otherwise, the mirror of
                ' bit 8.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path7)
                Else
                    MyRegion = New Region(Path10)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 5 (32) belongs to Path2 for ATE300 and to Path12 otherwise, the mirror of
                ' bit 9.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path2)
                Else
                    MyRegion = New Region(Path12)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 4 (16) belongs to Path4 for ATE300 and to Path14 otherwise, the mirror of
                ' bit 10.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path4)
                Else
                    MyRegion = New Region(Path14)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 3 (8) belongs to Path6 for ATE300 and to Path8 otherwise, the mirror of bit
                ' 11.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path6)
                Else
                    MyRegion = New Region(Path8)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 2 (4) belongs to Path5 for ATE300 and to Path13 otherwise, the mirror of bit
                ' 12.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path5)
                Else
                    MyRegion = New Region(Path13)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                Bit = Bit \ 2

                ' Bit 1 (2) belongs to Path3 for ATE300 and to Path11 otherwise, the mirror of bit
                ' 13.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path3)
                Else
                    MyRegion = New Region(Path11)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing

                ' 2 \ 2 = 1, so this last test handles bit 0.
                Bit = Bit \ 2

                ' Bit 0 belongs to Path1 for ATE300 and to Path9 otherwise, which completes the
                ' reversal begun at bit 14.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path1)
                Else
                    MyRegion = New Region(Path9)
                End If

                If MyRegion.IsVisible(e.X, e.Y) Then

                    If (tmp And Bit) = Bit Then
                        tmp = tmp And (&H7FFF - Bit)
                    Else
                        tmp = tmp + Bit
                    End If

                    Code(Val(sender.Tag) - 1000) = tmp

                End If

                MyRegion.Dispose()
                MyRegion = Nothing
                G.Dispose()

                ' This runs once per click after all fifteen tests, even when no outline was hit
                ' and Code is unchanged.
                Rafraichit_LCD(sender)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hover feedback. Each outline is drawn with the On colour if it contains the pointer and the
    ''' Off colour if not. Paths are used as they are, with no ATE300 mirroring, because nothing is
    ''' stored here. There is no exception handling, so a failure in this handler propagates.
    ''' </summary>
    Private Sub PictureLCD9_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD9.MouseMove
        Dim G As Graphics
        Dim MyRegion As System.Drawing.Region
        Dim myPen As System.Drawing.Pen

        ' Show_or_Not runs on every move event, before the designation is checked.
        Show_or_Not()

        ' IndexOf returns -1 when "AT" is absent and 0 when the designation starts with "AT", as
        ' ATE300 does, so hover drawing happens whenever the designation contains "AT".
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then

            ' CreateGraphics draws straight onto the control outside its Paint event, so these
            ' outlines last only until the control is next repainted. It is disposed after the
            ' last outline.
            G = sender.CreateGraphics

            ' Outlines are visited in the same sequence as the bits of the mouse-down handler's
            ' non-ATE300 order, from Path1 (bit 14) to Path9 (bit 0). Each step builds and
            ' disposes its own region and pen.
            MyRegion = New Region(Path1)
            ' The pen colour is the only thing the hit test decides here. The outline is drawn
            ' either way, so an outline the pointer has left is repainted with the Off colour.
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            ' DrawPath strokes only the outline and leaves the interior alone. Where outlines
            ' overlap, the one drawn later covers the earlier stroke.
            G.DrawPath(myPen, Path1)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path3)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path3)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path5)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path5)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path6)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path6)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path4)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path4)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path2)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path2)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path7)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path7)
            myPen.Dispose()
            MyRegion.Dispose()

            ' Path15 is tested and drawn the same way as every other path in this handler.
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path15)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path10)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path10)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path12)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path12)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path14)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path14)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path8)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path8)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path13)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path13)
            myPen.Dispose()
            MyRegion.Dispose()

            MyRegion = New Region(Path11)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path11)
            myPen.Dispose()
            MyRegion.Dispose()

            ' Path9 is drawn last, so when outlines overlap its stroke sits on top of all the
            ' others.
            MyRegion = New Region(Path9)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(myPen, Path9)
            myPen.Dispose()
            MyRegion.Dispose()
            ' The Graphics object is released after the last outline and before the refresh calls
            ' below.
            G.Dispose()

            ' On every qualifying move, PictureLCD10, PictureLCD11 and PictureLCD12 are passed to
            ' Rafraichit_LCD in that order. PictureLCD9 itself is not passed.
            Rafraichit_LCD(PictureLCD10)

            Rafraichit_LCD(PictureLCD11)

            Rafraichit_LCD(PictureLCD12)

        End If 'AT
    End Sub


End Class
