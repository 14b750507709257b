''' <summary>
''' Runs an action that shows a message box on this thread, answers it (or closes it) once it is
''' up, and returns the box's caption and text (Nothing when no box was shown).
''' </summary>
Friend Module Helpers
    Function CloseMessageBox(ByVal action As Action, Optional ByVal Answer As DialogResult = DialogResult.None) As String
        Dim Shown As String = Nothing
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.GetType.Name.Contains("MessageBox") Then
                                            Dim Field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            Shown = f.Text & "|" & If(Field Is Nothing, "", Field.GetValue(f))
                                            Dim Choice = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer.ToString)
                                            If Choice Is Nothing Then f.Close() Else Choice.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        Closer.Start()
        action()
        Closer.Dispose()
        Return Shown
    End Function

    ''' <summary>
    ''' Lets this thread's message loop run for a while, so that form timers tick.
    ''' </summary>
    Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Clicks a control as a user does, through its Click event.
    ''' </summary>
    Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Shows a page inside a shown window and makes it Define.fr, as FrmMain does.
    ''' </summary>
    Function ShowPage(ByVal Page As Form) As Form
        Dim Host As New Form
        Page.TopLevel = False
        Host.Controls.Add(Page)
        Host.Show()
        fr = Page
        Page.Show()
        Return Host
    End Function
End Module
