' Shows a small always-on-top progress window, looks up localized text, and exposes device
' attributes as read-only properties. PB_Make must run first: it builds the form, puts PB on it,
' stores the step count and sets MyResources. PB_GO resets the bar, PB_Increm and PB_Find widen
' it, and PB_Kill hides the form. Select_Langue replaces the same MyResources field, so the
' progress texts and ReadResx use whichever manager was set last.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Classe_300

    'Pointeurs-------------------------

    'Pour calibration (Reception du fichier XML)

    Private Const XMLNbrProfils As Integer = 1000

    '-----------------------------------
    'COM Parameters
    Public Serie_Com As Integer

    Public Format_Voie1 As typ_Format
    Public Format_Voie2 As typ_Format
    Public Format_Voie3 As typ_Format
    Public Format_Voie4 As typ_Format

    'Ressource------------------------
    Private MyResources As System.Resources.ResourceManager

    'PROGRESS BAR----------------------
    Private MyForm As Windows.Forms.Form
    Private MyPicture As Bitmap
    ''' <summary>
    ''' Draws the bitmap at the top-left and a black band 50 pixels high under it, the same height
    ''' PB_Make gives PB; any exception while drawing is swallowed.
    ''' </summary>
    Private Sub PB_Handler_Paint(ByVal sender As System.Object, _
                                 ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            Dim gra As Graphics = MyForm.CreateGraphics()
            gra.DrawImage(MyPicture, 0, 0, MyPicture.Width, MyPicture.Height)
            gra.FillRectangle(Brushes.Black, 0, MyPicture.Height, MyPicture.Width, 50)
            gra.Flush()
            gra.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Nbr is the number of steps the bar is split into. When Code is given, its resource text
    ''' becomes the title and is also kept in Tag, so PB_Increm can restore it after showing
    ''' progress.
    ''' </summary>
    Public Sub PB_Make(ByVal Nbr As Integer, _
                       ByVal res As System.Resources.ResourceManager, _
                       Optional ByVal Code As String = "")

        ' The previous progress form is released; the bar moves to the new one.
        If MyForm IsNot Nothing Then MyForm.Controls.Remove(PB) : MyForm.Dispose()
        MyForm = New System.Windows.Forms.Form

        MyResources = res

        MyForm.ControlBox = False

        ' The new form is cleared first so that PB is its only control.
        MyForm.Controls.Clear()
        MyForm.Controls.Add(PB)

        If Code = "" Then
            MyForm.Text = MyResources.GetString("Txt_DLL_PB_InProgress")
            MyForm.Tag = ""
        Else
            MyForm.Text = MyResources.GetString(Code)
            MyForm.Tag = MyResources.GetString(Code)
        End If

        MyForm.Height = 120
        MyForm.Width = 200
        ' A disabled form takes no clicks or keys, so the user cannot close it or interact with it
        ' while work runs.
        MyForm.Enabled = False
        MyForm.ControlBox = False
        MyForm.StartPosition = FormStartPosition.CenterScreen
        MyForm.TopMost = True

        MyForm.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

        PB.Left = 0
        PB.Top = 0
        PB.Height = 50
        ' The bar starts empty and only widens through PB_Increm and PB_Find.
        PB.Width = 0
        PB.BackColor = Color.Blue

        Try
            ' If Img_About is missing, MyPicture is Nothing and reading its Width throws. The
            ' catch then leaves the form 200 wide with no Paint handler, and PB stays at the top.
            MyPicture = CType(res.GetObject("Img_About"), Bitmap)
            MyForm.Width = MyPicture.Width
            PB.Top = MyPicture.Height
            AddHandler MyForm.Paint, AddressOf PB_Handler_Paint
        Catch ex As Exception
            MyPicture = Nothing
        End Try

        MyForm.Show()

        ' PB_Increm divides the form width by this value on each call.
        PB.Tag = Nbr

        ' With a count of 0 or 1, the title shows the no-sensor text instead.
        If Nbr > 1 Then
            PB.Width = 0
            Application.DoEvents()
        Else
            MyForm.Text = MyResources.GetString("Txt_DLL_PB_NoCapteur")
            Application.DoEvents()
        End If

    End Sub
    Public Sub PB_GO()
        ' Restores an empty bar and the form height of 120, so a new pass can start on the same
        ' form.
        PB.Width = 0
        MyForm.Height = 120
    End Sub
    Public Sub PB_Increm()
        MyForm.Height = 120
        ' Tag is "" only when PB_Make got no Code, so the generic in-progress text is shown.
        If MyForm.Tag = "" Then
            MyForm.Text = MyResources.GetString("Txt_DLL_PB_InProgress2")
        Else
            MyForm.Text = CStr(MyForm.Tag)
        End If
        ' Each call adds the form width divided by the step count. For example, width 200 with Nbr
        ' 4 adds 50 each time, so four calls fill the bar.
        PB.Width += (MyForm.Width / Val(PB.Tag))
        Application.DoEvents()
    End Sub
    Public Sub PB_Find(ByVal Chance As Byte)
        MyForm.Text = MyResources.GetString("Txt_DLL_PB_Find")
        ' Each call adds the form width divided by Chance. For example, width 200 with Chance 5
        ' adds 40 per call.
        PB.Width += (MyForm.Width / Chance)
        Application.DoEvents()
    End Sub
    Public Sub PB_Kill()
        ' The form is only hidden; the next PB_Make disposes it. A call made before PB_Make is
        ' ignored.
        Try : MyForm.Hide() : Catch ex As Exception : End Try
    End Sub

    'TYPE LOGGER---------------------
    Private p_SoftVersion As String
    ''' <summary>
    ''' This property and those below hand back their private field boxed as Object, so callers must
    ''' cast to the field's own type.
    ''' </summary>
    Public ReadOnly Property SoftVersion() As Object
        Get
            SoftVersion = p_SoftVersion
        End Get
    End Property

    Private p_Modbus As Boolean
    Public ReadOnly Property Modbus() As Object
        Get
            Modbus = p_Modbus
        End Get
    End Property

    Private p_SQR As Boolean
    Public ReadOnly Property SQR() As Object
        Get
            SQR = p_SQR
        End Get
    End Property

    Private p_Relais As Boolean
    Public ReadOnly Property Relais() As Object
        Get
            Relais = p_Relais
        End Get
    End Property

    Private p_Designation As String
    Public ReadOnly Property Designation() As Object
        Get
            Designation = p_Designation
        End Get
    End Property
    Private p_Type_Domaine As typ_Domaine
    Public ReadOnly Property Type_Domaine() As Object
        Get
            Type_Domaine = p_Type_Domaine
        End Get
    End Property
    Private p_Afficheur As Boolean
    Public ReadOnly Property Afficheur() As Object
        Get
            Afficheur = p_Afficheur
        End Get
    End Property
    Private p_Only220V As Boolean
    Public ReadOnly Property Only220V() As Object
        Get
            Only220V = p_Only220V
        End Get
    End Property
    Private p_DixiemePa As Boolean
    Public ReadOnly Property DixiemePa() As Object
        Get
            DixiemePa = p_DixiemePa
        End Get
    End Property
    Private p_Gamme As Struct_Gamme 'Gamme de l'appareil!
    Public ReadOnly Property Gamme() As Object
        Get
            Gamme = p_Gamme
        End Get
    End Property

    'Protocole-----------------------------------------------

    'RESSOURCE-----------------------------------------------
    Public Sub Select_Langue(ByVal Lang As String)
        ' The file-based manager wants the base name without the .resources extension. When the
        ' file is absent, MyResources becomes Nothing.
        If IO.File.Exists(Application.StartupPath & "\PF200-300." & Lang & ".resources") Then
            MyResources = System.Resources.ResourceManager.CreateFileBasedResourceManager(Application.StartupPath & "\PF200-300." & Lang, ".", Nothing)
        Else
            MyResources = Nothing
        End If
    End Sub
    Public Function ReadResx(ByVal txt As String) As String
        Try
            ' GetString gives Nothing for an unknown key. When no manager is set, the call throws
            ' and "" is returned instead.
            Return MyResources.GetString(txt)
        Catch ex As Exception
            Return ""
        End Try
    End Function

#Region "-1-> GESTION BOX DE DIALOGUE"
    'Feuille de choix
    Private MyList As ListBox
    Private MyLabel As Label
    Private Type_1 As RadioButton
    Private Type_2 As RadioButton
    Private Type_3 As RadioButton
    Private Type_4 As RadioButton
    Private Type_5 As RadioButton
    Private Type_6 As RadioButton
    Private Type_7 As RadioButton
    Private Type_8 As RadioButton


#End Region

#Region "-4-> GESTION FICHIER XML"
    'XML variables-------------------------------------------
    Private Filtre As String
    Private myOption As Long
    Private myPath As String
    Private ResponseOpen As Boolean
    Private doc As XmlDataDocument

#End Region

End Class
