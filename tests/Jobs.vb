Public Class Jobs
    <Fact>
    Sub Start()
        Ui.Run(Sub()
                   Dim f = randselect.My.Forms.Form1
                   f.Show()
                   Application.DoEvents()
                   Assert.Equal("hello" & vbLf, Ui.Answer(Sub() MsgBox("hello")))
                   Assert.Equal(8, f.TextBox22.Text.Length)
               End Sub)
    End Sub
End Class
