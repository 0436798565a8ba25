<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs code that opens modal forms or message boxes without waiting on them: a timer on the
''' test's thread fires inside the modal loop, reads the texts of each form that opened since, hands the
''' form to the test and closes it.
''' </summary>
Friend Module Modal

    Function Run(action As Action, Optional handle As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim failure As Exception = Nothing
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)()) ' forms open before are not this run's
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.Visible AndAlso seen.Add(f) Then
                            texts.Add(AllText(f))
                            Try
                                If handle IsNot Nothing Then handle(f)
                            Catch ex As Exception
                                failure = If(failure, ex) ' thrown after the run: inside the timer it would open Mono's error dialog
                            End Try
                            If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        If failure IsNot Nothing Then Throw failure
        Return texts
    End Function

    Function AllText(c As Control) As String
        Return c.Text & vbLf & Message(c) & vbLf & String.Join(vbLf, c.Controls.Cast(Of Control)().Select(Function(x) AllText(x)))
    End Function

    ''' <summary>The text of a message box: Mono's draws it itself and keeps it in a private field.</summary>
    Function Message(c As Control) As String
        Return CStr(c.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(c))
    End Function

    ''' <summary>The message of the message box the action opens.</summary>
    Function MessageOf(action As Action) As String
        Dim text As String = ""
        Run(action, Sub(f) text &= Message(f))
        Return text
    End Function

    Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

End Module
