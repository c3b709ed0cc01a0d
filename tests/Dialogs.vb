' Answers the modal windows of a test from a Windows Forms timer, which still ticks inside a
' modal loop. Each step is handed the form on top and gives back what to do there, or Nothing
' to wait for the next tick. Mono does not tick a timer again while its Tick runs, so a new
' timer takes the steps after one before that one runs: a dialog it opens goes to the next step.
Module Dialogs
    Sub Answer(steps As IEnumerable(Of Func(Of Form, Action)))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim act As Action = steps.First()(Application.OpenForms(Application.OpenForms.Count - 1))
                                   If act Is Nothing Then Return
                                   timer.Dispose()
                                   If steps.Count > 1 Then Answer(steps.Skip(1))
                                   act()
                               End Sub
        timer.Start()
    End Sub

    ' Mono's folder dialog: picks a folder under Personal and clicks OK.
    Function PickFolder(name As String) As Func(Of Form, Action)
        Return Function(f) If(f.Text <> "Browse For Folder", Nothing,
            Sub()
                Dim tree As TreeView = f.Controls.OfType(Of TreeView).First()
                Dim personal As TreeNode = tree.Nodes(0).Nodes(0)
                personal.Expand()
                tree.SelectedNode = personal.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
                f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
            End Sub)
    End Function

    Function Reply(answer As DialogResult) As Func(Of Form, Action)
        Return Function(f) If(f.GetType().Name <> "MessageBoxForm", Nothing, Sub() f.DialogResult = answer)
    End Function

    Function InEditor(act As Action(Of frmChannelEditor)) As Func(Of Form, Action)
        Return Function(f) If(TypeOf f Is frmChannelEditor, Sub() act(f), Nothing)
    End Function

    ' Types a value into a cell as a user does, then moves to the row's first cell.
    Sub Edit(editor As frmChannelEditor, column As Integer, row As Integer, value As String)
        editor.Grid.CurrentCell = editor.Grid(column, row)
        editor.Grid.BeginEdit(True)
        editor.Grid.EditingControl.Text = value
        editor.Grid.EndEdit()
        editor.Grid.CurrentCell = editor.Grid(0, row)
    End Sub
End Module
