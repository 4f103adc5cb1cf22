' Builds the input controls for one sensor entry of NG.Capteur inside the container obj.
' Make_Numeric docks numerik alone or beside labelplus, or, when numerik2 is a NumericUpDown, lays
' out two boxes, each followed by a unit label, in a row sized from the font height. Make_Label
' docks the sensor's label to fill the container.
Imports System.Windows.Forms
imports System.Drawing
Imports System.Drawing.Printing

Imports System.KIMO.Classe_200_300

imports System.Security.Permissions

Partial Public Class Main_Frm
  Inherits System.Windows.Forms.Form

  Private Sub Make_Numeric(ByVal obj As Object, ByVal c As Integer)
    Dim g As Graphics
    Dim t_h As Single
    Dim fh As SizeF
    Dim b_label As Boolean
    b_label = False
    ' If labelplus is Nothing or the check throws, the exception is swallowed and b_label stays
    ' False.
    Try
      If (NG.Capteur(c).labelplus.GetType Is GetType(Label)) Then
        b_label = True
      End If
    Catch ex As Exception
    End Try
    ' The numerik2 check takes precedence: when it passes, the two-box layout is used whatever
    ' b_label holds.
    Try
      If (NG.Capteur(c).numerik2.GetType Is GetType(NumericUpDown)) Then
        GoTo ii_next
      End If
    Catch ex As Exception
    End Try
    If b_label Then

      ' Each control gets 95% of half the width, so a width of 200 gives 95 each, leaving a gap
      ' between the left-docked and right-docked controls.
      NG.Capteur(c).numerik.width = 0.95 * obj.Width / 2
      NG.Capteur(c).labelplus.width = 0.95 * obj.Width / 2
      NG.Capteur(c).numerik.dock = DockStyle.Left
      NG.Capteur(c).labelplus.dock = DockStyle.Right
      obj.Controls.Add(NG.Capteur(c).numerik)
      obj.Controls.Add(NG.Capteur(c).labelplus)
      obj.Controls.SetChildIndex(NG.Capteur(c).numerik, 0)
      obj.Controls.SetChildIndex(NG.Capteur(c).labelplus, 1)

    Else

      NG.Capteur(c).numerik.dock = DockStyle.Fill
      obj.Controls.Add(NG.Capteur(c).numerik)
      obj.Controls.SetChildIndex(NG.Capteur(c).numerik, 0)

    End If
    Exit Sub

ii_next:
    ' The height of "AA" in obj's font serves as the top margin, and half of it as the left
    ' indent.
    g = obj.CreateGraphics
    fh = g.MeasureString("AA", obj.font)
    t_h = fh.Height
    g.Dispose()
    NG.Capteur(c).numerik.top = t_h
    ' Two boxes plus two half-width unit labels fill three box widths. For a width of 330 and t_h
    ' 30, the boxes are 100 and the labels 50, spanning x 15 to 315.
    NG.Capteur(c).numerik.width = (obj.Width - t_h) / 3
    NG.Capteur(c).numerik.left = t_h / 2

    NG.Capteur(c).labelunite1.width = NG.Capteur(c).numerik.width / 2
    NG.Capteur(c).labelunite1.top = t_h
    NG.Capteur(c).labelunite1.left = NG.Capteur(c).numerik.left + NG.Capteur(c).numerik.width

    NG.Capteur(c).numerik2.width = NG.Capteur(c).numerik.width
    NG.Capteur(c).numerik2.left = NG.Capteur(c).labelunite1.left + NG.Capteur(c).labelunite1.width

    NG.Capteur(c).numerik2.top = t_h

    NG.Capteur(c).labelunite2.width = NG.Capteur(c).numerik2.width / 2
    NG.Capteur(c).labelunite2.top = t_h
    NG.Capteur(c).labelunite2.left = NG.Capteur(c).numerik2.left + NG.Capteur(c).numerik2.width

    obj.Controls.Add(NG.Capteur(c).numerik)
    obj.Controls.Add(NG.Capteur(c).numerik2)
    obj.Controls.Add(NG.Capteur(c).labelunite1)
    obj.Controls.Add(NG.Capteur(c).labelunite2)
    obj.Controls.SetChildIndex(NG.Capteur(c).numerik, 0)
    obj.Controls.SetChildIndex(NG.Capteur(c).numerik2, 1)
  End Sub

  Private Sub Make_Label(ByVal obj As Object, ByVal c As Integer)
    NG.Capteur(c).label.dock = DockStyle.Fill
    obj.Controls.Add(NG.Capteur(c).label)
  End Sub
End Class
