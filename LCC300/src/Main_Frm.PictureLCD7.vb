Option Strict Off
Option Explicit On

Imports System.KIMO.Classe_200_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form
    '*********************************************************************************************************************
    '       VARIABLES DE LA CLASSE
    '*********************************************************************************************************************
#Region "WINDOWS FORM DESIGNER"
#Region "importation du designer Picture Box ON"
#End Region

#Region "importation du designer Picture Box OFF"
#End Region

#Region "importation du designer Picture Box ALARME"
#End Region
#End Region ' "WINDOWS FORM DESIGNER"


    '***************************************************************************   
    Private Sub PictureLCD7_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD7.MouseDown
        ' Any exception, such as NG being Nothing or a Tag whose value minus 1000 falls outside
        ' Code, ends the handler before the refresh.
        Try
            ' Show_or_Not runs before the designation check and inside the Try, so it runs on
            ' every click even when nothing is toggled, and an exception it raises also ends the
            ' handler.
            Me.Show_or_Not()
            ' With an empty designation the click changes nothing.
            If (NG.Designation <> "") Then

                Dim objGraphics As Graphics
                ' With Option Strict Off, sender is late-bound as Object, so CreateGraphics is
                ' resolved at run time on whichever control raised the event.
                objGraphics = sender.CreateGraphics()
                ' The mask starts at bit 14 and is halved before each of the next fourteen zone
                ' tests, ending at bit 0. Each zone owns one bit, but which path it tests depends
                ' on the range. For ATE300 the path order (9, 11, 13, 8, 14, 12, 10, 15, 7, 2, 4,
                ' 6, 5, 3, 1) is the exact reverse of the order for other ranges. Path15 sits on
                ' &H80 in both.
                Dim Bitmask As Long = &H4000
                ' Val reads the Tag as a number, so Tag "1003" selects Code(3). Valeur is a
                ' working copy that is written back only when a zone is hit.
                Dim Valeur As Long = Code(Val(sender.Tag) - 1000)

                ' Zone is rebuilt from a path for each of the fifteen tests and disposed right
                ' after its test, so only one Region is alive at a time.
                Dim Zone As Region
                ' Each path's bit under ATE300 mirrors its bit under the other ranges, and the two
                ' bit positions always add up to 14. Here Path9 is bit 14 for ATE300 and bit 0
                ' otherwise, while Path1 is the reverse.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path9)
                Else
                    ' For ranges other than ATE300 the first test is Path1, which is also the
                    ' first outline drawn by the PictureLCD8 hover handler.
                    Zone = New Region(Path1)
                End If


                ' Toggle: a set bit is cleared and a clear bit is added. Adding acts as a bitwise
                ' Or only because the bit was just tested as zero. Example: 5 with mask 4 becomes
                ' 5 And 32763 = 1, and 1 with mask 4 becomes 5.
                If Zone.IsVisible(e.X, e.Y) Then
                    ' The test is true only when this one bit is set, whatever the other bits
                    ' hold. With Valeur 16385 (&H4001) and mask 16384, the And gives 16384, so the
                    ' bit is cleared and 1 remains.
                    If ((Valeur And Bitmask) = Bitmask) Then
                        ' 32767 is &H7FFF, so clearing a bit also drops any bit above 14 from the
                        ' stored code.
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        ' The addition cannot carry into another bit, because this bit was just
                        ' found to be zero. For example, 1 plus 16384 gives 16385.
                        Valeur = Valeur + Bitmask
                    End If
                    ' Code is written as soon as a zone is hit, not once after all tests. If a
                    ' later step throws, the toggles already made stay in Code while the refresh
                    ' is skipped.
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                ' Dispose frees the Region's GDI+ handle at once instead of leaving it to garbage
                ' collection, which matters because a new Region is built fifteen times per click.
                Zone.Dispose()
                Zone = Nothing

                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2

                ' Each test reads the Valeur already updated by the tests before it. The bits
                ' never overlap, so one toggle cannot change another zone's result. A point inside
                ' two overlapping paths toggles both bits.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    ' Second test, mask &H2000 (8192): Path11 for ATE300, Path3 otherwise.
                    Zone = New Region(Path11)
                Else
                    Zone = New Region(Path3)
                End If

                ' e.X and e.Y are in the clicked control's client coordinates, so a hit needs the
                ' paths to be laid out in that same coordinate space.
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing


                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H1000 (4096): Path13 for ATE300, Path5 otherwise. No test exits early, so
                ' all fifteen run on every click that has a non-empty designation.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path13)
                Else
                    Zone = New Region(Path5)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H800 (2048): Path8 for ATE300, Path6 otherwise.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path8)
                Else
                    Zone = New Region(Path6)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H400 (1024): Path14 for ATE300, Path4 otherwise.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path14)
                Else
                    Zone = New Region(Path4)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H200 (512): Path12 for ATE300, Path2 otherwise.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path12)
                Else
                    Zone = New Region(Path2)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H100 (256): Path10 for ATE300, Path7 otherwise. This is the last
                ' range-dependent bit before the shared Path15 bit. Halving is exact at every step
                ' because each mask is a power of two.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path10)
                Else
                    Zone = New Region(Path7)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing
                '--------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Bit &H80 tests Path15 for every range, so no range test is needed here.
                Zone = New Region(Path15)
                ' Bit 7 is the middle of positions 0 to 14, so its mirror is itself. That is why
                ' this is the only test whose path does not depend on the range.
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing
                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H40 (64): Path7 for ATE300, Path10 otherwise. This swaps the pair used by
                ' the &H100 test, since bits 6 and 8 add up to 14.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path7)
                Else
                    Zone = New Region(Path10)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H20 (32): Path2 for ATE300, Path12 otherwise, mirroring the &H200 test.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path2)
                Else
                    Zone = New Region(Path12)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H10 (16): Path4 for ATE300, Path14 otherwise, mirroring the &H400 test.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path4)
                Else
                    Zone = New Region(Path14)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H8: Path6 for ATE300, Path8 otherwise, mirroring the &H800 test.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path6)
                Else
                    Zone = New Region(Path8)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H4: Path5 for ATE300, Path13 otherwise, mirroring the &H1000 test.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path5)
                Else
                    Zone = New Region(Path13)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Mask &H2: Path3 for ATE300, Path11 otherwise, mirroring the &H2000 test. Path3
                ' is therefore bit 13 for the other ranges and bit 1 for ATE300.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path3)
                Else
                    Zone = New Region(Path11)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing

                '-------------------------------------------------------------
                Bitmask = Bitmask \ 2
                ' Last test, with mask 1 after fourteen halvings of 16384: Path1 for ATE300, Path9
                ' otherwise. A click outside all fifteen paths leaves Code unchanged but still
                ' reaches the refresh below.
                If (NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300) Then
                    Zone = New Region(Path1)
                Else
                    Zone = New Region(Path9)
                End If
                If Zone.IsVisible(e.X, e.Y) Then
                    If ((Valeur And Bitmask) = Bitmask) Then
                        Valeur = Valeur And (32767 - Bitmask)
                    Else
                        Valeur = Valeur + Bitmask
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                Zone.Dispose()
                Zone = Nothing
                ' The Graphics obtained from CreateGraphics is released here, after the last test
                ' and before the refresh, so the refresh does not run while it is still held.
                objGraphics.Dispose()
                ' The refresh runs once, after all fifteen tests, and only for the clicked box.
                Rafraichit_LCD(sender)
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Hover feedback on PictureLCD8. Every zone outline is redrawn on each move, in the On colour
    ''' where the pointer is inside and in the Off colour elsewhere. Unlike the click handler, the
    ''' outlines do not depend on the range.
    ''' </summary>
    Private Sub PictureLCD8_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD8.MouseMove
        ' As in the click handler, Show_or_Not runs first on every move, before the designation
        ' test. There is no Try here, so an exception raised by it, by NG or by a path goes back
        ' to the event's caller.
        Me.Show_or_Not()
        ' A designation without "AT" draws nothing; ATE300 and ATT300 start with it.
        If ((NG.Designation.ToString.IndexOf("AT") >= 0)) Then

            ' Unlike the click handler, the Graphics taken here is used for drawing, once per
            ' zone, before it is disposed at the end.
            Dim objGraphics As Graphics
            ' Drawing goes straight to the control's surface, not through Paint, so the outlines
            ' last only until the box repaints.
            objGraphics = sender.CreateGraphics()
            '-----------------------------------------------------------------------------------

            Dim Zone As New Region(Path1)
            ' A new Pen is created and disposed for each of the fifteen zones, so every move
            ' allocates fifteen pens. Only the colour differs between the two branches.
            Dim objpen As Pen
            ' The zones are visited in the same path order that the click handler uses for ranges
            ' other than ATE300, from Path1 through to Path9.
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                ' The Off colour goes to every zone that does not contain the pointer. Leaving a
                ' zone therefore resets its outline on the next move inside the box.
                objpen = New Pen(ColorBorderOff)
            End If
            ' The outline is drawn from the path itself, while the hit test uses a Region built
            ' from the same path. Where outlines overlap, the one drawn later in this sequence
            ' covers the earlier one.
            objGraphics.DrawPath(objpen, Path1)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path3)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path3)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path5)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path5)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path6)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path6)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path4)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path4)
            objpen.Dispose()
            Zone.Dispose()
            '----------------------------------------------------------------------------------
            Zone = New Region(Path2)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path2)
            objpen.Dispose()
            Zone.Dispose()
            '----------------------------------------------------------------------------------
            Zone = New Region(Path7)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path7)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path15)
            ' Path15 is checked in the middle of the sequence, matching its middle bit, &H80, in
            ' the click handler.
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path15)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path10)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path10)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path12)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path12)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path14)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path14)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path8)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path8)
            objpen.Dispose()
            Zone.Dispose()
            '----------------------------------------------------------------------------------
            Zone = New Region(Path13)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path13)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path11)
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path11)
            objpen.Dispose()
            Zone.Dispose()
            '-----------------------------------------------------------------------------------
            Zone = New Region(Path9)
            ' Path9 is drawn last, so its outline lies over any earlier outline it crosses.
            If Zone.IsVisible(e.X, e.Y) Then
                objpen = New Pen(ColorBorderOn)
            Else
                objpen = New Pen(ColorBorderOff)
            End If
            objGraphics.DrawPath(objpen, Path9)
            objpen.Dispose()
            Zone.Dispose()
            ' The Graphics is disposed before the refresh calls, so those calls do not draw
            ' through this object.
            objGraphics.Dispose()
            ' The three digit boxes are redrawn after the outlines on every move, even when the
            ' pointer has not crossed a zone edge.
            Rafraichit_LCD(PictureLCD5)
            ' PictureLCD5, PictureLCD6 and PictureLCD7 are refreshed in that order. Each box
            ' control is passed in the same way the click handler passes its sender.
            Rafraichit_LCD(PictureLCD6)
            ' The refresh covers PictureLCD7, the box handled by the click handler, even though
            ' the pointer is over PictureLCD8.
            Rafraichit_LCD(PictureLCD7)

        End If
    End Sub


End Class
