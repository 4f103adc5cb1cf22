' Shows live readings for up to four sensor channels of a device reached through lienNG.Com. On
' load each channel's unit word is read: channels with a nonzero unit get a list row and keep
' their labels, while the rest have their labels hidden, the labels below moved up and the form
' shortened. A timer then polls the enabled channels and formats each raw integer with the decimal
' count and unit code packed in its unit word. The text goes to both the list row and the channel
' label, and closing the form stops the timer.
Imports System.Resources
Imports System.KIMO.Classe_200_300
Public Class FrmMesures

    Private lienNG As Classe_300
    Private lienRes As Resources.ResourceManager

    ''' <summary>
    ''' Last raw reading per channel, indexes 0 to 3; only channels with a nonzero unit word are
    ''' refreshed.
    ''' </summary>
    Private valVoies(3) As Int32
    ''' <summary>
    ''' Unit word per channel, where 0 marks the channel as absent; bits 8 to 10 hold the decimal
    ''' count and the low byte selects the unit text.
    ''' </summary>
    Private unitVoies(3) As Int32

    ''' <summary>
    ''' Cleared while a tick is polling the device so that a tick arriving meanwhile does nothing.
    ''' </summary>
    Private jetonLibre As Boolean = True

    Public Sub New(ByVal refNG As Classe_300, ByVal refRes As Resources.ResourceManager)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lienNG = refNG
        lienRes = refRes
    End Sub

    Private Sub FrmMesures_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Windows.Forms.Cursors.WaitCursor
        ColumnVoie.Text = lienRes.GetObject("Txt_Frm_Voie")
        ColumnMesure.Text = lienRes.GetObject("Txt_Frm_Valeur")
        Button_Fermer.Text = lienRes.GetObject("Txt_Frm_Fermer")
        Label_Mesure1.Text = ""
        Label_Mesure2.Text = ""
        Label_Mesure3.Text = ""
        Label_Mesure4.Text = ""
        ListView_Mesures.Visible = False
        Panel_Masque.Visible = False

        Dim Voie As ListViewItem
        For i As Integer = 0 To 3
            unitVoies(i) = 0
            ' Each channel's registers sit 8 apart, so channel 3's unit word is at &HB58; the
            ' value register is 4 below it.
            lienNG.Com.Read_Capteur(&HB40 + 8 * i, unitVoies(i))
            If unitVoies(i) <> 0 Then
                Voie = New ListViewItem(CStr(lienRes.GetObject("Txt_Frm_Voie")) & " " & CStr(i + 1))
                Voie.SubItems.Add("---")
                ListView_Mesures.Items.Add(Voie)
            Else
                ' Channels are handled in order, so each case moves the labels of the later
                ' channels up one slot into the hidden one's position.
                Select Case i
                    Case 0
                        Label_Voie1.Visible = False
                        Label_Mesure1.Visible = False
                        Label_Voie4.Top = Label_Voie3.Top
                        Label_Mesure4.Top = Label_Mesure3.Top
                        Label_Voie3.Top = Label_Voie2.Top
                        Label_Mesure3.Top = Label_Mesure2.Top
                        Label_Voie2.Top = Label_Voie1.Top
                        Label_Mesure2.Top = Label_Mesure1.Top
                        ' The form loses one label height plus 16 pixels for each hidden channel.
                        Height -= Label_Mesure1.Height + 16
                    Case 1
                        Label_Voie2.Visible = False
                        Label_Mesure2.Visible = False
                        Label_Voie4.Top = Label_Voie3.Top
                        Label_Mesure4.Top = Label_Mesure3.Top
                        Label_Voie3.Top = Label_Voie2.Top
                        Label_Mesure3.Top = Label_Mesure2.Top
                        Height -= Label_Mesure2.Height + 16
                    Case 2
                        Label_Voie3.Visible = False
                        Label_Mesure3.Visible = False
                        Label_Voie4.Top = Label_Voie3.Top
                        Label_Mesure4.Top = Label_Mesure3.Top
                        Height -= Label_Mesure3.Height + 16
                    Case 3
                        Label_Voie4.Visible = False
                        Label_Mesure4.Visible = False
                        Height -= Label_Mesure4.Height + 16
                End Select
            End If
        Next

        ' The first poll comes after 500 ms; the tick then stretches the interval to 5000 ms.
        Timer_Mesures.Interval = 500
        Timer_Mesures.Enabled = True
    End Sub

    Private Sub Timer_Mesures_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Mesures.Tick
        If jetonLibre Then
            jetonLibre = False
            Timer_Mesures.Interval = 5000
            Try
                ' Sensor mode is switched on around the reads and switched off again on both
                ' success and failure.
                lienNG.Com.Mode_Capteur(True)
                Dim k As Integer = 0
                Dim chaine As String = ""
                Dim maChaine As String
                For i As Integer = 0 To 3
                    If unitVoies(i) <> 0 Then
                        lienNG.Com.Read_Capteur(&HB3C + 8 * i, valVoies(i))
                        'Valeur formatée avec le bon nombre de déciamle
                        maChaine = "0"
                        ' Example: unit word &H205 gives 2 decimals and format "0.00", so raw 1234
                        ' shows as "12.34" with the text from Txt_Unit_5.
                        If ((unitVoies(i) And &H700) \ 256) > 0 Then
                            maChaine &= "."
                            For j As Integer = 1 To (unitVoies(i) And &H700) \ 256
                                maChaine &= "0"
                            Next
                        End If
                        chaine = (CType(valVoies(i), Single) / (10 ^ ((unitVoies(i) And &H700) \ 256))).ToString(maChaine)
                        chaine &= " " & lienRes.GetObject("Txt_Unit_" + CStr(unitVoies(i) And &HFF))
                        ' k counts only present channels, matching the list rows, which were added
                        ' in the same order.
                        ListView_Mesures.Items(k).SubItems(1).Text = chaine
                        Select Case i
                            Case 0
                                Label_Mesure1.Text = chaine
                            Case 1
                                Label_Mesure2.Text = chaine
                            Case 2
                                Label_Mesure3.Text = chaine
                            Case 3
                                Label_Mesure4.Text = chaine
                        End Select
                        k += 1
                    End If
                Next
                lienNG.Com.Mode_Capteur(False)
                ListView_Mesures.Refresh()
                ' The panel is shown only once a full poll has succeeded.
                If Not Panel_Masque.Visible Then
                    Panel_Masque.Visible = True
                End If
                jetonLibre = True
            Catch ex As Exception
                jetonLibre = True
                ' Any failure stops polling for good, and the last values stay shown. The device
                ' leaves sensor mode.
                Timer_Mesures.Enabled = False
                lienNG.Com.Mode_Capteur(False)
            End Try
            ' Restores the cursor set at load, after the first tick, whatever its outcome.
            Cursor = Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub FrmMesures_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stops polling so no tick touches the device or the controls once the form is closing.
        Timer_Mesures.Enabled = False
    End Sub


End Class
