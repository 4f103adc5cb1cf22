Imports System.IO.FileInfo
Imports System.Threading
Imports System.Resources
Imports Microsoft.Win32

Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports System.Security.Principal


Imports system.NORNEREN.Classe_200_300

Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form

End Class
