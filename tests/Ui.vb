''' <summary>
''' Drives the program's windows as a user would: the form is shown, buttons are clicked, and each
''' modal dialog that opens is answered by a Windows Forms timer that runs inside the dialog's loop.
''' </summary>
Module Ui
    ''' <summary>Shows a new main window in the start folder, where the data files lie.</summary>
    Function Start() As P21CREATE.Form1
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Dim f As New P21CREATE.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function Find(Of T As Control)(parent As Control, name As String) As T
        Return Descendants(Of T)(parent).First(Function(c) c.Name = name)
    End Function

    Function Items(list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    ''' <summary>
    ''' Runs act, answering the modal dialogs that open meanwhile, in order. A dialog beyond the
    ''' answers, an answer that fails, or a dialog still open 3 seconds after its answer, is closed
    ''' and fails the test.
    ''' </summary>
    Sub Answering(act As Action, ParamArray answers As Action(Of Form)())
        Dim answered As New List(Of Form)
        Dim n, waited As Integer
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                answered.RemoveAll(Function(d) Not d.Visible)
                waited = If(answered.Count = 0, 0, waited + 1)
                If waited > 60 Then
                    If failure Is Nothing Then failure = New Exception("dialog still open: " & answered(0).Text)
                    answered(0).Close()
                End If
                Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(d) d.Modal AndAlso d.Visible AndAlso Not answered.Contains(d))
                If dialog Is Nothing Then Return
                answered.Add(dialog)
                n += 1
                Try
                    If n > answers.Length Then Throw New Exception("unexpected dialog " & dialog.Text)
                    answers(n - 1)(dialog)
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                    dialog.Close()
                End Try
            End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw failure
        Assert.Equal(answers.Length, n)
    End Sub

    Function Descendants(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) Descendants(Of T)(c).Concat(If(TypeOf c Is T, {CType(c, T)}, {})))
    End Function

    ''' <summary>Clicks the dialog's button that shows text.</summary>
    Sub Press(dialog As Form, text As String)
        Descendants(Of Button)(dialog).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Answers a message box with a button, after checking that it says message.</summary>
    Function Reply(message As String, button As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim shown = dialog.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                       Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(dialog)))
                   Assert.Contains(shown, Function(s) s IsNot Nothing AndAlso s.Contains(message))
                   Press(dialog, button)
               End Sub
    End Function

    ''' <summary>Types a path into an open or save dialog and accepts it.</summary>
    Function PickFile(path As String) As Action(Of Form)
        Return Sub(dialog)
                   Descendants(Of ComboBox)(dialog).First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   CType(dialog.AcceptButton, Button).PerformClick()
               End Sub
    End Function
End Module
