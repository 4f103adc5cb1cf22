Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: RestoreSettings>

''' <summary>
''' Puts back after each test the stored settings that the test or the program changed: the
''' program's own settings (GetSetting) and the DataDir value of the profiles.
''' </summary>
Public Class RestoreSettingsAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared ReadOnly Keys() As Microsoft.Win32.RegistryKey = {Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine}
    Private Shared ReadOnly Paths() As String = {"Software\VB and VBA Program Settings\KIMO\LCC300", "SOFTWARE\KIMO\LCC300"}
    Private ReadOnly Saved As New List(Of Dictionary(Of String, Object))

    Public Overrides Sub Before(ByVal Method As MethodInfo)
        Saved.Clear()
        For I = 0 To Keys.Length - 1
            Dim Values As New Dictionary(Of String, Object)
            Using K = Keys(I).OpenSubKey(Paths(I))
                If K IsNot Nothing Then
                    For Each Name In K.GetValueNames()
                        Values(Name) = K.GetValue(Name)
                    Next
                End If
            End Using
            Saved.Add(Values)
        Next
    End Sub

    Public Overrides Sub After(ByVal Method As MethodInfo)
        For I = 0 To Keys.Length - 1
            Using K = Keys(I).CreateSubKey(Paths(I))
                For Each Name In K.GetValueNames().Except(Saved(I).Keys)
                    K.DeleteValue(Name)
                Next
                For Each Value In Saved(I)
                    K.SetValue(Value.Key, Value.Value)
                Next
            End Using
        Next
    End Sub

End Class

''' <summary>
''' Test helpers: calls to the program's private handlers, the transmitter stand-in behind COM1 in
''' the working folder, and answers to the program's message boxes.
''' </summary>
Public Module Support

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Function CallPrivate(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Name, Flags).Invoke(Target, Args)
    End Function

    Public Function GetPrivate(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, Flags).GetValue(Target)
    End Function

    ''' <summary>Starts the stand-in with a family's register file behind COM1 in the working folder.</summary>
    Public Function StartDevice(ByVal Family As String) As Transmitter.Transmitter
        Dim Device As New Transmitter.Transmitter(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "families", Family & ".txt"))
        Device.Start(Environment.CurrentDirectory, 1)
        Return Device
    End Function

    ''' <summary>
    ''' Runs the program's own loop on a thread of its own, as Sub Main runs it, once Setup has had
    ''' the new window on that thread. True when the loop ended within a minute.
    ''' </summary>
    Public Function RunProgram(ByVal Setup As Action(Of Main_Frm)) As Boolean
        Dim Program As New Threading.Thread(Sub()
                                                Dim F As New Main_Frm()
                                                Setup(F)
                                                Application.Run(F)
                                            End Sub)
        Program.IsBackground = True
        Program.SetApartmentState(Threading.ApartmentState.STA)
        Program.Start()
        Return Program.Join(60000)
    End Function

    ''' <summary>Sets the stored settings the program reads at start.</summary>
    Public Sub Settings(ByVal Language As String, ByVal PopUps As String)
        SaveSetting("KIMO", "LCC300", "Langue", Language)
        SaveSetting("KIMO", "LCC300", "PopUps", PopUps)
        SaveSetting("KIMO", "LCC300", "Com", "1")
    End Sub

End Module

''' <summary>
''' Answers every message box the program opens, from a timer on the test's thread, and keeps
''' their texts. Respond gets a message's text and gives the caption of the button to press.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Public ReadOnly Texts As New List(Of String)
    Public Respond As Func(Of String, String) = Function(Text) "Yes"
    ''' <summary>Called on each tick with the program's open forms, for its own windows.</summary>
    Public OnForms As Action(Of List(Of Form))

    Public Sub New()
        Ticker.Start()
    End Sub

    Private Handled As New HashSet(Of Form)
    Private Busy As Boolean

    ''' <summary>
    ''' Each answer is posted to the message loop, so that the dialog it opens runs its own loop
    ''' outside this tick, where the next ticks answer it.
    ''' </summary>
    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim Forms As New List(Of Form)
        For Each F As Form In Application.OpenForms
            Forms.Add(F)
        Next
        For Each F As Form In Forms
            If F.GetType().Name = "MessageBoxForm" AndAlso F.Visible AndAlso Handled.Add(F) Then
                Dim Text As String = CStr(F.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(F))
                Texts.Add(Text)
                Dim Wanted As String = Respond(Text)
                Dim Buttons = F.Controls.OfType(Of Button)().ToList()
                Dim Chosen = If(Buttons.FirstOrDefault(Function(B) B.Text.Replace("&", "") = Wanted), Buttons.First())
                F.BeginInvoke(New MethodInvoker(AddressOf Chosen.PerformClick))
                Return
            End If
        Next
        If OnForms IsNot Nothing AndAlso Not Busy AndAlso Forms.Count > 0 Then
            Busy = True
            Forms(0).BeginInvoke(New MethodInvoker(Sub()
                                                       Try
                                                           OnForms(Forms)
                                                       Finally
                                                           Busy = False
                                                       End Try
                                                   End Sub))
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

End Class

''' <summary>The main window started behind a family's stand-in, without the start question.</summary>
Public Class Session
    Implements IDisposable

    Public ReadOnly Device As Transmitter.Transmitter
    Public ReadOnly Answers As New Dialogs
    Public ReadOnly Window As Main_Frm

    Public Sub New(ByVal Family As String)
        Settings("1", "OFF")
        Answers.Respond = Function(Text) "No"
        If Family IsNot Nothing Then Device = StartDevice(Family)
        Window = New Main_Frm()
        Window.Show()
        Application.DoEvents()
        Answers.Texts.Clear()
        Answers.Respond = Function(Text) "Yes"
    End Sub

    ''' <summary>Reads the device as Commandes &gt; Lecture does, the assistants being off.</summary>
    Public Sub Read()
        CallPrivate(Window, "MenuLecture_Click", Window.MenuLecture, EventArgs.Empty)
    End Sub

    ''' <summary>Lets the window's timers run for a while.</summary>
    Public Sub Wait(ByVal Milliseconds As Integer)
        Dim Limit = DateTime.Now.AddMilliseconds(Milliseconds)
        Do While DateTime.Now < Limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Function Entry(ByVal Fct As Integer) As Struc_Fonction
        Return Window.NG.Capteur(Window.NG.Pointeurs(Fct))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        Answers.Dispose()
        If Device IsNot Nothing Then Device.Stop()
    End Sub

End Class

''' <summary>A fresh profile folder, named by the DataDir value that GetProfilsPath reads.</summary>
Public Module Profiles

    Public Function NewProfileFolder() As String
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), "lcc300-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\KIMO\LCC300").SetValue("DataDir", Folder)
        Return Folder
    End Function

    ''' <summary>Presses the button with this caption on the open form with this title.</summary>
    Public Function Press(ByVal Forms As List(Of Form), ByVal Title As String, ByVal Caption As String) As Boolean
        Dim F = Forms.FirstOrDefault(Function(X) X.Visible AndAlso X.Text = Title)
        If F Is Nothing Then Return False
        Descendants(F).OfType(Of Button)().First(Function(B) B.Text = Caption).PerformClick()
        Return True
    End Function

    Public Function Descendants(ByVal Parent As Control) As List(Of Control)
        Dim All As New List(Of Control)
        For Each C As Control In Parent.Controls
            All.Add(C)
            All.AddRange(Descendants(C))
        Next
        Return All
    End Function

End Module
