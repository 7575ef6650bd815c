Namespace NorreLio.PalladiumEnterprise
Friend Module mModulePanels
    ''' <summary>
    ''' Opens the form a module panel's menu or report item names in its Tag. The form is found by
    ''' name in this program, as the landing page finds the panels; a form that is not part of the
    ''' program yet is named in a message. The arguments go to the form's constructor.
    ''' </summary>
    Friend Sub OpenModuleForm(ByVal strForm As String, ByVal ParamArray args() As Object)
        Dim t As Type = GetType(mModulePanels).Assembly.GetType("NorreLio.PalladiumEnterprise." & strForm)
        If t Is Nothing OrElse Not GetType(Form).IsAssignableFrom(t) Then
            MsgBox(strForm & " is not available in this version.", MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        CType(Activator.CreateInstance(t, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, args, Nothing), Form).Show()
    End Sub
End Module
End Namespace
