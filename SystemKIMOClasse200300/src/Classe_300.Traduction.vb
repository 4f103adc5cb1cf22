' Translates a control's caption and its first child's captions from the tag number through
' ReadResx, with Traduc for the control text and Obj_Items rows for the children; any error is
' swallowed.
Partial Public Class Classe_300

    Public Sub Traduction(ByVal obj As Object)
        Try
            ' Tag 1402 reads Traduc entry 701, half the tag.
            If Val(obj.tag) = 1402 Then
                obj.text = ReadResx(Traduc(Val(obj.tag) / 2))
                GoTo Traduction_Suite
            End If
            If Val(obj.tag) <> 0 Then
                obj.text = ReadResx(Traduc(Val(obj.tag)))
                GoTo Traduction_Suite
            End If
        Catch Ex As Exception
            GoTo Traduction_Suite
        End Try
        ' A tag of zero or non-numeric skips the children.
        Exit Sub

Traduction_Suite:
        Try
            ' Only the first child's type decides which case runs.
            If obj.controls(0).GetType Is GetType(System.Windows.Forms.RadioButton) Then
                obj.controls(0).text = ReadResx(Obj_Items(Val(obj.tag), 0))
                obj.controls(1).text = ReadResx(Obj_Items(Val(obj.tag), 1))
                Exit Sub
            End If
        Catch Ex As Exception
        End Try
        Try
            If obj.controls(0).GetType Is GetType(System.Windows.Forms.CheckBox) Then
                obj.controls(0).text = ReadResx(Obj_Items(Val(obj.tag), 0))
                Exit Sub
            End If
        Catch Ex As Exception
        End Try
        Try
            If obj.controls(0).GetType Is GetType(System.Windows.Forms.ComboBox) Then
                ' An empty resource keeps the item; an index past the list's count throws, ending
                ' the loop silently.
                For N As Integer = 0 To 23
                    If ReadResx(Obj_Items(Val(obj.tag), N)) <> "" Then obj.controls(0).items(N) = ReadResx(Obj_Items(Val(obj.tag), N))
                Next
                Exit Sub
            End If
        Catch Ex As Exception
        End Try
    End Sub

End Class
