''' <summary>
''' Drives a sensor over a serial port by sending short ASCII commands such as R(addr),
''' W(addr,value), RS, WS, RK and WK, and parsing the numeric reply. Each exchange follows the same
''' order: it opens MSC at 19200 baud through Open, may flush the port, writes the command, collects
''' the reply with Read and then closes the port again, so no public call leaves the port open. Read
''' is the shared parser. It gathers printable bytes over several passes and reports success only
''' for a reply made of digits and the signs from '*' to '9'. Registry helpers keep a serial and key
''' under KIMO/LCC300, and MSG builds a blocking input box.
''' </summary>
Public Class Protocole_200_300
  Public MSC As New Rs232
  Public Const Reg_AppName = "KIMO"
  Public Const Reg_Section = "LCC300"
  Public Const Reg_KeyCom = "Com"
  Public Const Reg_KeyLang = "Langue"
  Public Const Reg_KeyPop = "PopUps"
  Public Const Reg_KeySerial = "Serial"
  Public Const Reg_Key = "Key"
  Public Const Reg_KeyMode = "Mode"
  ''' <summary>
  ''' Times in milliseconds: 250 for a plain register read, 2000 for SPI reads and the wait after a
  ''' full write, 1000 for KiClip commands and Mode_Capteur, and 500 for the write reply and the
  ''' pause after Write_KiClip.
  ''' </summary>
  Const TimeOut_Capteur As Integer = 250
  Const TimeOut_SPI As Integer = 2000
  Const TimeOut_KiClip As Integer = 1000
  Const TimePosteWrite As Integer = 500

  Private Sub Close()
    If MSC.IsOpen Then
      MSC.Close()
    End If
  End Sub

  ''' <summary>
  ''' Returns True only when port nbr opens and closes without an exception. MSC.Port keeps nbr
  ''' afterward, so later exchanges use this port.
  ''' </summary>
  Public Function Check_COM(ByVal nbr As Byte) As Boolean
    Dim Error_port As Boolean = False
    Try
      With MSC
        .Port = nbr
        .Open()
        .Close()
        Error_port = True
      End With
    Catch ex As Exception
    End Try
    Return Error_port
  End Function

  ''' <summary>
  ''' Reopens at 19200 baud with a 32-byte read size on the port already held in MSC.Port, then
  ''' waits 10 ms before the first write. It returns False instead of throwing when the port cannot
  ''' be opened.
  ''' </summary>
  Private Function Open() As Boolean
    Try
      If MSC.IsOpen Then MSC.Close()
      MSC.WorkingMode = Rs232.Mode.NonOverlapped
      MSC.Timeout = 200
      MSC.Open(MSC.Port, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 32)
      System.Threading.Thread.Sleep(10)
      Application.DoEvents()
      Open = True
    Catch ex As Exception
      Open = False
    End Try
  End Function

  Private Function Read(ByRef str As String) As Boolean
    Dim Essais As Integer = 0
    Dim I As Integer
    Dim Temp_Byte(MSC.BufferSize) As Byte
    Dim Nb_Recus As Integer = 0
    Dim Recus(MSC.BufferSize) As Byte
    Dim Temp_String As String
    Dim Temp_UTF8 As New System.Text.UTF8Encoding
    ' Trouve starts as the open state, so a closed port leaves str untouched and returns False.
    Dim Trouve As Boolean = MSC.IsOpen
    Dim J As Integer

    Temp_String = ""
    If MSC.IsOpen Then
      ' Each pass reads up to BufferSize bytes within MSC.Timeout and appends the bytes above 32
      ' to Recus, dropping spaces and control codes, so a reply split across passes is joined.
      ' Recus keeps its zero padding, which GetString turns into trailing Chr(0).
      Do
        Try
          MSC.Read(MSC.BufferSize)
        Catch exc As Exception
        End Try

        Try
          Temp_Byte = MSC.InputStream
        Catch exc As Exception
        End Try

        For I = 0 To Temp_Byte.Length - 1
          If Temp_Byte(I) > 32 Then
            Recus(Nb_Recus) = Temp_Byte(I)
            Nb_Recus += 1
          End If
        Next
        Temp_String = Temp_UTF8.GetString(Recus)
        Essais += 1
        ' An 'E' anywhere in the reply adds 10 to Essais, so the loop stops at once. The
        ' subtraction after the loop takes the 10 off again.
        If Temp_String.IndexOf("E") >= 0 Then Essais += 10
        If Essais >= 10 Then Exit Do
        ' The loop ends as soon as the text reads as a non-zero number or contains a '0', so a
        ' true zero reply also ends it. Otherwise another pass runs with a shorter 50 ms timeout.
        If Val(Temp_String) = 0 And Temp_String.IndexOf("0") < 0 Then
        Else
          Exit Do
        End If
        MSC.Timeout = 50
      Loop
      ' Everything from the first '>' on is cut, for example "123>" becomes "123". A '>' at the
      ' very start is kept, because the test needs an index above 0.
      If Temp_String.IndexOf(">") > 0 Then
        Temp_String = Temp_String.Remove(Temp_String.IndexOf(">"), Temp_String.Length - Temp_String.IndexOf(">"))
      End If
      If Essais > 10 Then Essais = Essais - 10
      Try
        If Temp_String.IndexOf("?") >= 0 Then Temp_String = Temp_String.Replace("?", "")
      Catch exc As Exception
      End Try
      ' Success needs a reply that is more than null padding and whose other characters all lie
      ' between '*' (42) and '9' (57), that is digits, '+', ',', '-', '.' and '/'.
      If Temp_String.Replace(Chr(0), "") = "" Then

        Trouve = False
      Else
        For J = 0 To Temp_String.Length - 1
          If Asc(Temp_String.Chars(J)) <> 0 And (Asc(Temp_String.Chars(J)) < 42 Or Asc(Temp_String.Chars(J)) > 57) Then Trouve = False
        Next

      End If
      If Not IsNumeric(Temp_String) Then
        Read = False
      Else
        Read = True
      End If
      str = Temp_String
    End If
    ' The caller gets Trouve as the result, while str receives the cleaned text whenever the port
    ' was open.
    Read = Trouve
    Exit Function

  End Function

  ''' <summary>
  ''' Sends Chaine unchanged and, when Control is True, reads the reply within Time_out. Data gets
  ''' Val of the reply, or 0 when nothing was read. With Control False the result stays True
  ''' whatever the device did.
  ''' </summary>
  Public Function Send_Capteur(ByVal Chaine As String, ByRef Data As Integer, Optional ByVal Control As Boolean = True, Optional ByVal Time_out As Integer = 1000) As Boolean

    Dim Temp_String As String

    Send_Capteur = True
    Open()
    MSC.Timeout = Time_out
    Try
      MSC.Write(Chaine)
    Catch ex As Exception
    End Try
    If Control = True Then
      Send_Capteur = Read(Temp_String)
    End If
    Close()
    Data = Val(Temp_String)

    Exit Function
  End Function

  Public Function Mode_Capteur(ByVal Lecture As Boolean)
    Dim Temp As String

    If Lecture = True Then
      Send_Capteur("B(1)", Temp, True, TimeOut_KiClip)

    Else
      Send_Capteur("B(0)", Temp, True, TimeOut_KiClip)

    End If
    If ((Temp.IndexOf("B") Or Temp.IndexOf("b")) <> 0) Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Function Read_Capteur(ByVal Adresse As Integer, ByRef Data As Integer) As Boolean
    Dim Temp_String As String

    Read_Capteur = True
    Open()
    ' The flush drops stale bytes, so the reply read next belongs to this R(addr) command.
    MSC.Reset()
    MSC.Timeout = TimeOut_Capteur

    Try
      MSC.Write("R(" + Adresse.ToString + ")")
    Catch ex As Exception
    End Try
    Read_Capteur = Read(Temp_String)
    Try
      Data = Val(Temp_String)
    Catch ex As Exception
      Data = -99999

    End Try
    Close()
    Exit Function
  End Function

  Public Function Write_Capteur(ByVal Adresse As Integer, ByRef Data As Integer, ByVal Quick As Boolean) As Boolean
    Dim Temp_String As String

    Write_Capteur = True
    Open()
    MSC.Timeout = TimePosteWrite
    Try
      ' Quick sends WE(addr,value) and reads at once. The normal W(addr,value) waits TimeOut_SPI
      ' (2 s) before reading the reply.
      If Quick Then
        MSC.Write("WE(" + Adresse.ToString + "," + Data.ToString + ")")
        GoTo suite
      End If
      MSC.Write("W(" + Adresse.ToString + "," + Data.ToString + ")")
      System.Threading.Thread.Sleep(TimeOut_SPI)
      Application.DoEvents()
    Catch ex As Exception
    End Try

