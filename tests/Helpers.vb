''' <summary>
''' Runs an action that shows dialogs on this thread, answers each once it is up with the next of
''' Answers (a message box is closed when none is left) and returns what each showed, one line a
''' dialog: its caption and text (Nothing when no dialog was shown).
''' </summary>
Friend Module Helpers
    Function CloseMessageBox(ByVal action As Action, ByVal ParamArray Answers() As DialogResult) As String
        Dim Shown As String = Nothing
        Dim Count As Integer = 0
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.Modal And f.Visible Then
                                            Dim Field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            Shown &= If(Shown Is Nothing, "", vbLf) & f.Text & "|" & If(Field Is Nothing, String.Join(" ", f.Controls.OfType(Of Label).Select(Function(l) l.Text)), Field.GetValue(f))
                                            Dim Answer As DialogResult = If(Count < Answers.Length, Answers(Count), DialogResult.None)
                                            Count += 1
                                            Dim Choice = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer.ToString Or (Answer <> DialogResult.None And b.DialogResult = Answer))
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
