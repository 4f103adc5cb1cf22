' Handles mouse input on the form's segmented LCD pictures. A click on PictureLCD11 toggles one
' bit of an integer in Code for each segment shape under the pointer. Moving the pointer over
' PictureLCD12 outlines the shape under it. Both handlers share the form's GraphicsPath fields
' Path1 to Path15, the Code store, the NG settings object and the Rafraichit_LCD redraw routine.
' The click handler first reads the Code entry chosen by the control's Tag, then tests every path
' in a bit order that depends on NG.Gamme, writes each change back at once, and finally asks
' Rafraichit_LCD to repaint the clicked control. The move handler strokes outlines directly onto
' PictureLCD12 and then repaints three other displays.
Imports System.IO.Ports
Imports System.Array
Imports microsoft
Imports System.Drawing.Drawing2D
Imports System.KIMO.Classe_200_300
Imports System.Globalization.CultureInfo


Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

    ' Color for border.

    ''' <summary>
    ''' Toggles the code bit of every segment under the click, then redraws the display. Bits are
    ''' tested from 16384 (bit 14) down to 1 (bit 0). Outside ATE300 the order is Path1, 3, 5, 6,
    ''' 4, 2, 7, 15, 10, 12, 14, 8, 13, 11, 9. ATE300 uses the reverse order, so bit n there uses
    ''' the path that bit 14-n uses otherwise.
    ''' </summary>
    Private Sub PictureLCD11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD11.MouseDown
        ' Any exception below ends the handler without a message, for instance a Tag that does not
        ' give a valid Code index. Code entries already written keep their new value, and no
        ' redraw happens.
        Try
            ' k is the single-bit mask under test. It starts at bit 14 and is halved after each
            ' path, so the fifteen tests cover bits 14 down to 0.
            Dim k As Long
            Dim G As Graphics
            ' Each path becomes a temporary Region only for its hit test and is disposed straight
            ' after, because a Region holds a GDI+ object.
            Dim R As Region
            '****************************************************************************
            Show_or_Not()
            ' In Visual Basic, comparing with "" also matches Nothing. So with no designation the
            ' handler jumps to LabelFin and skips both the toggles and the redraw.
            If NG.Designation = "" Then GoTo LabelFin
            G = sender.CreateGraphics
            k = 16384
            ' The Tag carries the Code index offset by 1000: a Tag of "1011" gives Val 1011 and
            ' index 11. Valeur is the working copy that every test below reads and updates in
            ' turn.
            Dim Valeur As Long = Code(Val(sender.Tag) - 1000)

            '--------------------------------------------------------------------------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path9)
            Else
                R = New Region(Path1)
            End If
            ' e.X and e.Y are relative to the clicked control, so the paths are hit-tested in that
            ' control's own coordinates.
            If R.IsVisible(e.X, e.Y) Then
                ' A set bit is cleared by masking; a clear bit is set by adding k, which cannot
                ' carry because that bit was zero. Example: Valeur 0 and a hit on Path1 outside
                ' ATE300 gives 16384, and a second click gives 16384 And 16383 = 0.
                If ((Valeur And k) = k) Then
                    ' The mask 32767 - k is only 15 bits wide, so clearing a bit also drops any
                    ' bit of Valeur above bit 14.
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                ' The value is written back immediately, so later tests in the same click start
                ' from the updated value. A point inside several overlapping paths toggles each of
                ' their bits, and the last write holds all of them.
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            ' Integer division halves the mask: 16384, 8192, 4096 and so on down to 1, with no
            ' fractional step.
            k = k \ 2
            '-----------------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path11)
            Else
                R = New Region(Path3)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path13)
            Else
                R = New Region(Path5)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path8)
            Else
                R = New Region(Path6)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2

            '-----------------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path14)
            Else
                R = New Region(Path4)
            End If
            ' k is 1024 here (bit 10). A hit on Path4 outside ATE300 changes the stored value by
            ' 1024.
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path12)
            Else
                R = New Region(Path2)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path10)
            Else
                R = New Region(Path7)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            R = New Region(Path15)
            ' k is 128 here (bit 7), the middle of bits 14 to 0. Since 14 - 7 = 7, the ATE300
            ' mirroring leaves this bit on Path15, which is why this test has no Gamme branch.
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path7)
            Else
                R = New Region(Path10)
            End If
            ' k is 64 here (bit 6). From this test on, the path choices mirror those above: Path10
            ' serves bit 6 outside ATE300 and bit 8 inside it.
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path2)
            Else
                R = New Region(Path12)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path4)
            Else
                R = New Region(Path14)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path6)
            Else
                R = New Region(Path8)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path5)
            Else
                R = New Region(Path13)
            End If
            ' k is 4 here (bit 2). Under ATE300 a click on Path5 lands here, whereas outside
            ' ATE300 Path5 sets bit 12 (4096).
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path3)
            Else
                R = New Region(Path11)
            End If
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            k = k \ 2
            '-----------------------------------------------
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                R = New Region(Path1)
            Else
                R = New Region(Path9)
            End If
            ' This is the last test, with k = 1 (bit 0), so no halving follows. Outside ATE300
            ' this bit belongs to Path9.
            If R.IsVisible(e.X, e.Y) Then
                If ((Valeur And k) = k) Then
                    Valeur = Valeur And (32767 - k)
                Else
                    Valeur = Valeur + k
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            R.Dispose()
            R = Nothing
            G.Dispose()
            ' The toggles above only change Code. The display shows them once Rafraichit_LCD
            ' repaints the clicked control from the updated value.
            Rafraichit_LCD(sender)
        Catch ex As Exception
            Exit Sub
        End Try
