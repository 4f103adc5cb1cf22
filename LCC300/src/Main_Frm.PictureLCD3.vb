' Handles clicks and mouse moves on drawn LCD pictures, using fifteen shared GraphicsPath fields,
' Path1 to Path15, as the outlines of segments. A click on PictureLCD3 tests the cursor against
' each path and toggles the matching bit of a 15-bit word in Code, at the index given by the
' control's Tag minus 1000, then passes the control to Rafraichit_LCD. Moving the mouse over
' PictureLCD4 redraws every path outline, highlighting the ones under the cursor, then passes
' PictureLCD1 to PictureLCD3 to Rafraichit_LCD. Both handlers call Show_or_Not first and read the
' model data in NG.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Bitmap
Imports System.Threading.Thread
Imports System.math

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Walks the bits from 14 down to 0, halving Bit after each test, and pairs each bit with one
    ''' path. The path depends on whether NG.Gamme is Classe_ATE300, because that model reverses the
    ''' pairing: bit n takes the path that bit 14 minus n takes otherwise, and bit 7 uses Path15 in
    ''' both. Every path containing the click toggles its bit, so overlapping outlines toggle
    ''' several bits in one click. Valeur carries across the steps.
    ''' </summary>
    Private Sub PictureLCD3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD3.MouseDown
        Try
            Dim NewGraph As Graphics
            Dim Bit As Long
            Dim Valeur As Long
            ' Show_or_Not runs before the designation check, so it is called even when the handler
            ' then exits without changing anything.
            Show_or_Not()

            If NG.Designation = "" Then Exit Sub 'on sort car l'indentifiant est vide

            NewGraph = sender.CreateGraphics
            ' 16384 is bit 14, the top bit of a 15-bit value (0 to 32767). Fourteen halvings bring
            ' it down to 1, so the fifteen steps below cover bits 14 to 0 once each.
            Bit = 16384
            ' The Tag of the clicked control holds an index offset by 1000, so a Tag of 1003
            ' reads, and later writes, Code(3).
            Valeur = Code(Val(sender.Tag) - 1000)
            Dim Reg As Region


            ' ATE300 maps bit 14 to Path9 and the other models map it to Path1. Bit 0 is the
            ' mirror, Path1 for ATE300 and Path9 otherwise.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path9)
            Else
                Reg = New Region(Path1)
            End If
            ' IsVisible tests the click point, in the control's client coordinates, against the
            ' filled area of the path, so a click anywhere inside the outline counts, not only one
            ' on its border.
            If Reg.IsVisible(e.X, e.Y) Then
                ' Toggle: a set bit is cleared, a clear bit is added. Example: Valeur 16385 has
                ' bits 14 and 0. A click here gives 16385 And 16384 = 16384, so Valeur becomes
                ' 16385 And 16383 = 1. A second click gives 1 + 16384 = 16385 again.
                If (Valeur And Bit) = Bit Then
                    ' 32767 minus Bit is a 15-bit mask with only this bit off, so the AND also
                    ' clears any bit above 14 in the stored value.
                    Valeur = Valeur And (32767 - Bit)
                Else
                    ' Adding works as setting only because this branch runs when the bit is clear,
                    ' so no carry reaches other bits.
                    Valeur = Valeur + Bit
                End If
                ' Each toggle is written back at once, so Code holds the latest value even if a
                ' later step throws.
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            ' A fresh Region is built from the path for every test and disposed right after, which
            ' releases it before Reg is reused.
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'petit a

            ' Same model switch as above: ATE300 takes Path11, which the other models use for bit
            ' 1, while the other models take Path3, which ATE300 uses for bit 1.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path11)
            Else
                Reg = New Region(Path3)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point du mil

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path13)
            Else
                Reg = New Region(Path5)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point droit

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path8)
            Else
                Reg = New Region(Path6)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point haut

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path14)
            Else
                Reg = New Region(Path4)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point central haut

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path12)
            Else
                Reg = New Region(Path2)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point central bas

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path10)
            Else
                Reg = New Region(Path7)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point decimal

            ' Bit 7 (value 128) sits in the middle of the mirrored order, so Path15 serves both
            ' models and needs no model test.
            Reg = New Region(Path15)
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'petit b

            ' From here the pairs repeat the earlier ones in reverse. Bit 6 uses the paths of bit
            ' 8 swapped between models, and so on down to bit 0, which swaps with bit 14.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path7)
            Else
                Reg = New Region(Path10)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point centre droit

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path2)
            Else
                Reg = New Region(Path12)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point bas droit

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path4)
            Else
                Reg = New Region(Path14)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point centre a droite

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path6)
            Else
                Reg = New Region(Path8)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point haut droit

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path5)
            Else
                Reg = New Region(Path13)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'petit c

            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path3)
            Else
                Reg = New Region(Path11)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            Bit = Bit \ 2 'point centre gauche

            ' Bit is now 1, the last segment, so no halving follows.
            If NG.Gamme = System.KIMO.Classe_200_300.Classe_300.Struct_Gamme.Classe_ATE300 Then
                Reg = New Region(Path1)
            Else
                Reg = New Region(Path9)
            End If
            If Reg.IsVisible(e.X, e.Y) Then
                If (Valeur And Bit) = Bit Then
                    Valeur = Valeur And (32767 - Bit)
                Else
                    Valeur = Valeur + Bit
                End If
                Code(Val(sender.Tag) - 1000) = Valeur
            End If
            Reg.Dispose()
            Reg = Nothing
            NewGraph.Dispose()


            ' Rafraichit_LCD is called once, after all fifteen tests, however many bits were
            ' toggled. The empty Catch discards any exception, and an exception that ends the Try
            ' early skips this call.
            Rafraichit_LCD(sender)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Redraws the fifteen segment outlines on PictureLCD4 at every mouse move. Each outline is
    ''' drawn with ColorBorderOn when the cursor lies inside its filled area and with ColorBorderOff
    ''' otherwise, so the highlight follows the cursor and the previous one is drawn over. The paths
    ''' are visited in the non-ATE300 bit order of the click handler, and no model switch applies
    ''' here.
    ''' </summary>
    Private Sub PictureLCD4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD4.MouseMove

        ' Called on every move and before the designation test, as in the click handler.
        Show_or_Not()
        ' A designation containing "AT", such as ATE300, enables highlighting. An empty
        ' designation gives -1 and skips it.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then

            Dim NewGraph As Graphics

            ' Drawing goes straight onto the control surface rather than through its Paint event,
            ' so the outlines last only until the control is next repainted.
            NewGraph = sender.CreateGraphics

            ' Each path is hit-tested with its own Region, which is created and disposed in turn
            ' as in the click handler. Each Pen is likewise disposed right after drawing.
            Dim Reg As New Region(Path1)
            Dim BorderGraph As Pen

            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            ' DrawPath draws only the outline with the chosen pen and leaves the segment interior
            ' as it was.
            NewGraph.DrawPath(BorderGraph, Path1)
            BorderGraph.Dispose()
            Reg.Dispose()
            Reg = New Region(Path3)

            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path3)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path5)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path5)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path6)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path6)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path4)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path4)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path2)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path2)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path7)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path7)
            BorderGraph.Dispose()
            Reg.Dispose()

            ' Path15, the path paired with bit 7 in the click handler, is tested between Path7 and
            ' Path10, matching that bit order.
            Reg = New Region(Path15)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path15)
            BorderGraph.Dispose()
            Reg.Dispose()
            Reg = New Region(Path10)

            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path10)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path12)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path12)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path14)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path14)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path8)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path8)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path13)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path13)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path11)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path11)
            BorderGraph.Dispose()
            Reg.Dispose()

            Reg = New Region(Path9)
            If Reg.IsVisible(e.X, e.Y) Then
                BorderGraph = New Pen(ColorBorderOn)
            Else
                BorderGraph = New Pen(ColorBorderOff)
            End If
            NewGraph.DrawPath(BorderGraph, Path9)
            BorderGraph.Dispose()
            Reg.Dispose()
            NewGraph.Dispose()

            ' Only PictureLCD1 to PictureLCD3 go through Rafraichit_LCD here. PictureLCD4, the
            ' control whose outlines were just drawn, is not passed to it.
            Rafraichit_LCD(PictureLCD1)
            Rafraichit_LCD(PictureLCD2)
            Rafraichit_LCD(PictureLCD3)

        End If
    End Sub


End Class
