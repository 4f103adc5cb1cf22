' Fills a container with the input controls held by the NG.Capteur entry whose fct equals the
' container's numeric Tag. Gestion_Control finds that entry, shows its designation as the caption
' and clears old children. It then hides the container when the entry's mode is None, or calls the
' Make_ builders for each control the entry holds. Option Strict Off lets obj be used late-bound
' as any container.
Option Strict Off
Option Explicit On

Imports System.drawing.printing
Imports System.KIMO
Imports System.KIMO.Classe_200_300
Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

#Region "Declaration Variables"


#End Region

#Region "Gestion des controles"

    ''' <summary>
    ''' Both radio buttons get 95% of half the container width (a width of 200 gives 95 each) and
    ''' are docked to opposite sides, so a gap stays between them.
    ''' </summary>
    Private Sub Make_Radio(ByVal Obj As System.Object, ByVal c As System.Int32)
        Obj.Controls.Add(NG.Capteur(c).option_1)
        Obj.Controls.Add(NG.Capteur(c).option_2)

        Obj.Controls.Item(0).Width = 0.95 * Obj.Width / 2
        Obj.Controls.Item(1).Width = 0.95 * Obj.Width / 2
        Obj.Controls.Item(0).Dock = DockStyle.Left
        Obj.Controls.Item(1).Dock = DockStyle.Right

        Obj.Controls.SetChildIndex(NG.Capteur(c).Option_1, 0)
        Obj.Controls.SetChildIndex(NG.Capteur(c).Option_2, 1)

    End Sub

    Private Function Gestion_Control(ByRef obj As System.Object) As Boolean
        'obj : Container où les commandes seront créées (par exemple : Trame)
        Dim i As Integer
        Dim b As Boolean
        b = True
        Try
            If obj.GetType Is GetType(GroupBox) Then
                If obj.Tag = "" Then
                    obj.visible = False
                    b = False
                End If
            End If
        Catch ex As Exception
            Application.DoEvents()
        End Try

        ' Tags 1000 to 1019 leave the container untouched, and because Exit Function skips Return
        ' b, the call yields False.
        If Val(obj.tag) >= 1000 And Val(obj.tag) < 1020 Then Exit Function
        i = 0
        ' The scan halts on the last index even without a match, so the next test repeats the
        ' comparison. For example, with a Tag of "12" and fct values 5, 12 and 7, the scan stops
        ' at i = 1.
        Do While Not (NG.Capteur(i).fct = Val(obj.Tag)) And i < NG.Capteur.Length - 1
            i += 1
        Loop

        If NG.Capteur(i).fct = Val(obj.Tag) Then
            obj.Text = NG.Capteur(i).designation

            Try : obj.Controls.Clear()
            Catch ex As Exception
            End Try

            If NG.Capteur(i).mode = typ_Mode.None Then
                b = False
                obj.visible = False
            Else
                obj.visible = True
                ' A control field left as Nothing throws on GetType, and the catch skips that
                ' builder.
                Try
                    If NG.Capteur(i).combo.GetType Is GetType(ComboBox) Then Make_Combo(obj, i)
                Catch ex As Exception
                End Try
                Try
                    If NG.Capteur(i).Check.GetType Is GetType(CheckBox) Then Make_Check(obj, i)
                Catch ex As Exception
                End Try
                Try
                    If NG.Capteur(i).numerik.GetType Is GetType(NumericUpDown) Then Make_Numeric(obj, i)
                Catch ex As Exception
                End Try
                Try
                    If NG.Capteur(i).label.GetType Is GetType(Label) Then Make_Label(obj, i)
                Catch ex As Exception
                End Try
                Try
                    If NG.Capteur(i).option_1.GetType Is GetType(RadioButton) Then Make_Radio(obj, i)
                Catch ex As Exception
                End Try

            End If
        End If
        Return b
    End Function
#End Region

End Class
