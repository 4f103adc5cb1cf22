' Sends every read/write setting held in the Capteur array to the connected device, then re-reads
' selected values and closes the link. Each entry is encoded according to which form control it
' carries: a NumericUpDown value is scaled to an integer, and ComboBox, Label, RadioButton and
' CheckBox values are sent as they are. The first failed write jumps straight to the re-read
' stage. A progress bar is created at the start, advanced once per entry and removed at the end.
Option Strict Off
Option Explicit On

Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Imports Microsoft.Win32
Imports System.Math
Imports System.Convert
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.Resources
Imports System.Runtime

Partial Public Class Classe_300

    '****************************************************************************
    '          		Protocole de communication
    '****************************************************************************


    Public Function Write() As Boolean

        ' valuetampon holds each value before it is written, but the range checks also read
        ' register contents into it, so it is reloaded after each check.
        Dim i As Integer, valuetampon As Double
        Dim RetourNum As Double
        ' IndexSoftVers ends as the last read/write index; SoftVersion keeps the value of
        ' whichever entry sits at address 800.
        Dim IndexSoftVers As Integer, SoftVersion As Object

        ' The shown code assigns the return value only here, so the function returns True even
        ' when a write fails.
        Write = True
        IndexSoftVers = -1

        PB_Make(Capteur.Length, MyResources, "")
        PB_GO()

        ' A second attempt is made if the first call returns False, and the outcome of that second
        ' call is not checked.
        If Com.Mode_Capteur(True) = False Then Com.Mode_Capteur(True)

        For i = 0 To Capteur.Length - 1
            If Capteur(i).Mode = typ_Mode.Read_Write Then
                IndexSoftVers = i
                Try
                    ' If the entry lacks this control, GetType throws and the empty Catch skips
                    ' the block, so each entry is written once for each control it actually holds.
                    If Capteur(i).numerik.GetType Is GetType(System.Windows.Forms.NumericUpDown) Then
                        ' The value is multiplied by Diviseur for the control's DecimalPlaces, and
                        ' CInt then rounds it to the nearest integer (ties to even).
                        valuetampon = Capteur(i).Value
                        'on rencode la valeur si decimale
                        RetourNum = Com.Write_Capteur(Capteur(i).Adresse, CInt(valuetampon * Capteur(i).Diviseur(Capteur(i).numerik.DecimalPlaces)), True)
                        ' On failure the remaining entries and the address 800 write are skipped,
                        ' but the re-read, mode reset and close below still run.
                        If RetourNum = False Then
                            MsgBox(ReadResx("Txt_DLL_WriteError"), MsgBoxStyle.Critical)
                            GoTo Relecture
                        End If
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Capteur(i).combo.GetType Is GetType(System.Windows.Forms.ComboBox) Then
                        valuetampon = Convert.ToDouble(Capteur(i).Value)
                        ' For combos with function 104, 107 or 103, depending on Gamme, the write
                        ' happens only if the new value and the value read from register 416, 428
                        ' or 412 both lie in 0 to 5; otherwise Exit Try skips it.
                        If Gamme = Struct_Gamme.Classe_CPA_THA Or Gamme = Struct_Gamme.Classe_CPE300 Then
                            If Capteur(i).fct = 104 Then
                                If Capteur(i).p_value < 0 Or Capteur(i).p_value > 5 Then Exit Try
                                Com.Read_Capteur(416, valuetampon)
                                If valuetampon < 0 Or valuetampon > 5 Then Exit Try
                                valuetampon = Convert.ToDouble(Capteur(i).Value)
                            End If
                        ElseIf Gamme = Struct_Gamme.Classe_200 Or Gamme = Struct_Gamme.Classe_300 Or Gamme = Struct_Gamme.Classe_Etalon Or Gamme = Struct_Gamme.Classe_HTP Then
                            If Capteur(i).fct = 107 Then
                                If Capteur(i).p_value < 0 Or Capteur(i).p_value > 5 Then Exit Try
                                Com.Read_Capteur(428, valuetampon)
                                If valuetampon < 0 Or valuetampon > 5 Then Exit Try
                                valuetampon = Convert.ToDouble(Capteur(i).Value)
                            End If
                        Else
                            If Capteur(i).fct = 103 Then
                                If Capteur(i).p_value < 0 Or Capteur(i).p_value > 5 Then Exit Try
                                Com.Read_Capteur(412, valuetampon)
                                If valuetampon < 0 Or valuetampon > 5 Then Exit Try
                                valuetampon = Convert.ToDouble(Capteur(i).Value)
                            End If
                        End If

                        ' A function 614 combo is sent one higher than its value, so 2 is written
                        ' as 3.
                        If Capteur(i).fct = 614 Then valuetampon = valuetampon + 1

                        RetourNum = Com.Write_Capteur(Capteur(i).Adresse, valuetampon, True)
                        If RetourNum = False Then
                            MsgBox(ReadResx("Txt_DLL_WriteError"), MsgBoxStyle.Critical)
                            GoTo Relecture
                        End If
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Capteur(i).label.GetType Is GetType(System.Windows.Forms.Label) Then
                        valuetampon = Capteur(i).Value
                        RetourNum = Com.Write_Capteur(Capteur(i).Adresse, valuetampon, True)
                        If RetourNum = False Then
                            MsgBox(ReadResx("Txt_DLL_WriteError"), MsgBoxStyle.Critical)
                            GoTo Relecture
                        End If
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Capteur(i).Option_1.GetType Is GetType(System.Windows.Forms.RadioButton) Then
                        valuetampon = Capteur(i).Value
                        RetourNum = Com.Write_Capteur(Capteur(i).Adresse, valuetampon, True)
                        If RetourNum = False Then
                            MsgBox(ReadResx("Txt_DLL_WriteError"), MsgBoxStyle.Critical)
                            GoTo Relecture
                        End If
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Capteur(i).Check.GetType Is GetType(System.Windows.Forms.CheckBox) Then
                        valuetampon = Capteur(i).Value
                        RetourNum = Com.Write_Capteur(Capteur(i).Adresse, valuetampon, True)
                        If RetourNum = False Then
                            MsgBox(ReadResx("Txt_DLL_WriteError"), MsgBoxStyle.Critical)
                            GoTo Relecture
                        End If
                        ' A function 500 check box acts as a one-shot command: after it is written
                        ' it is set back to 0 and unticked.
                        If Capteur(i).fct = 500 Then
                            Capteur(i).value = 0
                            Capteur(i).Check.checked = False
                            Capteur(i).Check.refresh()
                        End If
                    End If
                Catch ex As Exception

                End Try

            End If

            ' The progress bar advances for every entry, whether or not it was written, so it
            ' matches the length passed to PB_Make.
            PB_Increm()

            'on memorise le soft vers
            If Capteur(i).Adresse = 800 Then
                ' This captures the value regardless of the entry's mode, and a later entry at
                ' address 800 overwrites an earlier one.
                SoftVersion = Capteur(i).Value
            End If

        Next i
        'write du soft vers
        If IndexSoftVers >= 0 And SoftVersion IsNot Nothing Then
            ' Address 800 is written once more after the loop, passing False as the third
            ' argument, and only if at least one read/write entry existed.
            Com.Write_Capteur(800, SoftVersion, False)
        End If
Relecture:
        For i = 0 To Capteur.Length - 1
            ' And binds tighter than Or, so entries with function 101 to 105, or 1402, are
            ' re-read, and Memo is called only after a successful read.
            If Capteur(i).fct > 100 And Capteur(i).fct < 106 Or Capteur(i).fct = 1402 Then
                RetourNum = Com.Read_Capteur(Capteur(i).Adresse, Capteur(i).Value)
                If RetourNum = True Then Capteur(i).Memo()
            End If
            If Capteur(i).fct = 3 Then
                ' A function 3 entry waits two seconds, then reads register 12 without checking
                ' the result and stores it as p_SoftVersion.
                System.Threading.Thread.Sleep(2000)
                Com.Read_Capteur(12, Capteur(i).Value)
                Capteur(i).Memo()
                p_SoftVersion = Capteur(i).Value
            End If
        Next i

        ' Mode_Capteur(False) is called twice with no result check.
        Com.Mode_Capteur(False)
        Com.Mode_Capteur(False)

        PB_Kill()

        ' Both the normal path and every GoTo end here, so the link is closed after each call.
        Com.MSC.Close()
    End Function

End Class
