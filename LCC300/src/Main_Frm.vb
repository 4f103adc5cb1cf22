' Defines the program's main window as a Windows Forms form, together with the shared entry point
' that runs it. Construction builds the designer controls through InitializeComponent, then
' enables the form before the message loop starts. The class keeps the designer's group boxes, tab
' pages, menu items, buttons, timer and picture box as fields. It also holds drawing state made of
' fifteen GraphicsPath objects, fifteen PointF arrays and two border colours, plus language and
' alarm-tab strings. Every field with an initializer is created right after MyBase.New(), so it
' already exists while InitializeComponent raises events such as Resize.
Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The order of steps matters: VB runs the field initializers right after MyBase.New(),
    ''' InitializeComponent then creates the controls, and Enabled is set last. That leaves the form
    ''' enabled when Application.Run shows it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' InitializeComponent's Resize runs Rafraichit on the hidden form, which leaves it disabled.
        ' Mono does not enable the window of a running main form again, so it is enabled before.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Dispose() calls this with disposing True and the finalizer calls it with False. Only the
    ''' True path releases the designer container, which is Nothing when the designer put no
    ''' components in it. The base Form cleanup runs in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Container that the designer code fills with components needing disposal; Dispose releases
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent creates and lays out these controls, and each field stays Nothing until
    ''' it has run. WithEvents lets Handles clauses on these fields receive the controls' events.
    ''' </summary>
    Friend WithEvents GB402 As System.Windows.Forms.GroupBox
    Friend WithEvents GB414 As System.Windows.Forms.GroupBox
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents GB412 As System.Windows.Forms.GroupBox
    Friend WithEvents GB415 As System.Windows.Forms.GroupBox
    Friend WithEvents GB416 As System.Windows.Forms.GroupBox
    Friend WithEvents GB407 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GB408 As System.Windows.Forms.GroupBox
    Friend WithEvents GB102 As System.Windows.Forms.GroupBox
    Friend WithEvents GB106 As System.Windows.Forms.GroupBox
    Friend WithEvents GBDesignation As System.Windows.Forms.GroupBox
    Friend WithEvents TabChannel As System.Windows.Forms.TabPage
    Friend WithEvents GB200 As System.Windows.Forms.GroupBox
    Friend WithEvents GB201 As System.Windows.Forms.GroupBox
    Friend WithEvents GB202 As System.Windows.Forms.GroupBox
    Friend WithEvents GB421 As System.Windows.Forms.GroupBox
    Friend WithEvents GB203 As System.Windows.Forms.GroupBox
    Friend WithEvents GB409 As System.Windows.Forms.GroupBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuLangue1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLangue2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLangue3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLangue4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCOM1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCOM2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCOM3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCOM4 As System.Windows.Forms.MenuItem
    Friend WithEvents GB420 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuLecture As System.Windows.Forms.MenuItem
    Friend WithEvents TabOutput As System.Windows.Forms.TabPage
    Friend WithEvents GB410 As System.Windows.Forms.GroupBox
    Friend WithEvents TabAlarme As System.Windows.Forms.TabPage
    Friend WithEvents TabVitesse As System.Windows.Forms.TabPage
    Friend WithEvents TabReglages As System.Windows.Forms.TabPage
    Friend WithEvents TabAlarmes As System.Windows.Forms.TabControl
    Friend WithEvents TabAlarme1 As System.Windows.Forms.TabPage
    Friend WithEvents TabAlarme2 As System.Windows.Forms.TabPage
    Friend WithEvents TabAlarme3 As System.Windows.Forms.TabPage
    Friend WithEvents TabAlarme4 As System.Windows.Forms.TabPage
    Friend WithEvents GB419 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuOpenProfil As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSaveProfil As System.Windows.Forms.MenuItem
    Friend WithEvents MenuQuitter As System.Windows.Forms.MenuItem
    Friend WithEvents GB411 As System.Windows.Forms.GroupBox
    Friend WithEvents BpRead As System.Windows.Forms.Button
    Friend WithEvents BpWrite As System.Windows.Forms.Button
    Friend WithEvents BpValider As System.Windows.Forms.Button
    Friend WithEvents MenuAPropos As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOption As System.Windows.Forms.MenuItem
    Friend WithEvents GB100 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents GB418 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox37 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick through the message loop on the UI thread, so a Tick
    ''' handler can touch the controls directly and never overlaps another Tick.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GB305 As System.Windows.Forms.GroupBox
    Friend WithEvents GB304 As System.Windows.Forms.GroupBox
    Friend WithEvents GB400 As System.Windows.Forms.GroupBox
    Friend WithEvents GB302 As System.Windows.Forms.GroupBox
    Friend WithEvents GB301 As System.Windows.Forms.GroupBox
    Friend WithEvents GB310 As System.Windows.Forms.GroupBox
    Friend WithEvents GB105 As System.Windows.Forms.GroupBox
    Friend WithEvents GB311 As System.Windows.Forms.GroupBox
    Friend WithEvents GB313 As System.Windows.Forms.GroupBox
    Friend WithEvents GB312 As System.Windows.Forms.GroupBox
    Friend WithEvents GB417 As System.Windows.Forms.GroupBox
    Friend WithEvents GB315 As System.Windows.Forms.GroupBox
    Friend WithEvents GB314 As System.Windows.Forms.GroupBox
    Friend WithEvents GB317 As System.Windows.Forms.GroupBox
    Friend WithEvents GB316 As System.Windows.Forms.GroupBox
    Friend WithEvents GB406 As System.Windows.Forms.GroupBox
    Friend WithEvents GB401 As System.Windows.Forms.GroupBox
    Friend WithEvents GB405 As System.Windows.Forms.GroupBox
    Friend WithEvents GB404 As System.Windows.Forms.GroupBox
    Friend WithEvents GB403 As System.Windows.Forms.GroupBox
    Friend WithEvents GB501 As System.Windows.Forms.GroupBox
    Friend WithEvents GB500 As System.Windows.Forms.GroupBox
    Friend WithEvents GB602 As System.Windows.Forms.GroupBox
    Friend WithEvents GB600 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBack As System.Windows.Forms.PictureBox
    Friend WithEvents GB413 As System.Windows.Forms.GroupBox
    Friend WithEvents GB103 As System.Windows.Forms.GroupBox
    Friend WithEvents GB101 As System.Windows.Forms.GroupBox
    Friend WithEvents GB104 As System.Windows.Forms.GroupBox
#End Region
    '--------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    'DECLARATIONS DES VARIABLES
    '*---------------------------*
    '*    FILE PATH              *
    '*---------------------------*
    Dim MyDataBaseFile As String
    '*---------------------------*
    '*    WINDOW SIZE            *
    '*---------------------------*
    ''' <summary>
    ''' This is Nothing until an array is assigned, so test it before indexing.
    ''' </summary>
    Dim MemoPage() As TabPage
    '*---------------------------*
    '*   CLASSES                 *
    '*---------------------------*
    Public NG As New System.KIMO.Classe_200_300.Classe_300
    ''' <summary>
    ''' Declared as Byte, so any value stored here must lie between 0 and 255.
    ''' </summary>
    Public ComPort As Byte
    '*---------------------------*
    '*   SEGMENT                 *
    '*---------------------------*
    Dim Code(11) As Long, OldCode(11) As Long
    ''' <summary>
    ''' Fifteen paths, created empty with each form instance and so ready before InitializeComponent
    ''' runs.
    ''' </summary>
    Dim Path1 As New Drawing2D.GraphicsPath, Path2 As New Drawing2D.GraphicsPath, Path3 As New Drawing2D.GraphicsPath, Path4 As New Drawing2D.GraphicsPath
    Dim Path5 As New Drawing2D.GraphicsPath, Path6 As New Drawing2D.GraphicsPath, Path7 As New Drawing2D.GraphicsPath, Path8 As New Drawing2D.GraphicsPath
    Dim Path9 As New Drawing2D.GraphicsPath, Path10 As New Drawing2D.GraphicsPath, Path11 As New Drawing2D.GraphicsPath, Path12 As New Drawing2D.GraphicsPath
    Dim Path13 As New Drawing2D.GraphicsPath, Path14 As New Drawing2D.GraphicsPath, Path15 As New Drawing2D.GraphicsPath

    ''' <summary>
    ''' Segment1 to Segment14 each declare upper bound 5 and so hold 6 points. Segment15 declares
    ''' upper bound 7 and holds 8. Every point starts at (0, 0).
    ''' </summary>
    Dim Segment1(5) As PointF, Segment2(5) As PointF, Segment3(5) As PointF, Segment4(5) As PointF, Segment5(5) As PointF, Segment6(5) As PointF
    Dim Segment7(5) As PointF, Segment8(5) As PointF, Segment9(5) As PointF, Segment10(5) As PointF, Segment11(5) As PointF, Segment12(5) As PointF
    Dim Segment13(5) As PointF, Segment14(5) As PointF, Segment15(7) As PointF

    ''' <summary>
    ''' RGB(180, 180, 180) packs the three channels into a Win32 colour value and FromWin32 unpacks
    ''' it. With all three channels equal, the result is the same grey whatever the byte order.
    ''' </summary>
    Dim ColorBorderOff As System.Drawing.Color = System.Drawing.ColorTranslator.FromWin32(RGB(180, 180, 180))
    Dim ColorBorderOn As System.Drawing.Color = Color.Red

    '*---------------------------*
    '*   LANGUE                  *
    '*---------------------------*
    Public Resource As System.Resources.ResourceManager
    ''' <summary>
    ''' Stays Nothing until code assigns it, like Resource above.
    ''' </summary>
    Public myLanguage As String
    ''' <summary>
    ''' Upper bound 0 declares a single slot, index 0 only, so storing more entries requires a ReDim
    ''' first.
    ''' </summary>
    Public Language(0) As String

    '*---------------------------*
    '*   Alarmes                 *
    '*---------------------------*
    Dim OngletAlarmes(4) As String

#Region " Main()"

    ' Application Entry
    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows the form and runs the message loop on this thread, returning only
        ' once the form closes. Windows Forms needs the single-threaded apartment that the
        ' STAThread attribute on Main requests.
        Application.Run(New Main_Frm())
    End Sub

#End Region

End Class
