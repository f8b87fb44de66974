<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program as its users start it: Sub Main on a thread of its own, in a folder of the
' test's. The tests reach its form and dialogs through Application.OpenForms.
Module Gui

    Private ui As Thread
    Private main As Form

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function Start(ByVal folder As String) As Form
        Directory.SetCurrentDirectory(folder)
        ui = New Thread(AddressOf Global.MusepaxxGUI.MusepaxxGUI.Main)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        main = WaitForForm(Nothing)
        ' The Load handler has run once the form's thread takes a call.
        main.Invoke(New Action(Sub() Application.DoEvents()))
        Return main
    End Function

    ' Closes the window, so that Sub Main ends.
    Sub Close()
        If ui IsNot Nothing AndAlso ui.IsAlive Then main.Invoke(New Action(AddressOf main.Close))
        ui.Join()
    End Sub

    Function Field(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ' Does what the user does on the form, waits for the dialog that it opens, types the file name
    ' or picks the folder of that name (if any) and presses the dialog's button, then waits for the
    ' form's handler to end.
    Sub Answer(ByVal form As Form, ByVal act As Action, ByVal fileName As String, ByVal press As String)
        Dim done As IAsyncResult = form.BeginInvoke(act)
        Dim dialog As Form = WaitForForm(form)
        dialog.Invoke(New Action(Sub()
                                     For Each c As Control In All(dialog)
                                         If fileName IsNot Nothing AndAlso c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = fileName
                                         If fileName IsNot Nothing AndAlso TypeOf c Is TreeView Then
                                             For Each n As TreeNode In CType(c, TreeView).Nodes(0).Nodes
                                                 If n.Text = fileName Then CType(c, TreeView).SelectedNode = n
                                             Next
                                         End If
                                     Next
                                     For Each c As Control In All(dialog)
                                         If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = press Then CType(c, Button).PerformClick() : Exit For
                                     Next
                                 End Sub))
        form.EndInvoke(done)
    End Sub

    Sub Click(ByVal form As Form, ByVal button As String, ByVal fileName As String, ByVal press As String)
        Answer(form, AddressOf CType(Field(form, button), Button).PerformClick, fileName, press)
    End Sub

    ' Drops the files on the list the way the window system hands a drop to it.
    Sub Drop(ByVal form As Form, ByVal ParamArray files As String())
        Dim list As Control = Field(form, "lbFiles")
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        form.Invoke(New Action(Sub() GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {e})))
    End Sub

    Private Function All(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(All(c))
        Next
        Return found
    End Function

    Private Function WaitForForm(ByVal other As Form) As Form
        For i As Integer = 1 To 300
            For Each f As Form In Application.OpenForms
                If f IsNot other AndAlso f.Visible Then Return f
            Next
            Thread.Sleep(100)
        Next
        Throw New TimeoutException("no window opened")
    End Function

End Module