suite:
    Write_Capteur = Read(Temp_String)
    Close()
    Exit Function
  End Function

  Public Function Read_SPI(ByVal Adresse As Long, ByRef Data As Long) As Boolean
    Dim Compteur As Byte
    Dim Temp_String As String = ""
    Read_SPI = True

    Compteur = 10
    Open()
again:
    MSC.Timeout = TimeOut_SPI
    MSC.Reset()
    Try
      MSC.Write("RS(" + Adresse.ToString + ")")
    Catch ex As Exception
    End Try
    ' Compteur is set once before the label, so all retries share one budget of 10. Each failed
    ' Read jumps back and resends RS(addr). After the tenth failure the loop is skipped and Data
    ' takes Val of the last text.
    Do Until Compteur <= 0
      Compteur -= 1
      Application.DoEvents()
      If Read(Temp_String) = False Then
        GoTo again
      End If
      Compteur = 0
    Loop
    Data = Val(Temp_String)
    Close()
    Exit Function
  End Function

  Public Function Write_SPI(ByVal Adresse As Long, ByRef Data As Long) As Boolean
    Dim Compteur As Byte
    Dim Temp_String As String
    Write_SPI = True
    Compteur = 25
    Open()
    MSC.Timeout = TimeOut_SPI
    MSC.Reset()
    Try
      MSC.Write("WS(" + Adresse.ToString + "," + Data.ToString + ")")
    Catch ex As Exception
    End Try
    ' One WS command is followed by up to 25 reads, each within 2 s, until one succeeds.
    Do While Compteur > 0
      Compteur -= 1
      Application.DoEvents()
      Write_SPI = Read(Temp_String)
      If Write_SPI = True Then Compteur = 0

    Loop
    ' The write counts only when the echoed number has the same magnitude as Data, for example
    ' Data -5 with reply "5" passes and reply "6" fails.
    If Math.Abs(Val(Temp_String)) <> Math.Abs(Data) Then Write_SPI = False
    Close()
    Exit Function

  End Function

  Public Function Read_KiClip(ByVal Adresse As Long, ByRef Data As Long) As Boolean
    Dim Compteur As Byte
    Dim Temp_String As String = ""
    Read_KiClip = True

    ' At most two attempts are made, each one flushing and resending RK(addr).
    Compteur = 2
    Open()
