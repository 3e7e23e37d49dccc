' Checks a user name and registration code against a code derived from the number in TextBox22 and
' the name, stores an accepted pair under HKEY_LOCAL_MACHINE, and builds the draw result text that
' Form2 shows. The PictureBox7 handler limits attempts, validates input and calls checkreg, which
' accepts either of two code forms. Timer5 repeats the same derivation but accepts only the "c"
' form. Both set checkregday: year*10000+month*100 on success, with the day added otherwise. The
' DataGridView2 handler turns the grid rows into the text of Form2.Label1.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim regok1 As Boolean
    Dim regoktome As Boolean
    ''' <summary>
    ''' Counts clicks on PictureBox7 for the form's lifetime and is never reset here. It is raised
    ''' before any validation, so empty-field attempts count too, and the fourth and every later
    ''' click are refused.
    ''' </summary>
    Private zccs As Integer

    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
        Try
            zccs = zccs + 1
            If zccs > 3 Then
                MsgBox("注册次数过于频繁，请稍后再试。", MsgBoxStyle.Information, "提示信息")
                Exit Sub
            End If
            If Trim(TextBox23.Text) = "" Then
                MsgBox("请输入使用人名称", MsgBoxStyle.Information, "提示信息")
                TextBox23.Focus()
                Exit Sub
            End If
            If Trim(TextBox21.Text) = "" Then
                MsgBox("注册码不能为空，请检查！", MsgBoxStyle.Information, "提示信息")
                TextBox21.Focus()
                Exit Sub
            End If

            ' checkreg also reads TextBox22, so a non-numeric value there makes registration fail
            ' with the same message.
            If checkreg() = False Then
                MsgBox("注册信息输入错误，请核对" & vbCrLf & "使用人及注册码信息是否正确。", MsgBoxStyle.Information, "注册提示")
                Exit Sub
            End If

            Dim regkey As Microsoft.Win32.RegistryKey '定义注册表

            ' The key is opened writable, or created when absent, and both branches then write the
            ' same four values.
            regkey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\randselect\all", True)
            If regkey Is Nothing Then
                regkey = My.Computer.Registry.LocalMachine.CreateSubKey("Software\randselect\all")
                regkey.SetValue("sysname", "随机抽选系统")
                regkey.SetValue("version", My.Application.Info.Version.ToString)
                regkey.SetValue("username", Trim(TextBox23.Text))
                regkey.SetValue("regcode", Trim(TextBox21.Text))
            Else
                regkey.SetValue("sysname", "随机抽选系统")
                regkey.SetValue("version", My.Application.Info.Version.ToString)
                regkey.SetValue("username", Trim(TextBox23.Text))
                regkey.SetValue("regcode", Trim(TextBox21.Text))
            End If
            My.Computer.Registry.CurrentUser.Close()
            Label55.Text = TextBox23.Text
            Label48.Visible = False

            ' On success the day digits stay zero, which matches the success value Timer5 sets.
            checkregday = Now.Year * 10000 + Now.Month * 100
            MsgBox("注册成功，谢谢你的支持！", MsgBoxStyle.Information, "提示信息")
            GroupBox5.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the entered code equals either the plain eight-character code or "c"
    ''' followed by sh1 of it. Otherwise it keeps the default False, and any exception also gives
    ''' False.
    ''' </summary>
    Function checkreg() As Boolean
        Try
            ' Converting the text to Long throws on non-numeric input, and the Catch turns that
            ' into False.
            Dim password As Long = Trim(TextBox22.Text)  '注册码 
            Dim username As String = Trim(TextBox23.Text)   '使用人 
            Dim reg As String = Trim(TextBox21.Text)   '输入的注册码
            Dim regcode As String                '计算结果 
            Dim bx As Boolean = False '是否成功
            Dim i As Integer
            i = 0
            ' For each character, the number is halved, 10000000 is added when the half is below
            ' that, and the character's UTF-16 code is added. CLng rounds halves to even. An empty
            ' name skips the loop. Example: a start value of 0 and the name "A" give 0+10000000,
            ' then +65, which is 10000065.
            For i = 1 To Len(username)
                If password / 2 < 10000000 Then
                    password = CLng(password / 2 + 10000000)
                Else
                    password = CLng(password / 2)
                End If
                password = password + AscW(Mid(username, i, 1))
            Next
            ' Str puts a leading space before positive numbers, and Trim removes it. For 10000065
            ' this takes "100" from the left and "00065" from the right, giving "10000065".
            regcode = Strings.Left(Trim(Str(password)), 3) + Strings.Right(Trim(Str(password)), 5)
            If regcode = reg Then
                checkreg = True
            End If
            regok1 = False
            regoktome = True
            ' For "10000065", sh1 gives "65100000", so "c65100000" is also accepted.
            regcode = "c" + sh1(regcode)
            If regcode = reg Then
                checkreg = True
            End If
            regok1 = False
            regoktome = True
        Catch ex As Exception
            checkreg = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the last two characters followed by the first six. For an eight-character input this
    ''' rotates it right by two.
    ''' </summary>
    Private Function sh1(ByVal s As String)
        sh1 = ""
        Try
            sh1 = Strings.Right(s, 2) + Strings.Left(s, 6)
        Catch ex As Exception
            sh1 = ""
        End Try
    End Function

    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        ' Disabling the timer first makes the check run only once for each time the timer is
        ' enabled.
        Timer5.Enabled = False
        Dim password As Long               '注册码 
        Dim username As String             '使用人 
        Dim reg As String                  '输入的注册码 
        Dim regcode As String              '暂存计算结果 
        Dim bx As Boolean                  '是否成功注册 
        Dim i As Integer
        ' The default value includes the day. Only a code that matches the "c" form clears it
        ' below.
        checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day
        bx = False
        Try
            password = Trim(TextBox22.Text)
            username = Trim(TextBox23.Text)
            reg = Trim(TextBox21.Text)
            i = 0
            For i = 1 To Len(username)
                If password / 2 < 10000000 Then
                    password = CLng(password / 2 + 10000000)
                Else
                    password = CLng(password / 2)
                End If
                password = password + AscW(Mid(username, i, 1))
            Next
            regcode = Strings.Left(Trim(Str(password)), 3) + Strings.Right(Trim(Str(password)), 5)
            regcode = "c" + sh1(regcode)
            If regcode = reg Then
                checkregday = Now.Year * 10000 + Now.Month * 100
            End If
        Catch ex As Exception
            checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day
        End Try

    End Sub


    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        GroupBox5.Visible = False
    End Sub

    Private Sub Label49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label49.Click
        Try
            System.Diagnostics.Process.Start("http://shop.example/item.htm?id=1000001")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        ' Shows the display form and hides this one. Form2's Escape key and PictureBox4 reverse
        ' this.
        Form2.Visible = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole result text from every row on each addition and each value set, since
    ''' Mono adds a row before it sets its values; a row whose value is not set yet is passed over.
    ''' Rows with "-" in cell 1 are left out.
    ''' </summary>
    Private Sub DataGridView2_RowsAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView2.RowsAdded, DataGridView2.CellValueChanged
        Dim ms As String = ""
        For i As Integer = 0 To Me.DataGridView2.Rows.Count - 1
            If Me.DataGridView2.Rows(i).Cells(2).Value Is Nothing Then Continue For
            ' A non-empty group value other than "-" gives one "第n组：value" line per row.
            If (Me.DataGridView2.Rows(i).Cells(1).Value.ToString() <> "" And Me.DataGridView2.Rows(i).Cells(1).Value.ToString() <> "-") Then
                If ms = "" Then
                    ms = "第" & Me.DataGridView2.Rows(i).Cells(1).Value.ToString() & "组：" & Me.DataGridView2.Rows(i).Cells(2).Value.ToString()
                Else
                    ms = ms & vbCrLf & "第" & Me.DataGridView2.Rows(i).Cells(1).Value.ToString() & "组：" & Me.DataGridView2.Rows(i).Cells(2).Value.ToString()
                End If
            ElseIf Me.DataGridView2.Rows(i).Cells(1).Value.ToString() = "" Then
                If ms = "" Then
                    ms = Me.DataGridView2.Rows(i).Cells(2).Value.ToString()
                Else
                    ' Rows with no group after the first are joined by line breaks, or by a
                    ' full-width comma when CheckBox3 is checked.
                    If CheckBox3.Checked = False Then
                        ms = ms & vbCrLf & Me.DataGridView2.Rows(i).Cells(2).Value.ToString()
                    Else
                        ms = ms & "，" & Me.DataGridView2.Rows(i).Cells(2).Value.ToString()
                    End If
                End If
            End If
        Next
        ' The label text is replaced as a whole each time, so removed or changed rows are
        ' reflected on the next event.
        Form2.Label1.Text = ms
    End Sub


End Class
