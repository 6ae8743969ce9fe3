''' <summary>
''' For the forms whose sources hold no InitializeComponent (RecordEditorForm5, RecordEditForm2):
''' makes every control field the form's code uses that is still empty (its WithEvents property, so
''' Handles clauses bind), puts the tab pages in the main tab control (or in the inner one named for
''' them) and every other control without a parent in one scrolling panel above the tabs.
''' </summary>
Friend Module MissingDesigners

    Friend Sub MakeControls(ByVal form As System.Windows.Forms.Form, ByVal components As System.ComponentModel.IContainer, ByVal mainTabsName As String, Optional ByVal innerTabsName As String = Nothing, Optional ByVal innerPageNames() As String = Nothing)
        Dim campos = form.GetType().GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly).Where(Function(p) p.CanWrite AndAlso p.GetIndexParameters().Length = 0 AndAlso GetType(System.ComponentModel.Component).IsAssignableFrom(p.PropertyType)).ToList()
        For Each campo In campos
            If campo.GetValue(form, Nothing) Is Nothing Then
                campo.SetValue(form, If(campo.PropertyType Is GetType(System.Windows.Forms.ImageList), New System.Windows.Forms.ImageList(components), Activator.CreateInstance(campo.PropertyType)), Nothing)
            End If
        Next
        Dim mainTabs = CType(campos.First(Function(p) p.Name = mainTabsName).GetValue(form, Nothing), System.Windows.Forms.TabControl)
        Dim painel As New System.Windows.Forms.FlowLayoutPanel() With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 200, .AutoScroll = True}
        For Each campo In campos
            Dim controle = TryCast(campo.GetValue(form, Nothing), System.Windows.Forms.Control)
            If controle Is Nothing OrElse controle Is mainTabs OrElse controle.Parent IsNot Nothing Then Continue For
            If TypeOf controle Is System.Windows.Forms.TabPage Then
                If innerPageNames IsNot Nothing AndAlso innerPageNames.Contains(campo.Name) Then CType(campos.First(Function(p) p.Name = innerTabsName).GetValue(form, Nothing), System.Windows.Forms.TabControl).TabPages.Add(CType(controle, System.Windows.Forms.TabPage)) Else mainTabs.TabPages.Add(CType(controle, System.Windows.Forms.TabPage))
            Else
                painel.Controls.Add(controle)
            End If
        Next
        mainTabs.Dock = System.Windows.Forms.DockStyle.Fill
        form.Controls.Add(mainTabs)
        form.Controls.Add(painel)
        form.ClientSize = New System.Drawing.Size(800, 560)
        form.Name = form.GetType().Name
    End Sub

End Module
