Namespace NorreLio.PalladiumEnterprise
Friend Module mModulePanels
    ''' <summary>
    ''' Opens the form a module panel's menu or report item names in its Tag. The form is found by
    ''' name in this program, as the landing page finds the panels; a form that is not part of the
    ''' program is named in a message. The arguments go to the form's constructor.
    ''' </summary>
    Friend Sub OpenModuleForm(ByVal strForm As String, ByVal ParamArray args() As Object)
        Dim t As Type = GetType(mModulePanels).Assembly.GetType("NorreLio.PalladiumEnterprise." & strForm)
        If t Is Nothing OrElse Not GetType(Form).IsAssignableFrom(t) Then
            MsgBox(strForm & " is not available in this version.", MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ' A report item names the report's setup dialog (frmRptXSetup or frmRptXSet); the report's
        ' viewer (frmRptX) holds that dialog as its OptionsForm and shows it when it loads, so the
        ' viewer is what opens.
        For Each strSuffix As String In {"Setup", "Set"}
            If Not strForm.EndsWith(strSuffix, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim viewer As Type = t.Assembly.GetType("NorreLio.PalladiumEnterprise." & strForm.Substring(0, strForm.Length - strSuffix.Length))
            Dim fld As Reflection.FieldInfo = If(viewer Is Nothing, Nothing, viewer.GetField("OptionsForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public))
            If fld IsNot Nothing AndAlso fld.FieldType Is t Then
                t = viewer
                Exit For
            End If
        Next
        ' A form whose constructor takes only optional values opens with their defaults, as New does.
        If args.Length = 0 AndAlso t.GetConstructor(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, Type.EmptyTypes, Nothing) Is Nothing Then
            Dim ctor As Reflection.ConstructorInfo = t.GetConstructors(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).FirstOrDefault(Function(c) c.GetParameters().All(Function(p) p.IsOptional))
            If ctor IsNot Nothing Then args = ctor.GetParameters().Select(Function(p) p.DefaultValue).ToArray()
        End If
        CType(Activator.CreateInstance(t, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, args, Nothing), Form).Show()
    End Sub
End Module
End Namespace
