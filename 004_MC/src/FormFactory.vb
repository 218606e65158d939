Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' Makes the screen a menu entry names (sys_right.formName, e.g. "MC.FrmIcOperateFK"): the class
''' of that full name in the program or in a connector it references, made with its parameterless
''' constructor. Nothing when no class of that name is a screen.
''' </summary>
Public NotInheritable Class FormFactory

    Public Shared Function CreateNewForm(ByVal formName As String) As DockContent
        For Each asm As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim t As Type = asm.GetType(formName.Trim, False, True)
            If t IsNot Nothing AndAlso GetType(DockContent).IsAssignableFrom(t) AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                Return CType(Activator.CreateInstance(t), DockContent)
            End If
        Next
        Return Nothing
    End Function

End Class
