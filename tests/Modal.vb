<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs code that opens modal forms or message boxes without waiting on them: a timer on the
''' test's thread fires inside the modal loop, reads the texts of each form that opened, hands the
''' form to the test and closes it.
''' </summary>
Friend Module Modal

    Function Run(action As Action, Optional handle As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.Visible AndAlso seen.Add(f) Then
                            texts.Add(AllText(f))
                            If handle IsNot Nothing Then handle(f)
                            If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    Function AllText(c As Control) As String
        ' Mono's message box draws its text itself and keeps it in a private field.
        Dim message = c.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return c.Text & vbLf & If(message?.GetValue(c), "") & vbLf & String.Join(vbLf, c.Controls.Cast(Of Control)().Select(Function(x) AllText(x)))
    End Function

    Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

End Module
