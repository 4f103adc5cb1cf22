' Turns mouse clicks on an LCD picture into bit toggles in a shared Code array, and outlines the
' LCD's segments as the mouse moves over another picture. Each segment is a shared GraphicsPath,
' Path1 to Path15. A click hit-tests each path in turn and flips one bit of a 15-bit value, from
' bit 14 down to bit 0, and the order that maps paths to bits depends on NG.Gamme. After a click,
' the edited value is stored back in Code and Rafraichit_LCD redraws the clicked control. Both
' handlers call Show_or_Not first.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.KIMO.Classe_200_300


#End Region

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Form's " ' Evènements des formulaires

	''' <summary>
	''' Edits the entry at Code(Val(Tag) - 1000), so a Tag of "1009" edits Code(9). A Tag that Val
	''' reads as less than 1000 gives a negative index. That exception, like any other here, is
	''' swallowed by the empty Catch, so the click has no effect and nothing is refreshed.
	''' </summary>
	Private Sub PictureLCD9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD9.MouseDown
		Try
			Show_or_Not()

			' When Designation is empty, the click changes no bit and triggers no redraw.
			If NG.Designation <> "" Then
				Dim G As Graphics = sender.CreateGraphics()
				Dim Region As Drawing.Region
				' Puissance starts at bit 14 (16384) and is halved before each later block. The
				' fifteen blocks therefore cover 16384, 8192 and so on down to 1 in the order they
				' appear in the text. Moving, adding or removing a block shifts the bit of every
				' block after it.
				Dim Puissance As Long = 16384

				' Valeur holds a working copy of the entry, and each block tests the copy as
				' updated by the blocks before it. Bits not hit by the click pass through
				' unchanged, except any bit above 14.
				Dim Valeur As Long = Code(Val(sender.Tag) - 1000)
				' For the ATE300 range, the segments are read in the reverse path order of other
				' ranges. Path9 takes bit 14 here and bit 0 otherwise, and Path15 keeps bit 7 in
				' both, so a change to one order must be mirrored in the other.
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path9)
				Else
					Region = New Drawing.Region(Path1)
				End If

				' IsVisible tests the click point in the control's own coordinates. Each path is
				' tested on its own, so a point inside two overlapping paths toggles both of their
				' bits.
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						' Clearing masks with &H7FFF minus the bit, which also drops any bit above
						' bit 14. For example, with Valeur = 16384 a second click gives 16384 And 16383
						' = 0.
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						' Adding sets the bit without a carry only because the test above found it
						' clear. For example, 0 + 16384 gives 16384.
						Valeur += Puissance
					End If
					' Writing back after each hit keeps Code in step with every toggle. The stored
					' value after the last block equals the final Valeur.
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				' Integer division keeps Puissance exact: 16384 \ 2 = 8192, which is bit 13. This
				' bit goes to Path11 for ATE300 and to Path3 otherwise.
				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path11)
				Else
					Region = New Drawing.Region(Path3)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path13)
				Else
					Region = New Drawing.Region(Path5)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path8)
				Else
					Region = New Drawing.Region(Path6)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path14)
				Else
					Region = New Drawing.Region(Path4)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path12)
				Else
					Region = New Drawing.Region(Path2)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path10)
				Else
					Region = New Drawing.Region(Path7)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				' This is the only block that uses the same path for both ranges. The seven blocks
				' on each side of it use the two path lists in mirrored order.
				Region = New Drawing.Region(Path15)
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path7)
				Else
					Region = New Drawing.Region(Path10)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path2)
				Else
					Region = New Drawing.Region(Path12)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path4)
				Else
					Region = New Drawing.Region(Path14)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path6)
				Else
					Region = New Drawing.Region(Path8)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path5)
				Else
					Region = New Drawing.Region(Path13)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing

				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path3)
				Else
					Region = New Drawing.Region(Path11)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing


				' After fourteen halvings Puissance is 1, the lowest bit of the 15-bit value, so
				' this block ends the chain.
				Puissance = Puissance \ 2
				If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Then
					Region = New Drawing.Region(Path1)
				Else
					Region = New Drawing.Region(Path9)
				End If
				If Region.IsVisible(e.X, e.Y) Then
					If (Valeur And Puissance) = Puissance Then
						Valeur = (Valeur And (&H7FFF - Puissance))
					Else
						Valeur += Puissance
					End If
					Code(Val(sender.Tag) - 1000) = Valeur
				End If
				Region.Dispose()
				Region = Nothing
				' G was never drawn on in this handler. It is released only when no exception
				' occurred before this point.
				G.Dispose()

				' Redraws the clicked control once, after all fifteen blocks have run, so a click
				' that toggles several bits still causes a single refresh.
				Rafraichit_LCD(sender)
			End If
		Catch ex As Exception
		End Try
	End Sub
	
	''' <summary>
	''' On each move over PictureLCD10, every one of the fifteen paths is redrawn. A path is
	''' outlined in ColorBorderOn when the pointer is inside it and in ColorBorderOff otherwise, so
	''' leaving a segment restores its normal border on the next move. Unlike the click handler,
	''' this one uses a single fixed path order for every range. Each path is drawn on its own, so
	''' the order only decides which outline lands on top where paths overlap.
	''' </summary>
	Private Sub PictureLCD10_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureLCD10.MouseMove
		Dim G As Graphics
		Dim Region As Drawing.Region
		Dim MyPen As Pen

		Show_or_Not()
		' Only a Designation containing "AT", such as ATE300, gets the highlight. A null NG or
		' Designation throws here, since this handler has no Try.
		If (NG.Designation.ToString.IndexOf("AT") >= 0) Then

			' CreateGraphics draws straight onto the control's surface. These outlines are not
			' kept, and they disappear whenever the control repaints.
			G = sender.CreateGraphics()

			Region = New Drawing.Region(Path1)
			If Region.IsVisible(e.X, e.Y) Then
				' Each path gets a new Pen, which is disposed right after its DrawPath so no pen
				' outlives its block.
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			' The path is always drawn, whether or not the pointer is inside it; only the pen
			' color changes.
			G.DrawPath(MyPen, Path1)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path3)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path3)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path5)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path5)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path6)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path6)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path4)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path4)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path2)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path2)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path7)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path7)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path15)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path15)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path10)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path10)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path12)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path12)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path14)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path14)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path8)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path8)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path13)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path13)
			MyPen.Dispose()
			Region.Dispose()

			Region = New Drawing.Region(Path11)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path11)
			MyPen.Dispose()
			Region.Dispose()

			' Path9 is drawn last, so where it overlaps another path its outline is the one that
			' stays visible.
			Region = New Drawing.Region(Path9)
			If Region.IsVisible(e.X, e.Y) Then
				MyPen = New Pen(ColorBorderOn)
			Else
				MyPen = New Pen(ColorBorderOff)
			End If
			G.DrawPath(MyPen, Path9)
			MyPen.Dispose()
			Region.Dispose()
			' One Graphics object serves all fifteen draws and is released only after the last of
			' them.
			G.Dispose()

			' The refresh goes to PictureLCD9, PictureLCD11 and PictureLCD12, not to PictureLCD10,
			' where the outlines were just drawn.
			Rafraichit_LCD(PictureLCD9)
			Rafraichit_LCD(PictureLCD11)
			Rafraichit_LCD(PictureLCD12)

		End If
	End Sub
#End Region


End Class
