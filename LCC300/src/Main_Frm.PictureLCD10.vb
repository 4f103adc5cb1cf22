Imports System.Threading.Thread
Imports System.Data.OleDb

Imports System.KIMO
Imports System.KIMO.Classe_200_300
Imports System.ComponentModel

Imports System.Xml.XPath
Imports System.Management


Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Toggles one bit of the clicked display's code for each segment outline that contains the
    ''' click, then redraws that display. Bits 14 down to 0 are tested in turn, one segment each.
    ''' </summary>
    Private Sub PictureLCD10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD10.MouseDown
        ' Every exception in the handler, such as an out-of-range Tag index, lands in the empty
        ' Catch below with no message. Writes to Code made by earlier blocks stay in place, but
        ' the display is not redrawn.
        Try
            ' Region1 holds one outline's Region at a time. Each block builds it, tests the click
            ' once, then disposes it and clears the variable before the next block reuses it.
            Dim Region1 As System.Drawing.Region
            Dim Graph As System.Drawing.Graphics
            ' Bit is the mask for the current test. It is halved once per block, so in every block
            ' it equals the literal power used there, from 16384 down to 1.
            Dim Bit As Long
            ' changement is a working copy of the display's code. It is read once from Code and
            ' carried through all fifteen blocks, and Code receives it only in blocks whose
            ' outline was hit.
            Dim changement As Long

            ' Called before the empty-designation check, so it runs even when no bit changes.
            Show_or_Not()
            ' With no designation, the click changes nothing and the display is not redrawn.
            If NG.Designation = "" Then Exit Sub
            Graph = sender.CreateGraphics()

            ' Start at the highest of the 15 bits, 2^14 = 16384.
            Bit = 2 ^ 14
            ' For example, Tag "1003" selects Code(3). A non-numeric Tag gives Val = 0 and index
            ' -1000, and the Catch below swallows the resulting exception.
            changement = Code(Val(sender.Tag) - 1000)
            ' ATE300 uses the mirrored path order, the exact reverse of the other order. Bit 14
            ' maps to Path9 instead of Path1, and bit 0 maps to Path1 instead of Path9.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path9) Else Region1 = New System.Drawing.Region(Path1)
            ' Region.IsVisible tests the point against the filled area of the path, not just its
            ' stroked outline, in the picture's client coordinates that MouseEventArgs supplies.
            ' Example: with Code(3) = 0 and a non-ATE300 Gamme, one click inside Path1 alone
            ' leaves Code(3) = 16384. A second click there returns it to 0.
            If Region1.IsVisible(e.X, e.Y) Then
                ' The test uses Bit but the change uses a literal power. Both must name the
                ' same bit, or a click sets one bit and clears another.
                If (changement And Bit) = Bit Then
                    ' 32767 - 16384 = 16383. This clears bit 14 and also drops any bit above 14.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 14)
                Else
                    ' Adding acts as setting the bit only because this branch has just found it
                    ' clear.
                    changement = changement + 2 ^ 14
                End If
                ' changement carries forward to the next test. A click inside several overlapping
                ' outlines therefore toggles all of their bits.
                Code(Val(sender.Tag) - 1000) = changement
            End If
            ' Only the Region is freed. The path it was built from stays alive, because the next
            ' click and the MouseMove handler build new Regions from the same path.
            Region1.Dispose()
            Region1 = Nothing

            ' Integer halving, so Bit goes 8192, 4096 and so on, down to 1 for bit 0.
            Bit = Bit \ 2
            ' Bit 13 uses Path11 for ATE300 and Path3 otherwise, the second entry in each of the
            ' two orders.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path11) Else Region1 = New System.Drawing.Region(Path3)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 8192 = 24575. Example: changement 8195, with bits 13, 1 and 0 set,
                    ' becomes 3. The ^ operator yields a Double, which is converted to an integer
                    ' for the And.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 13)
                Else
                    ' Example: changement 3 becomes 8195. The sum is a Double and is converted
                    ' back to Long on assignment.
                    changement = changement + 2 ^ 13
                End If
                ' The index is recomputed from Tag on each write, so the same Code entry read at
                ' the start receives every change.
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 12 uses Path13 for ATE300 and Path5 otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path13) Else Region1 = New System.Drawing.Region(Path5)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 4096 = 28671, which keeps bits 0 to 14 except bit 12.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 12)
                Else
                    changement = changement + 2 ^ 12
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 11 uses Path8 for ATE300 and Path6 otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path8) Else Region1 = New System.Drawing.Region(Path6)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 2048 = 30719. Example: 2048 becomes 0, and 2049 becomes 1.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 11)
                Else
                    changement = changement + 2 ^ 11
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 10 uses Path14 for ATE300 and Path4 otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path14) Else Region1 = New System.Drawing.Region(Path4)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 1024 = 31743. Example: 17408, with bits 14 and 10 set, becomes
                    ' 16384.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 10)
                Else
                    changement = changement + 2 ^ 10
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 9 uses Path12 for ATE300 and Path2 otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path12) Else Region1 = New System.Drawing.Region(Path2)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 512 = 32255.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 9)
                Else
                    changement = changement + 2 ^ 9
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 8 uses Path10 for ATE300 and Path7 otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path10) Else Region1 = New System.Drawing.Region(Path7)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 256 = 32511.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 8)
                Else
                    changement = changement + 2 ^ 8
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Path15 is the middle of the mirrored order, so bit 7 uses it for both Gamme values.
            Region1 = New System.Drawing.Region(Path15)
            ' A click inside Path15 toggles bit 7 for either Gamme. Example: 128 becomes 0, and 0
            ' becomes 128.
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 128 = 32639.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 7)
                Else
                    changement = changement + 2 ^ 7
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' From here on, the outlines of bits 8 to 14 come back with the Gamme choice swapped.
            ' Bit 6 uses Path7 for ATE300, the outline that bit 8 uses otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path7) Else Region1 = New System.Drawing.Region(Path10)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 64 = 32703.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 6)
                Else
                    changement = changement + 2 ^ 6
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 5 uses Path2 for ATE300, which is bit 9's outline otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path2) Else Region1 = New System.Drawing.Region(Path12)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 32 = 32735.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 5)
                Else
                    changement = changement + 2 ^ 5
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 4 uses Path4 for ATE300, which is bit 10's outline otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path4) Else Region1 = New System.Drawing.Region(Path14)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 16 = 32751. Example: 17 becomes 1.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 4)
                Else
                    changement = changement + 2 ^ 4
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 3 uses Path6 for ATE300, which is bit 11's outline otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path6) Else Region1 = New System.Drawing.Region(Path8)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 8 = 32759.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 3)
                Else
                    changement = changement + 2 ^ 3
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 2 uses Path5 for ATE300, which is bit 12's outline otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path5) Else Region1 = New System.Drawing.Region(Path13)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 4 = 32763.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 2)
                Else
                    changement = changement + 2 ^ 2
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 1 uses Path3 for ATE300, which is bit 13's outline otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path3) Else Region1 = New System.Drawing.Region(Path11)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 2 = 32765. Example: 3 becomes 1.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 1)
                Else
                    changement = changement + 2 ^ 1
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing

            Bit = Bit \ 2
            ' Bit 0 closes the sequence with Bit = 1. It uses Path1 for ATE300 and Path9
            ' otherwise, the reverse of bit 14.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then Region1 = New System.Drawing.Region(Path1) Else Region1 = New System.Drawing.Region(Path9)
            If Region1.IsVisible(e.X, e.Y) Then
                If (changement And Bit) = Bit Then
                    ' 32767 - 1 = 32766, which keeps bits 1 to 14 and clears bit 0. Example: 16385
                    ' becomes 16384.
                    changement = changement And ((2 ^ 15) - 1 - 2 ^ 0)
                Else
                    changement = changement + 2 ^ 0
                End If
                Code(Val(sender.Tag) - 1000) = changement
            End If
            Region1.Dispose()
            Region1 = Nothing
            Graph.Dispose()

            ' Reached only when no exception occurred. Any failure above skips the redraw.
            Rafraichit_LCD(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws every segment outline on each move. The outline under the cursor gets ColorBorderOn
    ''' and all others get ColorBorderOff, which erases the previous highlight. Drawing goes through
    ''' CreateGraphics, so the outlines last only until the next repaint.
    ''' </summary>
    Private Sub PictureLCD11_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD11.MouseMove
        ' Region1 serves only the hit test. The stroke below is drawn from the path itself, so the
        ' shape drawn and the shape tested are the same outline.
        Dim Region1 As System.Drawing.Region
        ' A new pen is made for each outline in one of the two colours, and it is disposed
        ' straight after its single DrawPath call.
        Dim pinceau As System.Drawing.Pen
        Dim Graph As System.Drawing.Graphics

        ' Show_or_Not runs on every move, ahead of the designation test, so it is called even when
        ' no outline is drawn.
        Show_or_Not()

        ' A designation that lacks "AT" draws nothing; ATE300 and ATT300 start with it.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then
            ' The test above finds "AT" anywhere in the text and is case-sensitive, so "XAT1"
            ' passes and "at300" does not. No Try wraps this handler, so unlike MouseDown an
            ' exception here is not caught.
            Graph = sender.CreateGraphics()
            ' Outlines follow the non-ATE300 bit order for every Gamme. Only the bit mapping in
            ' MouseDown is mirrored, not the shapes.
            Region1 = New System.Drawing.Region(Path1)
            ' Each outline is tested on its own, so a cursor inside two overlapping outlines
            ' lights both of them.
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            ' DrawPath strokes only the outline and fills nothing, so the segment's interior is
            ' not changed here.
            Graph.DrawPath(pinceau, Path1)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path3)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path3)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path5)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path5)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path6)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path6)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path4)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path4)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path2)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path2)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path7)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path7)
            pinceau.Dispose()
            Region1.Dispose()

            ' Path15, the outline of bit 7 for both Gamme values in MouseDown, is drawn eighth of
            ' fifteen, the middle position.
            Region1 = New System.Drawing.Region(Path15)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path15)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path10)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path10)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path12)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path12)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path14)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path14)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path8)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path8)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path13)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path13)
            pinceau.Dispose()
            Region1.Dispose()

            Region1 = New System.Drawing.Region(Path11)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path11)
            pinceau.Dispose()
            Region1.Dispose()

            ' Path9 is drawn last. MouseDown maps it to bit 0 for non-ATE300 and to bit 14 for
            ' ATE300.
            Region1 = New System.Drawing.Region(Path9)
            If Region1.IsVisible(e.X, e.Y) Then pinceau = New System.Drawing.Pen(ColorBorderOn) Else pinceau = New System.Drawing.Pen(ColorBorderOff)
            Graph.DrawPath(pinceau, Path9)
            pinceau.Dispose()
            Region1.Dispose()
            Graph.Dispose()

            ' The three display pictures are redrawn after the outlines on every move.
            Rafraichit_LCD(PictureLCD9)
            Rafraichit_LCD(PictureLCD10)
            Rafraichit_LCD(PictureLCD12)
        End If

    End Sub

#Region "Designer requiert"
#End Region

End Class