' Target of the GoTo taken when the designation is empty; reaching it directly means Code is
' untouched and nothing is redrawn.
LabelFin:
    End Sub

    ''' <summary>
    ''' Gives hover feedback on PictureLCD12. On every move, each path outline is stroked in
    ''' ColorBorderOn if the pointer is inside it and in ColorBorderOff otherwise. PictureLCD9,
    ''' PictureLCD10 and PictureLCD11 are then repainted. Show_or_Not runs on every move, whatever
    ''' the designation.
    ''' </summary>
    Private Sub PictureLCD12_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD12.MouseMove
        '**************************************************************************************
        Show_or_Not()
        ' Applies only when "AT" occurs in the designation. IndexOf returns -1 when the text is
        ' absent and 0 when the designation starts with "AT", as ATE300 does.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then
            ' Unlike the click handler, there is no Try block here, so an exception raised in this
            ' branch leaves the handler unhandled.
            Dim G As Graphics
            Dim R As Region
            Dim pen As Pen
            '**************************************************************************************
            G = sender.CreateGraphics
            ' These paths are used as they stand, without the ATE300 mirroring used for clicks.
            ' Only the outlines are drawn here, so the bit order does not matter.
            R = New Region(Path1)
            ' The same path serves for the hit test and for the stroke, so the highlighted outline
            ' matches the area that reacts exactly.
            If R.IsVisible(e.X, e.Y) Then
                ' A new Pen is made for each path and disposed right after drawing, because a Pen
                ' wraps a GDI+ object.
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            ' Drawing through CreateGraphics is not kept by the control. Its next repaint erases
            ' these outlines, and the next mouse move draws them again.
            G.DrawPath(pen, Path1)
            pen.Dispose()
            R.Dispose()
            '************************************************************************************** 
            R = New Region(Path3)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path3)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path5)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path5)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path6)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path6)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path4)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path4)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path2)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path2)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path7)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path7)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path15)
            ' Path15 is tested here like every other path, with no ATE300 special case, because
            ' only outlines are drawn and no bit is involved.
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path15)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path10)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path10)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path12)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path12)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path14)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path14)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path8)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path8)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path13)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path13)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path11)
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path11)
            pen.Dispose()
            R.Dispose()
            '**************************************************************************************
            R = New Region(Path9)
            ' Path9 ends the sequence. With no early exit, every outline is redrawn on each move,
            ' so a shape that was lit drops back to ColorBorderOff as soon as the pointer leaves
            ' it.
            If R.IsVisible(e.X, e.Y) Then
                pen = New Pen(ColorBorderOn)
            Else
                pen = New Pen(ColorBorderOff)
            End If
            G.DrawPath(pen, Path9)
            pen.Dispose()
            R.Dispose()
            ' The Graphics object from CreateGraphics is released before the repaints below.
            G.Dispose()
            '**************************************************************************************
            Rafraichit_LCD(PictureLCD9)
            Rafraichit_LCD(PictureLCD10)
            Rafraichit_LCD(PictureLCD11)
        End If

    End Sub

End Class
