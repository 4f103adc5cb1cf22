' Reads the current value of every sensor in Capteur from the device through Com and loads it into
' each sensor's control. A progress bar is built first and advanced once per successful read, and
' sensor mode is switched on before the reads. Each sensor gets up to three read attempts, and a
' third failure aborts the whole read. Afterwards Read turns sensor mode off, removes the progress
' bar and closes Com.MSC, on success and on failure alike. It returns False, with every Capteur
' entry set to Nothing, when a read fails or when there are fewer than two sensors.
Imports System.Threading.Thread

Imports System.Resources
Imports System.Windows.Forms

Partial Public Class Classe_300
    ' Déclaration de la variable contenant l'ensemble des capteurs connectés à l'appareil

    Function Read() As Boolean
        Dim RET As Boolean = True
        Dim data_request() As Int64
        Dim X As Integer
        Dim erreur As Exception

        ' The bar is sized to Capteur.Length, so one PB_Increm per sensor fills it.
        PB_Make(Capteur.Length, MyResources, "")
        PB_GO()

        ' effectuer la lecture des information
        Com.Mode_Capteur(True)

        ' data_request(X) holds the raw value read for Capteur(X); both arrays share the same
        ' index.
        ReDim data_request(Capteur.Length - 1)
        ' With fewer than two sensors nothing is read, and the entries are cleared at Label_End.
        If Capteur.Length > 1 Then
            For X = 0 To Capteur.Length - 1
                ' Lancement de l'operation de lecture par bloc
                If Not Com.Read_Capteur((Capteur(X).Adresse), data_request(X)) Then
                    ' A third failure shows the error and jumps to Label_End, skipping the
                    ' remaining sensors and all value assignment.
                    If Not Com.Read_Capteur((Capteur(X).Adresse), data_request(X)) Then
                        If Not Com.Read_Capteur((Capteur(X).Adresse), data_request(X)) Then
                            RET = False
                            MsgBox(ReadResx("Txt_DLL_ReadError"), MsgBoxStyle.Critical)
                            GoTo Label_End
                        End If
                    End If
                End If
                PB_Increm()
            Next
            Application.DoEvents()


            For X = 0 To Capteur.Length - 1

                ' Modification des gammes des valeurs pour les fonctions PAT 3
                If Gamme = Struct_Gamme.Classe_CPA_THA Or Gamme = Struct_Gamme.Classe_CPE300 Then
                    Select Case Capteur(X).fct
                        Case 104 'Sélection de vitesse de la liaison série
                            If data_request(X) < 0 Or data_request(X) > 5 Then
                                Capteur(X).combo.enabled = False
                                Capteur(X).combo.items(0) = ReadResx("Txt_DLL_19200Bps")
                            Else
                                Capteur(X).combo.items(0) = ReadResx("Txt_DLL_2400Bps")
                                Capteur(X).combo.enabled = True
                            End If
                    End Select
                ElseIf Gamme = Struct_Gamme.Classe_200 Or Gamme = Struct_Gamme.Classe_300 Or Gamme = Struct_Gamme.Classe_Etalon Or Gamme = Struct_Gamme.Classe_HTP Then
                    Select Case Capteur(X).fct
                        Case 107 'Sélection de vitesse de la liaison série
                            If data_request(X) < 0 Or data_request(X) > 5 Then
                                Capteur(X).combo.enabled = False
                                Capteur(X).combo.items(0) = ReadResx("Txt_DLL_19200Bps")
                            Else
                                Capteur(X).combo.items(0) = ReadResx("Txt_DLL_2400Bps")
                                Capteur(X).combo.enabled = True
                            End If
                    End Select
                Else
                    Select Case Capteur(X).fct
                        Case 103 'Sélection de vitesse de la liaison série
                            If data_request(X) < 0 Or data_request(X) > 5 Then
                                Capteur(X).combo.enabled = False
                                Capteur(X).combo.items(0) = ReadResx("Txt_DLL_19200Bps")
                            Else
                                Capteur(X).combo.items(0) = ReadResx("Txt_DLL_2400Bps")
                                Capteur(X).combo.enabled = True
                            End If
                    End Select
                End If
                ' Function 614 is decremented before assignment, so a raw 3 becomes Value 2.
                If Capteur(X).fct = 614 Then
                    data_request(X) -= 1
                End If
                Capteur(X).Value = data_request(X)
                Capteur(X).Memo()
                ' Focus errors are ignored so that one control cannot stop the loop.
                Try : Capteur(X).focus() : Catch erreur : End Try
            Next
        Else
            RET = False
        End If
Label_End:
        If Not RET Then
            For X = 0 To Capteur.Length - 1
                Capteur(X) = Nothing
            Next
        End If
        ' These cleanup steps also run after the GoTo on a failed read.
        Com.Mode_Capteur(False)
        PB_Kill()
        Com.MSC.Close()
        Read = RET
    End Function

End Class
