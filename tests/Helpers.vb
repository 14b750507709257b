''' <summary>
''' Runs an action that shows a message box on this thread, closes the box once it is up, and
''' returns the box's caption and text (Nothing when no box was shown).
''' </summary>
Friend Module Helpers
    Function CloseMessageBox(ByVal action As Action) As String
        Dim Shown As String = Nothing
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.GetType.Name.Contains("MessageBox") Then
                                            Dim Field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            Shown = f.Text & "|" & If(Field Is Nothing, "", Field.GetValue(f))
                                            f.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        Closer.Start()
        action()
        Closer.Dispose()
        Return Shown
    End Function
End Module
