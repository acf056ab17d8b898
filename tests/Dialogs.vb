<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal forms (tools, message boxes, file dialogs) that open while an action runs,
''' as a user would, from a timer that ticks inside their message loop.
''' </summary>
Module Dialogs
    ''' <summary>
    ''' Runs act and hands each form that opens meanwhile to the next of answers, which must close
    ''' it. A form past the last answer is closed and fails the call, so no test waits for ever.
    ''' </summary>
    Sub WithDialogs(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim extra As New List(Of String)
        Dim n As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If Not f.Visible OrElse Not seen.Add(f) Then Continue For
                                   If n < answers.Length Then
                                       n += 1
                                       answers(n - 1)(f)
                                   Else
                                       extra.Add(f.GetType().Name & ": " & MessageText(f))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Assert.Empty(extra)
    End Sub

    ''' <summary>An answer that adds the message box's text to messages and closes it.</summary>
    Function Into(ByVal messages As List(Of String)) As Action(Of Form)
        Return Sub(box)
                   messages.Add(MessageText(box))
                   box.Close()
               End Sub
    End Function

    ''' <summary>The message of a message box's form under Mono, else the form's caption.</summary>
    Function MessageText(ByVal f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    ''' <summary>Answers a save dialog with its Save button, taking the file name set on it before.</summary>
    Sub ClickSave(ByVal dialogForm As Form)
        dialogForm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
    End Sub
End Module
