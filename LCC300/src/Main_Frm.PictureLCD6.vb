' Handles mouse input on the LCD pictures of the form, where each digit is drawn as 15 segment
' outlines held in Path1 to Path15. Moving over PictureLCD7 redraws every outline, coloured
' ColorBorderOn under the cursor and ColorBorderOff elsewhere. Pressing on PictureLCD6 toggles, in
' a 15-bit segment code, the bit of each path under the click, and stores it in Code at the index
' taken from the picture's Tag. The bit each path maps to depends on whether NG.Gamme is the
' ATE300 range. Both handlers call Show_or_Not first and end by calling Rafraichit_LCD so the
' segments are drawn again over the outlines.
Imports System.KIMO.Classe_200_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region "Selection des Bit du LCD"
#End Region
    ''' <summary>
    ''' Hover feedback for the segment outlines, drawn straight onto the control that raised the
    ''' event rather than in a Paint handler. Nothing is stored, so the next repaint of that control
    ''' removes the outlines unless the event fires again.
    ''' </summary>
    Private Sub PictureLCD7_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD7.MouseMove
        Dim myPen As Pen
        Show_or_Not()
        ' IndexOf returns -1 when "AT" is absent, so outlines are drawn only for a designation
        ' that contains it, such as ATE300.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then
            ' The Graphics object is created from sender, so it draws on whichever control raised
            ' the event, and it is released at the end of the block.
            Dim Graphic As Drawing.Graphics = sender.CreateGraphics

            ' Each of the 15 blocks below follows the same steps: build a Region from one path,
            ' test the cursor point, pick the pen colour, stroke the path, then dispose the pen
            ' and region. A point inside two overlapping paths lights both.
            Dim MyRegion As Region = New Region(Path1)
            ' e.X and e.Y are client coordinates of the sender, so the paths must be laid out in
            ' that same coordinate space for the hit test to match what is drawn.
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path1)
            ' A new pen and region are made for every path, so each is disposed straight away to
            ' avoid holding GDI handles until the handler ends.
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path3)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path3)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path5)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path5)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path6)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path6)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path4)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path4)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path2)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path2)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path7)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path7)
            myPen.Dispose()
            MyRegion.Dispose()
            ' The outline order here is 1, 3, 5, 6, 4, 2, 7, 15, 10, 12, 14, 8, 13, 11, 9, the
            ' same as the non-ATE300 bit order in the click handler. Where two outlines share an
            ' edge, the path stroked later sets its colour.
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path15)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path10)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path10)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path12)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path12)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path14)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path14)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path8)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path8)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path13)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path13)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path11)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path11)
            myPen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path9)
            If MyRegion.IsVisible(e.X, e.Y) Then
                myPen = New Pen(ColorBorderOn)
            Else
                myPen = New Pen(ColorBorderOff)
            End If
            Graphic.DrawPath(myPen, Path9)
            myPen.Dispose()
            MyRegion.Dispose()
            ' Disposing the Graphics here, before the refresh calls, leaves those calls to do
            ' their own drawing.
            Graphic.Dispose()
            ' RE Traçage des segments
            Rafraichit_LCD(Me.PictureLCD5)
            ' Rafraichit_LCD is called for PictureLCD5, PictureLCD6 and PictureLCD8 to draw their
            ' segments again after the outlines above were stroked.
            Rafraichit_LCD(Me.PictureLCD6)
            Rafraichit_LCD(Me.PictureLCD8)
        End If
    End Sub

    ''' <summary>
    ''' Click editing of one digit's segment code. The code is read once into TempCode, changed bit
    ''' by bit as each path is tested, and written back to Code after every change. The whole body
    ''' is inside a Try whose Catch is empty, so any exception ends the handler silently, and Code
    ''' keeps every change written before the failure.
    ''' </summary>
    Private Sub PictureLCD6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD6.MouseDown
        Try
            Dim Graphic As Drawing.Graphics
            Dim Bit As Long
            Dim MyRegion As Region
            Dim TempCode As Long
            ' Called before the designation check, as in the hover handler, so it runs even when
            ' the click is then ignored.
            Show_or_Not()
            ' With no designation selected, the click changes nothing and nothing is drawn again.
            If NG.Designation = "" Then Exit Sub
            Graphic = sender.CreateGraphics
            ' The walk starts at &H4000 (bit 14, 16384) and halves 14 times down to &H1, so it
            ' covers exactly 15 bits, one per path.
            Bit = &H4000
            ' Val reads the leading number of the Tag, so a Tag of "1002" gives index 2. A Tag
            ' with no leading digits gives Val 0, and so the index becomes -1000.
            TempCode = Code(Val(sender.Tag) - 1000)

            ' ATE300 takes the paths in the order 9, 11, 13, 8, 14, 12, 10, 15, 7, 2, 4, 6, 5,
            ' 3, 1, and every other range uses 1, 3, 5, 6, 4, 2, 7, 15, 10, 12, 14, 8, 13, 11, 9.
            ' Swapping a path in one branch moves that segment to another bit for that range only.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path9)
            Else
                MyRegion = New Region(Path1)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                ' Toggle: a bit that is set is cleared, and a bit that is clear is set. For
                ' example, with TempCode = &H4001 and Bit = &H4000, the bit is set, so the mask
                ' &H7FFF - &H4000 = &H3FFF leaves &H0001. Clicking again takes the Else branch,
                ' and &H0001 + &H4000 gives &H4001 again.
                If (TempCode And Bit) = Bit Then
                    ' The mask keeps only bits 0 to 14, so clearing a bit also drops any bit of
                    ' TempCode at position 15 or higher.
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    ' Adding works as a bitwise Or here only because the test above has just shown
                    ' that this bit is clear, so no carry can reach another bit.
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                ' Writing back after each change means that when a click point lies inside several
                ' overlapping paths, all their bits are toggled together and each change is stored
                ' as it is made.
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            ' Integer division moves to the next lower bit: &H4000 \ 2 = &H2000, then &H1000, and
            ' so on down to &H1.
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path11)
            Else
                MyRegion = New Region(Path3)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path13)
            Else
                MyRegion = New Region(Path5)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path8)
            Else
                MyRegion = New Region(Path6)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path14)
            Else
                MyRegion = New Region(Path4)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path12)
            Else
                MyRegion = New Region(Path2)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path10)
            Else
                MyRegion = New Region(Path7)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            ' Path15 is the only path tested without a range branch, so it maps to the eighth bit,
            ' &H80 (128), in both ranges.
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            ' From here the ATE300 branch uses the mirror of the other range's order, so the same
            ' path lands on different bits. For example, Path7 is &H100 outside ATE300 but &H40
            ' inside it.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path7)
            Else
                MyRegion = New Region(Path10)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path2)
            Else
                MyRegion = New Region(Path12)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro 
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path4)
            Else
                MyRegion = New Region(Path14)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path6)
            Else
                MyRegion = New Region(Path8)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path5)
            Else
                MyRegion = New Region(Path13)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path3)
            Else
                MyRegion = New Region(Path11)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            Bit = Bit \ 2
            ' The last step uses Bit = &H1. Path1 maps to bit 0 for ATE300 and to bit 14 for every
            ' other range, the two ends of the code.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                MyRegion = New Region(Path1)
            Else
                MyRegion = New Region(Path9)
            End If
            If MyRegion.IsVisible(e.X, e.Y) Then
                If (TempCode And Bit) = Bit Then
                    TempCode = TempCode And (&H7FFF - Bit) ' Bit mis à zéro
                Else
                    TempCode = TempCode + Bit ' Bit mis à un
                End If
                Code(Val(sender.Tag) - 1000) = TempCode
            End If
            MyRegion.Dispose()
            MyRegion = Nothing
            ' After the Graphics is released, the clicked picture (sender) is drawn again with
            ' Rafraichit_LCD so that it shows the changed code.
            Graphic.Dispose()
            ' RE Traçage des segments
            Rafraichit_LCD(sender)
        Catch ex As Exception
        End Try
    End Sub

End Class
