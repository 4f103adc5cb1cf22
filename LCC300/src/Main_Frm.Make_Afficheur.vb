' Builds the scaled outline of a segmented LCD-style display and toggles which groups of LCD
' picture boxes are visible. Make_Afficheur turns fixed fractions of PictureLCD1's current width
' and height into the corner points of fifteen polygons, then appends each polygon as a new figure
' to its matching Path field. Show_or_Not reads the NG.Capteur entries and shows or hides four
' groups of four PictureLCD boxes, one group per entry. The two menu handlers save the current
' profile under a name the user confirms, or hand off to Open_Profile to load one.
#Region " Imports "

Imports System
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO.Ports
Imports System.Resources
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.ControlChars
Imports System.Xml.Linq
Imports System.Drawing.Printing

#End Region 'Imports

Imports System.KIMO.Classe_200_300


Partial Public Class Main_Frm
    Inherits System.Windows.Forms.Form



#Region " Fields "

#End Region 'Fields

    ''' <summary>
    ''' Every coordinate is a fraction of PictureLCD1's size at the moment of the call, so the
    ''' shapes only match that box's current dimensions. Resizing the box afterwards does not change
    ''' points already computed; the method has to run again.
    ''' </summary>
    Private Sub Make_Afficheur()

        ' With a 200 px wide, 100 px high box this first point lands at X = 200 * 0.258 = 51.6 and
        ' Y = 100 * 0.04 = 4.
        Segment1(0).X = PictureLCD1.Width * 0.258
        Segment1(0).Y = PictureLCD1.Height * 0.04

        Segment1(1).X = PictureLCD1.Width * 0.29
        Segment1(1).Y = PictureLCD1.Height * 0

        Segment1(2).X = PictureLCD1.Width * 0.82
        Segment1(2).Y = PictureLCD1.Height * 0

        Segment1(3).X = PictureLCD1.Width * 0.85
        Segment1(3).Y = PictureLCD1.Height * 0.04

        Segment1(4).X = PictureLCD1.Width * 0.78
        Segment1(4).Y = PictureLCD1.Height * 0.085

        Segment1(5).X = PictureLCD1.Width * 0.3
        Segment1(5).Y = PictureLCD1.Height * 0.085

        'Segment 4
        '///////////

        Segment2(0).X = PictureLCD1.Width * 0.243
        ' Segment2 holds the base six-point shape. Segment3, Segment4 and Segment5 are this same
        ' shape moved by the offsets in v, so editing a fraction here without editing those blocks
        ' breaks the match.
        Segment2(1).X = PictureLCD1.Width * 0.3
        Segment2(2).X = PictureLCD1.Width * 0.228
        Segment2(3).X = PictureLCD1.Width * 0.17
        Segment2(4).X = PictureLCD1.Width * 0.122
        Segment2(5).X = PictureLCD1.Width * 0.192

        Segment2(0).Y = PictureLCD1.Height * 0.05
        Segment2(1).Y = PictureLCD1.Height * 0.095
        Segment2(2).Y = PictureLCD1.Height * 0.43
        Segment2(3).Y = PictureLCD1.Height * 0.488
        Segment2(4).Y = PictureLCD1.Height * 0.434
        Segment2(5).Y = PictureLCD1.Height * 0.0834




        'Segment 8
        '//////////

        Dim v As PointF

        ' Only v.X is set here, so this block moves the Segment2 shape right by 0.61 of the width
        ' and leaves Y unchanged. For a 200 px width, point 0 goes to 200 * (0.243 + 0.61) =
        ' 170.6.
        v.X = 0.61
        Segment3(0).X = PictureLCD1.Width * (0.243 + v.X)
        Segment3(1).X = PictureLCD1.Width * (0.3 + v.X)
        Segment3(2).X = PictureLCD1.Width * (0.228 + v.X)
        Segment3(3).X = PictureLCD1.Width * (0.17 + v.X)
        Segment3(4).X = PictureLCD1.Width * (0.122 + v.X)
        Segment3(5).X = PictureLCD1.Width * (0.192 + v.X)

        Segment3(0).Y = PictureLCD1.Height * 0.05
        Segment3(1).Y = PictureLCD1.Height * 0.095
        Segment3(2).Y = PictureLCD1.Height * 0.43
        Segment3(3).Y = PictureLCD1.Height * 0.488
        Segment3(4).Y = PictureLCD1.Height * 0.434
        Segment3(5).Y = PictureLCD1.Height * 0.0834


        'Segment 6
        '//////////
        v.X = -0.08
        ' v.X is now negative, so point 4 lands at Width * (0.122 - 0.08) = 0.042 of the width,
        ' still inside the box. The 0.45 vertical offset moves point 3 to Height * 0.938.
        v.Y = 0.45
        Segment4(0).X = PictureLCD1.Width * (0.243 + v.X)
        Segment4(1).X = PictureLCD1.Width * (0.3 + v.X)
        Segment4(2).X = PictureLCD1.Width * (0.228 + v.X)
        Segment4(3).X = PictureLCD1.Width * (0.17 + v.X)
        Segment4(4).X = PictureLCD1.Width * (0.122 + v.X)
        Segment4(5).X = PictureLCD1.Width * (0.192 + v.X)

        Segment4(0).Y = PictureLCD1.Height * (0.05 + v.Y)
        Segment4(1).Y = PictureLCD1.Height * (0.095 + v.Y)
        Segment4(2).Y = PictureLCD1.Height * (0.43 + v.Y)
        Segment4(3).Y = PictureLCD1.Height * (0.488 + v.Y)
        Segment4(4).Y = PictureLCD1.Height * (0.434 + v.Y)
        Segment4(5).Y = PictureLCD1.Height * (0.0834 + v.Y)

        'Segment 9
        '//////////
        v.X = 0.53
        ' v.Y is set again to the same 0.45, so this copy sits level with Segment4 and is moved
        ' right by 0.53 instead of left by 0.08.
        v.Y = 0.45
        Segment5(0).X = PictureLCD1.Width * (0.243 + v.X)
        Segment5(1).X = PictureLCD1.Width * (0.3 + v.X)
        Segment5(2).X = PictureLCD1.Width * (0.228 + v.X)
        Segment5(3).X = PictureLCD1.Width * (0.17 + v.X)
        Segment5(4).X = PictureLCD1.Width * (0.122 + v.X)
        Segment5(5).X = PictureLCD1.Width * (0.192 + v.X)

        Segment5(0).Y = PictureLCD1.Height * (0.05 + v.Y)
        Segment5(1).Y = PictureLCD1.Height * (0.095 + v.Y)
        Segment5(2).Y = PictureLCD1.Height * (0.43 + v.Y)
        Segment5(3).Y = PictureLCD1.Height * (0.488 + v.Y)
        Segment5(4).Y = PictureLCD1.Height * (0.434 + v.Y)
        Segment5(5).Y = PictureLCD1.Height * (0.0834 + v.Y)

        'Segment 7
        '//////////

        v.X = -0.16
        ' Segment6 repeats the Segment1 fractions moved left by 0.16 and down by 0.9. With a 100
        ' px height its top edge (points 1 and 2) sits at Y = 90, and points 4 and 5 at 100 *
        ' 0.985 = 98.5.
        v.Y = 0.9
        Segment6(0).X = PictureLCD1.Width * (0.258 + v.X)
        Segment6(0).Y = PictureLCD1.Height * (0.04 + v.Y)

        Segment6(1).X = PictureLCD1.Width * (0.29 + v.X)
        Segment6(1).Y = PictureLCD1.Height * (0 + v.Y)

        Segment6(2).X = PictureLCD1.Width * (0.82 + v.X)
        Segment6(2).Y = PictureLCD1.Height * (0 + v.Y)

        Segment6(3).X = PictureLCD1.Width * (0.85 + v.X)
        Segment6(3).Y = PictureLCD1.Height * (0.04 + v.Y)

        Segment6(4).X = PictureLCD1.Width * (0.78 + v.X)
        Segment6(4).Y = PictureLCD1.Height * (0.085 + v.Y)

        Segment6(5).X = PictureLCD1.Width * (0.3 + v.X)
        Segment6(5).Y = PictureLCD1.Height * (0.085 + v.Y)

        'Segment 12
        '/////////////

        Segment7(0).X = PictureLCD1.Width * 0.543
        ' From Segment7 through Segment14 the points are absolute fractions with no shared base
        ' shape or offset, so each block can be edited on its own.
        Segment7(1).X = PictureLCD1.Width * 0.578
        Segment7(2).X = PictureLCD1.Width * 0.55
        Segment7(3).X = PictureLCD1.Width * 0.471
        Segment7(4).X = PictureLCD1.Width * 0.455
        Segment7(5).X = PictureLCD1.Width * 0.485

        Segment7(0).Y = PictureLCD1.Height * 0.1
        Segment7(1).Y = PictureLCD1.Height * 0.139
        Segment7(2).Y = PictureLCD1.Height * 0.289
        Segment7(3).Y = PictureLCD1.Height * 0.4389
        Segment7(4).Y = PictureLCD1.Height * 0.305
        Segment7(5).Y = PictureLCD1.Height * 0.145

        'Segment 11
        '/////////////

        Segment8(0).X = PictureLCD1.Width * 0.464
        Segment8(1).X = PictureLCD1.Width * 0.478
        Segment8(2).X = PictureLCD1.Width * 0.45
        Segment8(3).X = PictureLCD1.Width * 0.393
        Segment8(4).X = PictureLCD1.Width * 0.357
        Segment8(5).X = PictureLCD1.Width * 0.385

        Segment8(0).Y = PictureLCD1.Height * 0.5278
        Segment8(1).Y = PictureLCD1.Height * 0.678
        Segment8(2).Y = PictureLCD1.Height * 0.834
        Segment8(3).Y = PictureLCD1.Height * 0.878
        Segment8(4).Y = PictureLCD1.Height * 0.834
        Segment8(5).Y = PictureLCD1.Height * 0.6834

        'Segment 10
        '/////////////

        Segment9(0).X = PictureLCD1.Width * 0.31
        Segment9(1).X = PictureLCD1.Width * 0.342
        Segment9(2).X = PictureLCD1.Width * 0.442
        Segment9(3).X = PictureLCD1.Width * 0.447
        Segment9(4).X = PictureLCD1.Width * 0.392
        Segment9(5).X = PictureLCD1.Width * 0.287

        Segment9(0).Y = PictureLCD1.Height * 0.1
        Segment9(1).Y = PictureLCD1.Height * 0.1
        Segment9(2).Y = PictureLCD1.Height * 0.305
        Segment9(3).Y = PictureLCD1.Height * 0.47
        Segment9(4).Y = PictureLCD1.Height * 0.445
        Segment9(5).Y = PictureLCD1.Height * 0.2

        'Segment 13
        '/////////////

        Segment10(0).X = PictureLCD1.Width * 0.721
        Segment10(1).X = PictureLCD1.Width * 0.778
        Segment10(2).X = PictureLCD1.Width * 0.757
        Segment10(3).X = PictureLCD1.Width * 0.564
        Segment10(4).X = PictureLCD1.Width * 0.485
        Segment10(5).X = PictureLCD1.Width * 0.564

        Segment10(0).Y = PictureLCD1.Height * 0.1
        Segment10(1).Y = PictureLCD1.Height * 0.1
        Segment10(2).Y = PictureLCD1.Height * 0.205
        Segment10(3).Y = PictureLCD1.Height * 0.4389
        Segment10(4).Y = PictureLCD1.Height * 0.4723
        Segment10(5).Y = PictureLCD1.Height * 0.305

        'Segment 14
        '/////////////

        Segment11(0).X = PictureLCD1.Width * 0.178
        Segment11(1).X = PictureLCD1.Width * 0.221
        Segment11(2).X = PictureLCD1.Width * 0.392
        Segment11(3).X = PictureLCD1.Width * 0.442
        Segment11(4).X = PictureLCD1.Width * 0.371
        Segment11(5).X = PictureLCD1.Width * 0.214

        Segment11(0).Y = PictureLCD1.Height * 0.489
        Segment11(1).Y = PictureLCD1.Height * 0.45
        Segment11(2).Y = PictureLCD1.Height * 0.45
        Segment11(3).Y = PictureLCD1.Height * 0.489
        Segment11(4).Y = PictureLCD1.Height * 0.527
        Segment11(5).Y = PictureLCD1.Height * 0.527

        'Segment 15
        '/////////////

        Segment12(0).X = PictureLCD1.Width * 0.492
        Segment12(1).X = PictureLCD1.Width * 0.564
        Segment12(2).X = PictureLCD1.Width * 0.728
        Segment12(3).X = PictureLCD1.Width * 0.764
        Segment12(4).X = PictureLCD1.Width * 0.714
        Segment12(5).X = PictureLCD1.Width * 0.535

        Segment12(0).Y = PictureLCD1.Height * 0.483
        Segment12(1).Y = PictureLCD1.Height * 0.45
        Segment12(2).Y = PictureLCD1.Height * 0.45
        Segment12(3).Y = PictureLCD1.Height * 0.489
        Segment12(4).Y = PictureLCD1.Height * 0.527
        Segment12(5).Y = PictureLCD1.Height * 0.527

        'Segment 16
        '/////////////

        Segment13(0).X = PictureLCD1.Width * 0.445
        Segment13(1).X = PictureLCD1.Width * 0.371
        Segment13(2).X = PictureLCD1.Width * 0.207
        Segment13(3).X = PictureLCD1.Width * 0.164
        Segment13(4).X = PictureLCD1.Width * 0.18
        Segment13(5).X = PictureLCD1.Width * 0.375


        Segment13(0).Y = PictureLCD1.Height * 0.516
        Segment13(1).Y = PictureLCD1.Height * 0.683
        Segment13(2).Y = PictureLCD1.Height * 0.878
        Segment13(3).Y = PictureLCD1.Height * 0.878
        Segment13(4).Y = PictureLCD1.Height * 0.775
        Segment13(5).Y = PictureLCD1.Height * 0.53

        'Segment 18
        '/////////////
        Segment14(0).X = PictureLCD1.Width * 0.485
        Segment14(1).X = PictureLCD1.Width * 0.535
        Segment14(2).X = PictureLCD1.Width * 0.642
        Segment14(3).X = PictureLCD1.Width * 0.635
        Segment14(4).X = PictureLCD1.Width * 0.585
        Segment14(5).X = PictureLCD1.Width * 0.5

        Segment14(0).Y = PictureLCD1.Height * 0.51
        Segment14(1).Y = PictureLCD1.Height * 0.533
        Segment14(2).Y = PictureLCD1.Height * 0.772
        Segment14(3).Y = PictureLCD1.Height * 0.872
        Segment14(4).Y = PictureLCD1.Height * 0.872
        Segment14(5).Y = PictureLCD1.Height * 0.672

        'Segment 19
        '/////////////

        Segment15(0).X = PictureLCD1.Width * 0.871
        ' Segment15 is the only array filled at indices 0 to 7, so it needs room for eight points.
        ' They run around a centre near (0.867, 0.911) of the box: X spans 0.792 to 0.942 and Y
        ' spans 0.85 to 0.972.
        Segment15(1).X = PictureLCD1.Width * 0.928
        Segment15(2).X = PictureLCD1.Width * 0.942
        Segment15(3).X = PictureLCD1.Width * 0.928
        Segment15(4).X = PictureLCD1.Width * 0.871
        Segment15(5).X = PictureLCD1.Width * 0.814
        Segment15(6).X = PictureLCD1.Width * 0.792
        Segment15(7).X = PictureLCD1.Width * 0.814

        Segment15(0).Y = PictureLCD1.Height * 0.85
        Segment15(1).Y = PictureLCD1.Height * 0.872
        Segment15(2).Y = PictureLCD1.Height * 0.911
        Segment15(3).Y = PictureLCD1.Height * 0.95
        Segment15(4).Y = PictureLCD1.Height * 0.972
        Segment15(5).Y = PictureLCD1.Height * 0.95
        Segment15(6).Y = PictureLCD1.Height * 0.911
        Segment15(7).Y = PictureLCD1.Height * 0.872


        ' AddPolygon stores the array's points as they are when it is called, so every Segment
        ' array must be filled before this point. Nothing here resets the paths, so each further
        ' call to Make_Afficheur appends another closed figure beside the earlier ones instead of
        ' replacing them.
        Path1.StartFigure()
        Path1.AddPolygon(Segment1)

        Path2.StartFigure()
        Path2.AddPolygon(Segment2)

        Path3.StartFigure()
        Path3.AddPolygon(Segment3)

        Path4.StartFigure()
        Path4.AddPolygon(Segment4)

        Path5.StartFigure()
        Path5.AddPolygon(Segment5)

        Path6.StartFigure()
        Path6.AddPolygon(Segment6)

        Path7.StartFigure()
        Path7.AddPolygon(Segment7)

        Path8.StartFigure()
        Path8.AddPolygon(Segment8)

        Path9.StartFigure()
        Path9.AddPolygon(Segment9)

        Path10.StartFigure()
        Path10.AddPolygon(Segment10)

        Path11.StartFigure()
        Path11.AddPolygon(Segment11)

        Path12.StartFigure()
        Path12.AddPolygon(Segment12)

        Path13.StartFigure()
        Path13.AddPolygon(Segment13)

        Path14.StartFigure()
        Path14.AddPolygon(Segment14)

        Path15.StartFigure()
        Path15.AddPolygon(Segment15)

    End Sub

    ''' <summary>
    ''' Only the ATE300 and ATT300 Gamme values can show any of the twelve PictureLCD boxes. Any
    ''' exception in the body, such as an index past the end of NG.Capteur, is swallowed. Boxes
    ''' already updated before the failure keep their new state, and the rest keep their old one.
    ''' </summary>
    Private Sub Show_or_Not()

        Try

            ' VB's Or evaluates both comparisons. That is harmless here because neither has side
            ' effects.
            If NG.Gamme = Classe_300.Struct_Gamme.Classe_ATE300 Or NG.Gamme = Classe_300.Struct_Gamme.Classe_ATT300 Then

                'LCCETON
                Dim k As Int32 = 0

                ' This searches for the first entry whose adresse is &H320 but stops at the last
                ' index even without a match. If the array is empty, NG.Capteur(0) throws at once
                ' and nothing below runs.
                While NG.Capteur(k).adresse <> &H320 And k < NG.Capteur.Length - 1
                    k += 1
                End While

                'on test le premier element 
                'si l'element est Lcceton
                If NG.Capteur(k).value < 22 Then
                    ' Each of the three consecutive entries from k controls one group of four
                    ' boxes. A value of 21 hides the group, while 22 or more shows it.
                    PictureLCD1.Visible = False
                    PictureLCD2.Visible = False
                    PictureLCD3.Visible = False
                    PictureLCD4.Visible = False
                Else
                    PictureLCD1.Visible = True
                    PictureLCD2.Visible = True
                    PictureLCD3.Visible = True
                    PictureLCD4.Visible = True
                End If

                'on test le deuxieme
                'si l'element est Lcceton
                If NG.Capteur(k + 1).value < 22 Then
                    ' k + 1 and k + 2 are not bounds-checked. If the &H320 entry is one of the
                    ' last two, the read throws and the remaining groups are left as they were.
                    PictureLCD5.Visible = False
                    PictureLCD6.Visible = False
                    PictureLCD7.Visible = False
                    PictureLCD8.Visible = False
                Else
                    PictureLCD5.Visible = True
                    PictureLCD6.Visible = True
                    PictureLCD7.Visible = True
                    PictureLCD8.Visible = True
                End If

                'on test le troisieme
                'si l'element est Lcceton
                If NG.Capteur(k + 2).value < 22 Then
                    PictureLCD9.Visible = False
                    PictureLCD10.Visible = False
                    PictureLCD11.Visible = False
                    PictureLCD12.Visible = False
                Else
                    PictureLCD9.Visible = True
                    PictureLCD10.Visible = True
                    PictureLCD11.Visible = True
                    PictureLCD12.Visible = True
                End If
            Else

                'ou si l'ensemble des Cards suivant n'existe pas uh pas la peine de les afficher
                PictureLCD1.Visible = False
                ' Outside those two Gamme values all twelve boxes are hidden, whatever the Capteur
                ' entries hold.
                PictureLCD2.Visible = False
                PictureLCD3.Visible = False
                PictureLCD4.Visible = False
                PictureLCD5.Visible = False
                PictureLCD6.Visible = False
                PictureLCD7.Visible = False
                PictureLCD8.Visible = False
                PictureLCD9.Visible = False
                PictureLCD10.Visible = False
                PictureLCD11.Visible = False
                PictureLCD12.Visible = False
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Saves through NG.Quick_Write_XML into MyDataBaseFile under a name the user confirms in an
    ''' MSG input box. A success message appears only when the write reports True.
    ''' </summary>
    Private Sub MenuSaveProfil_Click(ByVal sender As Object, _
                                     ByVal e As EventArgs) Handles MenuSaveProfil.Click

        ' An empty NG.Designation ends the handler before any prompt, so nothing is saved.
        If NG.Designation = "" Then Exit Sub

        'si label contien du texte
        Dim Result As String
        Dim Popup As New MSG()

        ' Now() is converted to its string form and offered as the default name, so pressing
        ' confirm without typing saves under the current date and time.
        Result = Now()

        ' The localized prompt and title come from the Resource manager by key. Result is passed
        ' as the initial text, and a False return skips the save without a message.
        If Popup.MyInpubox_Make(Me, Resource, _
                                CStr(Resource.GetObject("Txt_Frm_ConfirmSaveProfil")), _
                                CStr(Resource.GetObject("Txt_DLL_Confirmation")), _
                                Result) Then

            ' The name actually used is read back from Popup.p_STR, which replaces the timestamp
            ' default.
            Result = Popup.p_STR

            ' A False result from the write shows nothing, so a failed save is silent here.
            If NG.Quick_Write_XML(MyDataBaseFile, Result) Then
                MsgBox(Resource.GetObject("Txt_Frm_ProfilSave"), _
                       MsgBoxStyle.SystemModal, _
                       Resource.GetObject("Txt_DLL_Confirmation"))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Loading is delegated entirely to Open_Profile, with no check of NG.Designation first.
    ''' </summary>
    Private Sub MenuOpenProfil_Click(ByVal sender As Object, _
                                      ByVal e As EventArgs) Handles MenuOpenProfil.Click

        Open_Profile()

    End Sub

#Region " Variable "



#End Region 'Variable

#Region " Windows Form Designer generated code "


#End Region 'Windows Form Designer generated code


End Class 'Main_Frm