again:
    MSC.Timeout = TimeOut_KiClip
    MSC.Reset()
    Try
      MSC.Write("RK(" + Adresse.ToString + ")")
    Catch ex As Exception
    End Try
    Read_KiClip = Read(Temp_String)
    If Read_KiClip Then
      GoTo sortie
    End If
    Compteur -= 1
    If Compteur > 0 Then GoTo again

sortie:
    Data = Val(Temp_String)
    Close()
    Exit Function
  End Function

  Public Function Write_KiClip(ByVal Adresse As Long, ByRef Data As Long) As Boolean
    Dim Compteur As Byte
    Dim Temp_String As String = ""
    Write_KiClip = True
    Open()
    MSC.Timeout = TimeOut_KiClip

    Try
      MSC.Write("WK(" + Adresse.ToString + "," + Data.ToString + ")")
    Catch ex As Exception
    End Try
    Write_KiClip = Read(Temp_String)
    Close()
    ' Adds a 500 ms gap after the port is closed, before any following command.
    System.Threading.Thread.Sleep(TimePosteWrite)


  End Function

  Public Function Control_Code() As Boolean
    Dim tmp As String
    Dim Key As String
    tmp = GetSetting(Reg_AppName, Reg_Section, Reg_KeySerial, "")
    Key = GetSetting(Reg_AppName, Reg_Section, Reg_Key, "")

    ' Like treats Key as a pattern, so '?', '*', '#' and brackets in the stored key act as
    ' wildcards against Cript of the serial.
    If Cript(tmp) Like Key Then Return True
    Return False
  End Function

  Public Function Cript(ByVal str As String) As String
    ' Val skips the spaces of a formatted serial and gives a Double, and the sum becomes text
    ' again on return.
    Cript = Val(str) + Val("123451234512345")
  End Function

  Public Function Save_Key(ByVal str As String)
    SaveSetting(Reg_AppName, Reg_Section, Reg_Key, str)
  End Function

  Public Function Get_Key() As String
    Return GetSetting(Reg_AppName, Reg_Section, Reg_Key, "")
  End Function

  Public Function Get_Serial() As String
    Dim I As Byte
    Dim Temp_String As String
    Dim Dummy As String
    Dim Division As Integer
    Dim Temp_Dummy As String
    Dim Reste As Byte
    Dim Code As String
    ' A serial is generated only once. When the registry holds none, one is built from the current
    ' date and time, stored, and then returned unchanged by later calls.
    Dummy = GetSetting(Reg_AppName, Reg_Section, Reg_KeySerial, "")
    If Dummy = "" Then
      Dummy = Format(Now.DayOfWeek, "d")
      Dummy += Format(Now.Day, "00")
      Dummy += Format(Now.Month, "00")
      Dummy += Format(Now.Year, "0000")
      Dummy += Format(Now.Hour, "00")
      Dummy += Format(Now.Minute, "00")
      Dummy += Format(Now.Second, "00")

      Temp_Dummy = ""
      ' Each digit character is shifted up by 3 unless that reaches 57 ('9') or more, which gives
      ' '0'; for example '5' becomes '8' and '6' becomes '0'. The loop stops one character before
      ' the end, so the last character is not used.
      For I = 1 To Dummy.Length - 1
        If Asc(Mid(Dummy, I, 1)) + 3 < 57 Then
          Temp_Dummy += Chr(Asc(Mid(Dummy, I, 1)) + 3)
        Else
          Temp_Dummy += "0"
        End If
      Next
      ' The number is grouped as three blocks of five digits, for example 111112222233333 becomes
      ' "11111 22222 33333".
      Dummy = Format(Val(Temp_Dummy), "00000 00000 00000")
      SaveSetting(Reg_AppName, Reg_Section, Reg_KeySerial, Dummy)
    End If
    Return Dummy
  End Function

