' Records each stopped draw on Form1 and logs the results. Button2_Click, also reached by Space
' through autodo, stops Timer1 and adds Label5's value as a numbered row in DataGridView2. It then
' removes that value from the pool: rystr with countxm1 when CheckBox1 is checked, otherwise szarr
' with countxm2, which the TextBox5 and TextBox6 handlers rebuild from a number range. The row's
' group column follows the shared curgroup, pregroup and curgroupgs state, which CheckBox3 sets up
' from the sizes typed into TextBox8. With CheckBox2 checked, Timer2 fires once to restart
' drawing, and writetologfile or writetologfilequietly turn the grid into a summary copied to the
' clipboard and appended to a daily log file.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trimmed copy of Label5's text, set just before the name removal loop and compared against
    ''' each rystr entry.
    ''' </summary>
    Private selectrystr As String

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Stopping Timer1 freezes Label5 on the drawn value. Button6 enabled with Button2 disabled
        ' is the exact state autodo checks before routing Enter to Button6_Click.
        Timer1.Enabled = False
        Button6.Enabled = True
        Button2.Enabled = False
        DataGridView2.Focus()

        ' With CheckBox2 checked, drawing continues by itself: Timer2_Tick turns itself off and
        ' re-enables Timer1 and Button2, so each stop is followed by one restart.
        If CheckBox2.Checked Then
            Timer2.Enabled = True
        End If

        ' CheckBox1 picks the pool: checked draws from the string list rystr counted by countxm1,
        ' unchecked from the integer range szarr counted by countxm2. Both branches fill the group
        ' column the same way.
        If CheckBox1.Checked Then
            Dim keptcount As Integer
            Dim i As Integer
            Dim keptrystr() As String
            Try
                ' An exhausted pool stops the auto-restart and returns before anything is
                ' recorded, so Timer1 stays off and Label9 keeps the last recorded value.
                If countxm1 = 0 Then
                    Timer2.Enabled = False
                    Exit Sub
                End If

                ' With one entry left, it is recorded but not removed, and countxm1 reaching 0
                ' makes the next press stop. Exit Sub here also skips the Label9 centring at the
                ' end of the method.
                If UBound(rystr) = 0 Then
                    ' TextBox1 holds the running draw number, and each recorded row takes the
                    ' incremented value as its first column.
                    TextBox1.Text = Trim(Str(CInt(Trim(TextBox1.Text)) + 1))

                    ' Group column: curgroup -1 means grouping is off and the column stays empty.
                    ' When curgroup equals pregroup, the row continues the open group with an
                    ' empty column. Otherwise, while groups remain, it opens group curgroup+1
                    ' (1-based), and rows past the last group get "-". For groupstr {"2","3"} the
                    ' rows get 1, "", 2, "", "", then "-".
                    If curgroup = -1 Then
                        DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                    ElseIf curgroup = pregroup Then
                        DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                        curgroupgs = curgroupgs + 1
                        ' When the group fills, pregroup takes curgroup before curgroup advances,
                        ' so the two differ and the next row opens a new group.
                        If curgroupgs = CInt(groupstr(curgroup)) Then
                            pregroup = curgroup
                            curgroup = curgroup + 1
                            curgroupgs = 1
                        End If
                    ElseIf curgroup <= UBound(groupstr) Then
                        ' Opening row of a new group. A group of size 1 is already full, so
                        ' curgroup advances at once while pregroup stays behind, and the next row
                        ' opens the following group.
                        DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
                        curgroupgs = 1
                        pregroup = curgroup
                        If curgroupgs = CInt(groupstr(curgroup)) Then
                            curgroup = curgroup + 1
                        End If
                    Else
                        DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
                    End If

                    countxm1 = countxm1 - 1
                    Label9.Text = Label5.Text
                    Exit Sub
                End If


                ' The copy is sized for exactly one removal, and only the first entry equal to the
                ' drawn name is skipped (keptcount < i after it). If none matches, the copy overruns
                ' keptrystr and the Catch shows the error with no row added.
                ReDim keptrystr(UBound(rystr) - 1)
                selectrystr = Trim(Label5.Text)
                For i = 0 To UBound(rystr)
                    If keptcount < i Or selectrystr <> rystr(i) Then
                        keptrystr(keptcount) = rystr(i)
                        keptcount = keptcount + 1
                    End If
                Next
                ' The shortened copy replaces rystr, so the drawn name cannot come up again, and
                ' countxm1 drops in step with its length.
                rystr = keptrystr
                countxm1 = countxm1 - 1
                TextBox1.Text = Trim(Str(CInt(Trim(TextBox1.Text)) + 1))

                ' Same group-column logic as the single-entry path above.
                If curgroup = -1 Then
                    DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                ElseIf curgroup = pregroup Then
                    DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                    curgroupgs = curgroupgs + 1
                    If curgroupgs = CInt(groupstr(curgroup)) Then
                        pregroup = curgroup
                        curgroup = curgroup + 1
                        curgroupgs = 1
                    End If
                ElseIf curgroup <= UBound(groupstr) Then
                    DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
                    curgroupgs = 1
                    pregroup = curgroup
                    If curgroupgs = CInt(groupstr(curgroup)) Then
                        curgroup = curgroup + 1
                    End If
                Else
                    DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
                End If


            Catch ex As Exception
                ' A non-numeric TextBox1 or group size is reported here, and steps already done,
                ' such as a replaced rystr or an added row, stay as they are.
                MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
            End Try

        Else
            Dim keptszarr() As Integer
            Dim keptcount As Integer
            Dim i As Integer

            Try
                ' Same exhaustion stop as the name branch, driven by countxm2, which the range
                ' handlers reset.
                If countxm2 = 0 Then
                    Timer2.Enabled = False
                    Exit Sub
                End If


                If UBound(szarr) = 0 Then
                    TextBox1.Text = Trim(Str(CInt(Trim(TextBox1.Text)) + 1))

                    If curgroup = -1 Then
                        DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                    ElseIf curgroup = pregroup Then
                        DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                        curgroupgs = curgroupgs + 1
                        If curgroupgs = CInt(groupstr(curgroup)) Then
                            pregroup = curgroup
                            curgroup = curgroup + 1
                            curgroupgs = 1
                        End If
                    ElseIf curgroup <= UBound(groupstr) Then
                        DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
                        curgroupgs = 1
                        pregroup = curgroup
                        If curgroupgs = CInt(groupstr(curgroup)) Then
                            curgroup = curgroup + 1
                        End If
                    Else
                        DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
                    End If

                    countxm2 = countxm2 - 1
                    Label9.Text = Label5.Text
                    Exit Sub
                End If

                ' Every entry equal to the drawn number is skipped. szarr as built by the range
                ' handlers holds each number once, so a number from the range removes exactly one
                ' entry: {5,6,7} with 6 drawn gives {5,7}.
                ReDim keptszarr(UBound(szarr) - 1)

                For i = 0 To UBound(szarr)
                    If CInt(Label5.Text) <> szarr(i) Then
                        keptszarr(keptcount) = szarr(i)
                        keptcount = keptcount + 1
                    End If
                Next

                szarr = keptszarr
                countxm2 = countxm2 - 1
                TextBox1.Text = Trim(Str(CInt(Trim(TextBox1.Text)) + 1))
                If curgroup = -1 Then
                    DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                ElseIf curgroup = pregroup Then
                    DataGridView2.Rows.Add(TextBox1.Text, "", Label5.Text)
                    curgroupgs = curgroupgs + 1
                    If curgroupgs = CInt(groupstr(curgroup)) Then
                        pregroup = curgroup
                        curgroup = curgroup + 1
                        curgroupgs = 1
                    End If
                ElseIf curgroup <= UBound(groupstr) Then
                    DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
                    curgroupgs = 1
                    pregroup = curgroup
                    If curgroupgs = CInt(groupstr(curgroup)) Then
                        curgroup = curgroup + 1
                    End If
                Else
                    DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
                End If


            Catch ex As Exception
                MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
            End Try

        End If
        ' Label9 shows the recorded value and is centred in Panel1: a panel width of 400 and a
        ' label width of 120 give Left 140.
        Label9.Text = Label5.Text
        Label9.Left = Me.SplitContainer2.Panel1.Width / 2 - Me.Label9.Width / 2
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Dim i As Integer

        Try
            ' The number pool is rebuilt only while CheckBox1 is unchecked. In name mode the range
            ' boxes have no effect.
            If CheckBox1.Checked = False Then

                If IsNumeric(TextBox5.Text) = False Then
                    ' Writing the default raises TextChanged again, so the nested call rebuilds
                    ' szarr from the corrected text before this call goes on and rebuilds it once
                    ' more.
                    TextBox5.Text = "1"
                End If

                ' checkregday is compared with today's date packed as Year*10000+Month*100+Day.
                ' Only on a match is the start clamped to at least 0.
                If checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day _
                    Then
                    If Int(TextBox5.Text) < 0 Then
                        TextBox5.Text = "0"
                    End If
                End If


                ' szarr gets one slot per number from start to end inclusive, and countxm2 gets
                ' the same count: 5 to 8 gives {5,6,7,8} and 4. Exceptions, such as a non-numeric
                ' TextBox6, are silently ignored.
                ReDim szarr(Int(TextBox6.Text) - Int(TextBox5.Text))
                countxm2 = 0

                For i = Int(TextBox5.Text) To Int(TextBox6.Text)
                    szarr(i - Int(TextBox5.Text)) = i
                    countxm2 = countxm2 + 1
                Next

            End If


        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        Dim i As Integer

        Try
            If CheckBox1.Checked = False Then
                If IsNumeric(TextBox6.Text) = False Then
                    ' Mirrors TextBox5: a non-numeric end becomes 20 and raises this handler
                    ' again, and on a checkregday match the end is capped at 20.
                    TextBox6.Text = "20"
                End If

                If checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day _
                    Then
                    If Int(TextBox6.Text) > 20 Then
                        TextBox6.Text = "20"
                    End If
                End If

                ReDim szarr(Int(TextBox6.Text) - Int(TextBox5.Text))
                countxm2 = 0

                For i = Int(TextBox5.Text) To Int(TextBox6.Text)
                    szarr(i - Int(TextBox5.Text)) = i
                    countxm2 = countxm2 + 1
                Next

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the summary from DataGridView2. A row with a group number starts a new line,
    ''' "第N组：name", indented by Space(3*2), or 6 spaces, after the first. A row with an empty group
    ''' column joins the current line with "，". Rows (1,"1",A), (2,"",B), (3,"2",C) give "第1组：A，B",
    ''' then "第2组：C", with a count of 3.
    ''' </summary>
    Public Sub writetologfile(ByVal famc As String, ByVal fasj As String, ByVal fadz As String, ByVal fars As String, ByVal bz As String)
        Dim logname As String
        Dim clipstr1 As String
        Dim nrstr As String
        Dim i, xmcount As Integer
        Dim logexists As Boolean
        Dim direxists As Boolean

        Try
            xmcount = 0
            nrstr = ""
            For i = 0 To DataGridView2.Rows.Count - 1
                ' Rows marked "-" match neither branch, so they are neither listed nor counted. A
                ' cell whose Value is Nothing throws here, and the Catch then shows the error and
                ' skips both the clipboard and the log.
                If (DataGridView2.Rows(i).Cells(1).Value.ToString <> "") And (DataGridView2.Rows(i).Cells(1).Value.ToString <> "-") Then
                    If nrstr = "" Then
                        nrstr = "第" & DataGridView2.Rows(i).Cells(1).Value.ToString & "组：" & DataGridView2.Rows(i).Cells(2).Value.ToString
                    Else
                        nrstr = nrstr & vbCrLf & Space(Len("内容：") * 2) & "第" & DataGridView2.Rows(i).Cells(1).Value.ToString & "组：" & DataGridView2.Rows(i).Cells(2).Value.ToString
                    End If
                    xmcount = xmcount + 1
                ElseIf (DataGridView2.Rows(i).Cells(1).Value.ToString = "") Then
                    If nrstr = "" Then
                        nrstr = DataGridView2.Rows(i).Cells(2).Value.ToString
                    Else
                        nrstr = nrstr & "，" & DataGridView2.Rows(i).Cells(2).Value.ToString
                    End If
                    xmcount = xmcount + 1
                End If
            Next

            ' The fars argument is overwritten with the number of listed rows before the text is
            ' built, so the caller's value never reaches the output.
            fars = Trim(Str(xmcount))
            clipstr1 = vbCrLf & "方案名称：" & famc & vbCrLf & "时间：" & fasj & vbCrLf & _
                "地点：" & fadz & vbCrLf & "个数：" & fars & " 个" & vbCrLf & "内容：" & _
                nrstr & vbCrLf & "备注：" & bz

            My.Computer.Clipboard.SetText(clipstr1)   '将回告单内容拷到剪切板,这样就可以直接粘贴了

            ' One log file per day under StartupPath\log, named with Format(Now,"yyyyMMdd"). The
            ' folder and an empty file are created on first use, and each call then appends a
            ' "[timestamp]" entry.
            logname = Application.StartupPath & "\log\" & Format(Now, "yyyyMMdd") & "日志.txt"
            logexists = My.Computer.FileSystem.FileExists(logname)
            If logexists = False Then
                direxists = My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\log")
                If direxists = False Then
                    My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\log")
                End If
                My.Computer.FileSystem.WriteAllText(logname, String.Empty, False)
            End If

            My.Computer.FileSystem.WriteAllText(logname, "[" & Now & "]" & clipstr1 & vbCrLf, True)
            ' The confirmation appears only after both the clipboard copy and the log append have
            ' succeeded.
            MsgBox("数据已复制。", vbOKOnly + vbInformation, "提示信息")
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same text, clipboard copy and log entry as writetologfile, but shows no
    ''' confirmation and drops every error silently.
    ''' </summary>
    Public Sub writetologfilequietly(ByVal famc As String, ByVal fasj As String, ByVal fadz As String, ByVal fars As String, ByVal bz As String)
        Dim logname As String
        Dim clipstr1 As String
        Dim nrstr As String
        Dim i, xmcount As Integer
        Dim logexists As Boolean
        Dim direxists As Boolean

        Try
            xmcount = 0
            nrstr = ""
            For i = 0 To DataGridView2.Rows.Count - 1
                If (DataGridView2.Rows(i).Cells(1).Value.ToString <> "") And (DataGridView2.Rows(i).Cells(1).Value.ToString <> "-") Then
                    If nrstr = "" Then
                        nrstr = "第" & DataGridView2.Rows(i).Cells(1).Value.ToString & "组：" & DataGridView2.Rows(i).Cells(2).Value.ToString
                    Else
                        nrstr = nrstr & vbCrLf & Space(Len("内容：") * 2) & "第" & DataGridView2.Rows(i).Cells(1).Value.ToString & "组：" & DataGridView2.Rows(i).Cells(2).Value.ToString
                    End If
                    xmcount = xmcount + 1
                ElseIf (DataGridView2.Rows(i).Cells(1).Value.ToString = "") Then
                    If nrstr = "" Then
                        nrstr = DataGridView2.Rows(i).Cells(2).Value.ToString
                    Else
                        nrstr = nrstr & "，" & DataGridView2.Rows(i).Cells(2).Value.ToString
                    End If
                    xmcount = xmcount + 1
                End If
            Next

            fars = Trim(Str(xmcount))
            clipstr1 = vbCrLf & "方案名称：" & famc & vbCrLf & "时间：" & fasj & vbCrLf & _
                "地点：" & fadz & vbCrLf & "个数：" & fars & " 个" & vbCrLf & "内容：" & _
                nrstr & vbCrLf & "备注：" & bz

            My.Computer.Clipboard.SetText(clipstr1)

            logname = Application.StartupPath & "\log\" & Format(Now, "yyyyMMdd") & "日志.txt"
            logexists = My.Computer.FileSystem.FileExists(logname)
            If logexists = False Then
                direxists = My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\log")
                If direxists = False Then
                    My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\log")
                End If
                My.Computer.FileSystem.WriteAllText(logname, String.Empty, False)
            End If

            My.Computer.FileSystem.WriteAllText(logname, "[" & Now & "]" & clipstr1 & vbCrLf, True)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' One-shot: Timer2 disables itself, then restores the drawing state that Button2_Click
        ' left, with Timer1 running, Button2 enabled and Button6 disabled.
        Timer2.Enabled = False
        Button6.Enabled = False
        Button2.Enabled = True
        Timer1.Enabled = True
    End Sub

    Private Sub focusmove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress, TextBox6.KeyPress, TextBox7.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress, DateTimePicker1.KeyPress
        ' Enter moves focus to the next tab stop, wrapping past the last control, so the range and
        ' form fields can be filled from the keyboard.
        If Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Enter Then Me.SelectNextControl(sender, True, True, True, False)
    End Sub

    Private Sub autodo(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress '自动操作
        ' Space stops a running draw only while Button2 is enabled. Enter calls Button6_Click only
        ' in the stopped state that Button2_Click leaves, so each key acts in just one state.
        Me.Focus()
        If Timer1.Enabled And Button2.Enabled And Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Space Then
            Button2_Click(sender, New EventArgs)
        ElseIf Not Timer1.Enabled And Not Button2.Enabled And Button6.Enabled And Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Enter Then
            Button6_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Runs once. When checkregday equals today's packed date, the setting cs is decremented,
        ' and at 0 or below Button1 and CheckBox1 are disabled.
        Timer3.Enabled = False

        If checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day _
            Then
            My.Settings.cs = My.Settings.cs - 1
        End If

        If checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day And My.Settings.cs <= 0 Then
            Button1.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim helpname As String

        Try
            ' The help file is expected next to the executable, and an exception from opening it
            ' shows the message below.
            helpname = Application.StartupPath & "\help.chm"
            Help.ShowHelp(Me, helpname)
        Catch ex As Exception
            MsgBox("帮助文件不存在，请检查！", vbOKOnly + vbInformation, "提示信息")
        End Try
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        Try
            ' A failure to start the browser is ignored.
            System.Diagnostics.Process.Start("http://www.vendor.example")
        Catch ex As Exception
        End Try
    End Sub


    Private Sub SplitContainer2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitContainer2.DoubleClick
        Try
            ' Each backimg value selects one of four images and stores the next value, cycling 1,
            ' 2, 3, 4, 1. A value outside 1–4 leaves both the background and the setting
            ' unchanged.
            If My.Settings.Item("backimg") = "1" Then
                SplitContainer2.Panel2.BackgroundImage = My.Resources.HELP
                My.Settings.Item("backimg") = "2"
            ElseIf My.Settings.Item("backimg") = "2" Then
                SplitContainer2.Panel2.BackgroundImage = My.Resources.titletop
                My.Settings.Item("backimg") = "3"
            ElseIf My.Settings.Item("backimg") = "3" Then
                SplitContainer2.Panel2.BackgroundImage = My.Resources.zxb_echsyscom
                My.Settings.Item("backimg") = "4"
            ElseIf My.Settings.Item("backimg") = "4" Then
                SplitContainer2.Panel2.BackgroundImage = My.Resources.blog
                My.Settings.Item("backimg") = "1"
            End If
        Catch ex As Exception
        End Try
    End Sub



    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Dim mytemp() As String
        Dim temp As String

        ' Checking CheckBox3 turns TextBox8 into group sizes. An empty box exits and leaves the
        ' grouping state as it was.
        If CheckBox3.Checked = True Then
            temp = Trim(TextBox8.Text)
            If temp = "" Then Exit Sub
            ' Full-width commas and spaces both count as separators, and trailing commas are
            ' dropped, so "2，3,," gives {"2","3"}. The empty entries that consecutive separators
            ' leave, as in "2, 3", are dropped too.
            temp = Replace(temp, "，", ",", 1, -1, CompareMethod.Text)
            temp = Replace(temp, " ", ",", 1, -1, CompareMethod.Text)
            temp = temp.TrimEnd(","c)
            mytemp = temp.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

            ' curgroup 0 with pregroup -1 makes the next recorded row open group 1. The sizes stay
            ' strings and go through CInt only when a row is recorded.
            curgroup = 0
            pregroup = -1
            curgroupgs = 0
            groupstr = mytemp
        Else
            ' curgroup -1 switches the group column off, and pregroup -2 keeps it from ever
            ' equalling curgroup. groupstr keeps its last sizes.
            curgroup = -1
            pregroup = -2
            curgroupgs = 0
        End If
    End Sub

End Class
