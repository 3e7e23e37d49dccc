<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the program's forms on a thread of the test's own, answering its dialogs.</summary>
Module Ui
    ''' <summary>Runs body on a new thread, so that My.Forms hands it new forms, and rethrows its failure.</summary>
    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              body()
                                          Catch ex As Exception
                                              failure = ex
                                          Finally
                                              For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                  f.Dispose()
                                              Next
                                          End Try
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>A new Form1, shown as on a new install: default settings, and Timer3 and Timer5 have run.</summary>
    Function ShowForm1(Optional ByVal launchesLeft As Integer = 15) As Form1
        randselect.My.Settings.Reset()
        randselect.My.Settings.cs = launchesLeft
        Dim f As Form1 = randselect.My.Forms.Form1
        f.Show()
        WaitFor(Function() Not f.Timer3.Enabled And Not f.Timer5.Enabled)
        Return f
    End Function

    ''' <summary>Starts the program as its Main does, on new default settings; once Form1 has loaded, runs action on it and closes it.</summary>
    Sub RunProgram(ByVal action As Action(Of Form1))
        randselect.My.Settings.Reset()
        Dim timer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form1 = Application.OpenForms.OfType(Of Form1).FirstOrDefault()
                                   If f Is Nothing OrElse Not f.Visible OrElse f.Timer5.Enabled Then Exit Sub
                                   timer.Stop()
                                   action(f)
                                   f.Close()
                               End Sub
        randselect.My.Application.Run(New String() {})
    End Sub

    ''' <summary>Pumps messages until done holds, for five seconds at most, and asserts it.</summary>
    Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        While Not done() And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Assert.True(done())
    End Sub

    ''' <summary>Runs action, closing each message box it shows with result; returns their texts, a line each.</summary>
    Function Answer(ByVal action As Action, Optional ByVal result As DialogResult = DialogResult.OK) As String
        Dim texts As String = ""
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm" AndAlso o.Visible).ToList()
                                       texts &= box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box).ToString() & vbLf
                                       box.DialogResult = result
                                   Next
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return texts
    End Function

    ''' <summary>Calls a control's protected On-method, as the event it raises would.</summary>
    Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>Presses a key on a form.</summary>
    Sub Key(ByVal target As Form, ByVal c As Char)
        Raise(target, "OnKeyPress", New KeyPressEventArgs(c))
    End Sub

    ''' <summary>Writes text to a new file and picks it in Button1's file dialog.</summary>
    Sub Import(ByVal f As Form1, ByVal text As String)
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, text)
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.OpenFileDialog1)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim fileName As ComboBox = field("fileNameComboBox")
                                   If fileName.Visible Then
                                       timer.Stop()
                                       fileName.Text = path
                                       CType(field("openSaveButton"), Button).PerformClick()
                                   End If
                               End Sub
        timer.Start()
        f.Button1.PerformClick()
        timer.Dispose()
    End Sub
End Module
