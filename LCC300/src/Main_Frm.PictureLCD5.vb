Option Strict Off
Option Explicit On 

Imports System.KIMO
Imports System.KIMO.Classe_200_300
Imports System.Drawing.Drawing2D
Imports System.Drawing

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Toggles the segment bit under the click. Fifteen regions are tested in a fixed order, from
    ''' bit 14 (&amp;H4000) down to bit 0, with j halved after each test. Every region that contains
    ''' the point toggles its own bit, so overlapping outlines can flip several bits in one click.
    ''' </summary>
    Private Sub PictureLCD5_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD5.MouseDown

        Dim MyGraph As Graphics
        Dim MyRegion As Region
        Dim j As Int64
        Dim Valeur As Int64

        Try
            Show_or_Not()
            ' Clicks change nothing until NG has a non-empty designation.
            If NG.Designation <> "" Then
                MyGraph = sender.CreateGraphics()
                j = &H4000
                ' The Tag must parse to 1000 plus a valid index into Code. Otherwise the lookup
                ' throws, the empty Catch ends the handler, and the picture is not redrawn.
                Valeur = Code(Val(sender.Tag) - 1000)    'Take 1000 out of the identifiant PictureBox

                ' On the 300C range the path order is the exact reverse of the other models
                ' (9,11,13,8,14,12,10,15,7,2,4,6,5,3,1 against
                ' 1,3,5,6,4,2,7,15,10,12,14,8,13,11,9). Bit k on a 300C therefore belongs to the
                ' segment that gives bit 14-k elsewhere. Any change to one list must be mirrored
                ' in the other.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path9)
                Else
                    MyRegion = New Region(Path1)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    ' Clearing masks with 32767 - j rather than Not j, so it also drops any bit
                    ' above bit 14. Worked example: j = &H4000 gives 32767 - 16384 = 16383, so a
                    ' code of 16385 becomes 1.
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        ' Adding j acts as setting the bit only because the test above proved the
                        ' bit was clear.
                        Valeur = Valeur + j
                    End If
                    ' The code is written back after each hit, so a later exception in this
                    ' handler keeps the toggles already made.
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                ' Integer division keeps j a single power of two: 16384, 8192, ... , 1.
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path11)
                Else
                    MyRegion = New Region(Path3)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path13)
                Else
                    MyRegion = New Region(Path5)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path8)
                Else
                    MyRegion = New Region(Path6)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path14)
                Else
                    MyRegion = New Region(Path4)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path12)
                Else
                    MyRegion = New Region(Path2)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path10)
                Else
                    MyRegion = New Region(Path7)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                ' Path15 carries bit 7 (j = 128), the middle of the fifteen, which is why no
                ' layout test is made for it.
                MyRegion = New Region(Path15)
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                'permuting
                j = j \ 2
                ' From here on each path pairs with the bit that mirrors its first-half use, for
                ' example Path7 at bit 6 on a 300C and bit 8 elsewhere.
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path7)
                Else
                    MyRegion = New Region(Path10)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path2)
                Else
                    MyRegion = New Region(Path12)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path4)
                Else
                    MyRegion = New Region(Path14)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path6)
                Else
                    MyRegion = New Region(Path8)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path5)
                Else
                    MyRegion = New Region(Path13)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path3)
                Else
                    MyRegion = New Region(Path11)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                j = j \ 2
                If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
                    MyRegion = New Region(Path1)
                Else
                    MyRegion = New Region(Path9)
                End If
                If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                    If (Valeur And j) = j Then
                        Valeur = Valeur And (32767 - j)
                    Else
                        Valeur = Valeur + j
                    End If
                    Code(Val(sender.Tag) - 1000) = Valeur
                End If
                MyRegion.Dispose()
                MyRegion = Nothing
                MyGraph.Dispose()

                ' The picture is redrawn only after all fifteen tests, so every toggle from this
                ' click shows at once.
                Rafraichit_LCD(sender)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Redraws every segment outline on each mouse move: the segment under the cursor in the On
    ''' colour, all others in the Off colour. Because all fifteen are redrawn each time, the outline
    ''' left by the previous position goes back to Off with no separate clearing step. Only the
    ''' non-mirrored path set is drawn here, whatever the range.
    ''' </summary>
    Private Sub PictureLCD6_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD6.MouseMove
        Dim MyGraph As Graphics
        Dim Mypen As Pen
        Dim MyRegion As Region

        Show_or_Not()
        ' Outlines are drawn only when the designation contains "AT", such as ATE300. This handler
        ' has no Try, so any exception from NG or the drawing calls leaves it.
        If NG.Designation.ToString.IndexOf("AT") >= 0 Then
            MyGraph = sender.CreateGraphics
            ' A Region is built from the path so IsVisible can test the cursor point against the
            ' filled outline.
            MyRegion = New Region(Path1)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path1)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path3)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path3)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path5)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path5)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path6)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path6)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path4)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path4)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path2)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path2)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path7)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path7)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path15)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path15)                  'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path10)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path10)                  'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path12)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path12)                  'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path14)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path14)                  'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path8)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path8)
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path13)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path13)                  'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path11)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path11)                  'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyRegion = New Region(Path9)
            If MyRegion.IsVisible(e.X, e.Y) Then         'the mouse cursor is in the region MyRegion
                Mypen = New Pen(ColorBorderOn)
            Else
                Mypen = New Pen(ColorBorderOff)
            End If
            MyGraph.DrawPath(Mypen, Path9)                   'show the border of the ellipse
            Mypen.Dispose()
            MyRegion.Dispose()
            MyGraph.Dispose()
            ' Hovering here also repaints the other three LCD pictures from their current codes.
            Rafraichit_LCD(PictureLCD5)
            Rafraichit_LCD(PictureLCD7)
            Rafraichit_LCD(PictureLCD8)

        End If

    End Sub

End Class
