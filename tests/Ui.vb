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
End Module