End Class

''' <summary>
''' Builds an input box at run time and keeps the caller inside MyInpubox_Make until OK, Cancel or
''' the form's close ends the wait.
''' </summary>
Public Class MSG
  Dim MyForm As System.Windows.Forms.Form
  Dim LabelMessage As System.Windows.Forms.Label
  Dim Txt As System.Windows.Forms.TextBox
  Dim BpOk As System.Windows.Forms.Button
  Dim BpAnnuler As System.Windows.Forms.Button
  ''' <summary>
  ''' EnAttente keeps the wait loop running. Etat becomes the result and turns False only on Cancel
  ''' or close.
  ''' </summary>
  Dim EnAttente As Boolean
  Dim Etat As Boolean
  ''' <summary>
  ''' p_STR follows the text box on every change, and the caller reads the typed text from here.
  ''' </summary>
  Public p_STR As String
  Dim MyResources As System.Resources.ResourceManager


  ''' <summary>
  ''' Enter only moves the focus to OK and does not confirm.
  ''' </summary>
  Private Sub testEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    If e.KeyChar = ControlChars.Cr Then
      BpOk.Focus()
    End If
  End Sub


  Private Sub Add(ByVal sender As Object, ByVal e As System.EventArgs)
    p_STR = sender.Text
  End Sub

  Private Sub Sub_Valide(ByVal sender As Object, ByVal e As System.EventArgs)
    EnAttente = False
  End Sub

  Private Sub Sub_Annulation(ByVal sender As Object, ByVal e As System.EventArgs)
    Etat = False
    EnAttente = False
  End Sub

  Public Function MyInpubox_Make(ByVal frm As System.Windows.Forms.Form, ByVal res As System.Resources.ResourceManager, ByVal Message As String, ByVal titre As String, ByRef Defaut As String) As Boolean
    MyForm = New System.Windows.Forms.Form
    LabelMessage = New System.Windows.Forms.Label
    Txt = New System.Windows.Forms.TextBox
    BpOk = New System.Windows.Forms.Button
    BpAnnuler = New System.Windows.Forms.Button
    Etat = True

    Try
      ' The owner form is disabled during the wait and enabled again afterward. Any error here,
      ' such as a null frm, is ignored.
      frm.Enabled = False
    Catch ex As Exception
    End Try
    MyForm.Controls.Clear()

    With MyForm
      .Height = 128
      .Width = 480
      .StartPosition = Windows.Forms.FormStartPosition.CenterScreen
      .TopMost = True
      .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
      .MinimizeBox = False
      .MaximizeBox = False
      .Text = titre
    End With
    AddHandler BpOk.Click, AddressOf Me.Sub_Valide
    AddHandler BpAnnuler.Click, AddressOf Me.Sub_Annulation
    AddHandler MyForm.Closed, AddressOf Me.Sub_Annulation

    ' The handler is attached before the default text is set, so a non-empty Defaut is already in
    ' p_STR.
    AddHandler Txt.TextChanged, AddressOf Me.Add
    AddHandler Txt.KeyPress, AddressOf Me.testEnter

    With Txt
      .Text = Defaut
      .Top = 64
      .Left = 8
      .Height = 20
      .Width = 368
    End With
    MyForm.Controls.Add(Txt)

    With LabelMessage
      .Text = Message
      .Top = 8
      .Left = 8
      .Height = 48
      .Width = 368
    End With
    MyForm.Controls.Add(LabelMessage)

    With BpOk
      .Text = res.GetString("Txt_BpOk")
      .Top = 16
      .Left = 384
      .Height = 24
      .Width = 80
    End With
    MyForm.Controls.Add(BpOk)

    With BpAnnuler
      .Text = res.GetString("Txt_BpAnnuler")
      .Top = 64
      .Left = 384
      .Height = 24
      .Width = 80
    End With
    MyForm.Controls.Add(BpAnnuler)
    MyForm.Show()
    EnAttente = True
    ' DoEvents keeps the box responsive while this call does not return, and events for other
    ' forms also run in the meantime.
    While EnAttente
      Application.DoEvents()
    End While
    MyForm.Dispose()
    MyForm = Nothing
    Try
      frm.Enabled = True
    Catch ex As Exception
    End Try
    Return Etat
  End Function
End Class
