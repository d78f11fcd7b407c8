''' <summary>
''' Looks up a property on a control by name using reflection, and turns the trailing digits of a
''' control's name into an integer index.
''' </summary>
Public Module WindowModules

    Public Function FindControl(ByVal Owner As Windows.Forms.Control, ByVal name As String) As Object
        Dim p As System.Reflection.PropertyInfo
        Dim t As Type = Owner.GetType()
        Dim flags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.DeclaredOnly Or System.Reflection.BindingFlags.Instance Or _
                                                      System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic

        ' DeclaredOnly searches only properties declared on the runtime type itself, so inherited
        ' properties are not found and yield Nothing.
        p = t.GetProperty(name, flags)
        If Not p Is Nothing Then
            Return p.GetValue(Owner, Nothing)
        Else
            Return Nothing
        End If
    End Function

    Public Function GetTag(ByVal objControl As Windows.Forms.Control) As Integer
        Dim sControlName, sControlIndex As String
        Dim iControlIndex As Integer
        sControlName = objControl.Name
        sControlIndex = ""
        ' Moves digits off the end one at a time, so "txtName12" gives 12, while a name without
        ' trailing digits gives Val("") = 0.
        While IsNumeric(Right(sControlName, 1))
            sControlIndex = Right(sControlName, 1) & sControlIndex
            sControlName = Left(sControlName, Len(sControlName) - 1)
        End While
        iControlIndex = CInt(Val(sControlIndex))
        Return iControlIndex
    End Function
End Module
