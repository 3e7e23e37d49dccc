''' <summary>One test for each thing a user does with the program, driving the forms it runs.</summary>
Public Class Jobs
    ''' <summary>
    ''' Column 0 holds the sequence number, column 1 the group and column 2 the drawn value, as the
    ''' tests below read them.
    ''' </summary>
    Friend Shared Function Results(ByVal f As Form1, ByVal column As Integer) As String()
        Return f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(column).Value.ToString()).ToArray()
    End Function

    ''' <summary>Switches to the number range start to last.</summary>
    Friend Shared Sub UseRange(ByVal f As Form1, ByVal start As String, ByVal last As String)
        ' Unchecking CheckBox1 before typing the bounds makes the form draw from the number range
        ' in TextBox5 and TextBox6 instead of the imported list. DrawFromANumberRange checks that
        ' both boxes are visible once this has run.
        f.CheckBox1.Checked = False
        f.TextBox5.Text = start
        f.TextBox6.Text = last
    End Sub

    ''' <summary>
    ''' With CheckBox4 checked, one press of Start draws the whole pool by itself. Results are read
    ''' only after Timer4 has stopped, because that is the sign the run has finished.
    ''' </summary>
    Friend Shared Sub QuickDraw(ByVal f As Form1)
        f.CheckBox4.Checked = True
        f.Button6.PerformClick()
        Ui.WaitFor(Function() Not f.Timer4.Enabled)
    End Sub

    <Fact>
    Sub Start()
        Dim shown As Object() = Nothing
        ' RunProgram passes in the launched form. The array records five things: that the form is
        ' the My.Forms default instance, that Label48 is showing, that Label55 is empty, that
        ' TextBox22 is 8 characters long and that Panel2 has a background image.
        Ui.Run(Sub() Ui.RunProgram(Sub(f) shown = {f Is randselect.My.Forms.Form1, f.Label48.Visible, f.Label55.Text, f.TextBox22.Text.Length, f.SplitContainer2.Panel2.BackgroundImage IsNot Nothing}))
        Assert.Equal(New Object() {True, True, "", 8, True}, shown)
    End Sub

    <Fact>
    Sub Import()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' The ASCII comma, the full-width comma and line breaks all split names. The
                   ' space inside "张 三" is dropped, and the trailing CRLF adds no empty row. The
                   ' second import has only two rows afterwards, so an import replaces the list
                   ' rather than adding to it.
                   Ui.Import(f, "张 三,李四，王五" & vbCrLf & "赵六" & vbCrLf)
                   Assert.Equal({"张三", "李四", "王五", "赵六"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("名称").Value.ToString()))
                   Ui.Import(f, "甲" & vbLf & "乙" & vbLf)
                   Assert.Equal({"甲", "乙"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("名称").Value.ToString()))
               End Sub)
    End Sub

    <Fact>
    Sub DrawFromTheList()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Pressing Start before anything is imported only answers with the import
                   ' prompt.
                   Assert.Equal("请点击文件导入按钮导入人员等信息！" & vbLf, Ui.Answer(Sub() f.Button6.PerformClick()))
                   Ui.Import(f, "甲,乙,丙")
                   ' Enter starts the draw. Waiting until Label5 leaves its initial text means a
                   ' value is on screen before Space stops it. Stopping turns Timer1 off and fills
                   ' row 0 with "1", a blank group and the shown name, and Label9 gets the same
                   ' name.
                   Ui.Key(f, ChrW(13))
                   Ui.WaitFor(Function() f.Label5.Text <> "随机数")
                   Ui.Key(f, " "c)
                   Assert.False(f.Timer1.Enabled)
                   Assert.Equal({"1", "", f.Label5.Text}, f.DataGridView2.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString()))
                   Assert.Equal(f.Label5.Text, f.Label9.Text)
                   Assert.Contains(f.Label5.Text, {"甲", "乙", "丙"})
               End Sub)
    End Sub

    <Fact>
    Sub DrawFromANumberRange()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   UseRange(f, "3", "5")
                   Assert.True(f.TextBox5.Visible And f.TextBox6.Visible)
                   f.Button6.PerformClick()
                   Ui.WaitFor(Function() f.Label5.Text <> "随机数")
                   f.Button2.PerformClick()
                   Assert.Contains(Results(f, 2)(0), {"3", "4", "5"})
               End Sub)
    End Sub

    <Fact>
    Sub ContinuousDrawRestartsUntilPaused()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   UseRange(f, "1", "5")
                   ' With CheckBox2 checked, Stop turns on Timer2 instead of ending the draw.
                   ' Timer2 later re-enables Timer1 and Button2. A click on PictureBox2 then stops
                   ' every timer, and only one result row is recorded.
                   f.CheckBox2.Checked = True
                   f.Button6.PerformClick()
                   Ui.WaitFor(Function() f.Label5.Text <> "随机数")
                   f.Button2.PerformClick()
                   Assert.True(f.Timer2.Enabled And Not f.Timer1.Enabled)
                   Ui.WaitFor(Function() f.Timer1.Enabled And f.Button2.Enabled)
                   Ui.Raise(f.PictureBox2, "OnClick", EventArgs.Empty)
                   Assert.False(f.Timer1.Enabled Or f.Timer2.Enabled Or f.Timer4.Enabled Or f.Button2.Enabled)
                   Assert.Single(Results(f, 2))
               End Sub)
    End Sub

    <Fact>
    Sub QuickDrawEmptiesThePool()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' A name listed twice is drawn twice, and never as a blank.
                   Ui.Import(f, "甲,乙,丙,丁,甲")
                   QuickDraw(f)
                   ' The draw order is random, so both sides are sorted. The duplicate 甲 appears
                   ' twice, and the sequence numbers still run 1 to 5 in order.
                   Assert.Equal({"甲", "甲", "乙", "丙", "丁"}.OrderBy(Function(v) v), Results(f, 2).OrderBy(Function(v) v))
                   Assert.Equal({"1", "2", "3", "4", "5"}, Results(f, 0))
               End Sub)
        ' The same generator state before two starts still gives two orders.
        Dim orders As New List(Of String)
        For run As Integer = 1 To 2
            Ui.Run(Sub()
                       ' Rnd(-1) puts VB's generator into the same fixed state before each run.
                       ' Two equal orders of 20 numbers by chance has odds of 1 in 20!, so
                       ' comparing the two joined lines is stable.
                       Rnd(-1)
                       Dim f = Ui.ShowForm1()
                       UseRange(f, "1", "20")
                       QuickDraw(f)
                       orders.Add(String.Join(",", Results(f, 2)))
                   End Sub)
        Next
        Assert.NotEqual(orders(0), orders(1))
    End Sub

    <Fact>
    Sub GroupsNumberTheGroupColumn()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   UseRange(f, "1", "6")
                   ' Group sizes 2 and 3 cover 5 rows. Row 1 gets "1", row 2 is blank, row 3 gets
                   ' "2" and rows 4 and 5 are blank. The sixth row falls past 2+3=5 and gets "-".
                   f.TextBox8.Text = "2,3"
                   f.CheckBox3.Checked = True
                   QuickDraw(f)
                   Assert.Equal({"1", "", "2", "", "", "-"}, Results(f, 1))
               End Sub)
    End Sub

    <Fact>
    Sub ResetAsksThenClears()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   Ui.Import(f, "甲,乙")
                   QuickDraw(f)
                   ' Answering No keeps both result rows. Answering Yes empties both grids and
                   ' puts TextBox1, Label5 and Label9 back to "0", the initial text and an empty
                   ' string.
                   Assert.Equal("重置将清空现有数据，请确认？" & vbLf, Ui.Answer(Sub() f.Button5.PerformClick(), DialogResult.No))
                   Assert.Equal(2, f.DataGridView2.Rows.Count)
                   Ui.Answer(Sub() f.Button5.PerformClick(), DialogResult.Yes)
                   Assert.Equal({0, 0}, {f.DataGridView1.Rows.Count, f.DataGridView2.Rows.Count})
                   Assert.Equal({"0", "随机数", ""}, {f.TextBox1.Text, f.Label5.Text, f.Label9.Text})
               End Sub)
    End Sub

    Friend Shared Function LogText() As String
        ' The log is a file in a log folder under StartupPath, named with today's date as yyyyMMdd
        ' followed by 日志.txt. A missing file reads as "", so the first export of the day can still
        ' be compared with the text that was there before.
        Dim path As String = Application.StartupPath & "/log/" & Format(Now, "yyyyMMdd") & "日志.txt"
        Return If(File.Exists(path), File.ReadAllText(path), "")
    End Function

    <Fact>
    Sub CopyAndLog()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Copy with nothing drawn only shows the not-generated message. After two
                   ' numbers are drawn, the clipboard summary starts with CRLF, then the scheme
                   ' name line and the time line, and it gives the count as 2. The same text
                   ' followed by CRLF must also have been appended to the day's log.
                   Assert.Equal("随机数未产生！请按开始按钮生成。" & vbLf, Ui.Answer(Sub() f.Button3.PerformClick()))
                   UseRange(f, "1", "2")
                   QuickDraw(f)
                   f.TextBox2.Text = "年会"
                   Assert.Equal("数据已复制。" & vbLf, Ui.Answer(Sub() f.Button3.PerformClick()))
                   Dim summary As String = Clipboard.GetText()
                   Assert.StartsWith(vbCrLf & "方案名称：年会" & vbCrLf & "时间：", summary)
                   Assert.Contains("个数：2 个", summary)
                   Assert.Contains(summary & vbCrLf, LogText())
               End Sub)
    End Sub

    <Fact>
    Sub ExportFillsTheSheet()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Export refuses in the same way when nothing has been drawn.
                   Assert.Equal("随机数未产生！请按开始按钮生成。" & vbLf, Ui.Answer(Sub() f.Button8.PerformClick()))
                   UseRange(f, "7", "8")
                   QuickDraw(f)
                   f.TextBox2.Text = "年会"
                   f.TextBox3.Text = "礼堂"
                   f.TextBox7.Text = "无"
                   ' Only the text appended after this point is searched, so earlier entries in
                   ' the log cannot satisfy the check.
                   Dim before As String = LogText()
                   f.Button8.PerformClick()
                   Assert.Contains("方案名称：年会", LogText().Substring(before.Length))
                   Dim r = Results(f, 2)
                   ' Each row of the sheet is written as wide as the widest row, which is 3
                   ' columns here. Row 1 fills only A1, so its line becomes {"年会", Nothing,
                   ' Nothing}, which joins to "年会" followed by two tabs. Result rows leave the
                   ' group cell blank.
                   Assert.Equal({"年会" & vbTab & vbTab, "方案名称：年会" & vbTab & vbTab, "地址：礼堂" & vbTab & vbTab & "时间：" & f.DateTimePicker1.Text, "备注：无" & vbTab & vbTab & "个数：2",
                                 "序号" & vbTab & "组别" & vbTab & "抽取结果", "1" & vbTab & vbTab & r(0), "2" & vbTab & vbTab & r(1)},
                                File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "excel-sheet.txt")))
               End Sub)
    End Sub

    <Fact>
    Sub FullScreenDisplay()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   UseRange(f, "1", "5")
                   ' Clicking PictureBox4 shows Form2 and hides Form1. Keys pressed on Form2 drive
                   ' Form1's draw, and the stopped value appears both in g.Label1 and in Form1's
                   ' grid.
                   Ui.Raise(f.PictureBox4, "OnClick", EventArgs.Empty)
                   Dim g As Form2 = randselect.My.Forms.Form2
                   Assert.True(g.Visible And Not f.Visible)
                   Ui.Key(g, ChrW(13))
                   Ui.WaitFor(Function() g.Label5.Text <> "随机数")
                   Ui.Key(g, " "c)
                   Assert.Equal(Results(f, 2)(0), g.Label1.Text)
                   ' Enter restarts the draw, and PictureBox2 on Form2 then stops Form1's timer
                   ' and disables Button2. In a fresh run, the first double-click on Panel1 stores
                   ' "4", which matches BackgroundCycleIsSavedOnExit.
                   Ui.Key(g, ChrW(13))
                   Ui.Raise(g.PictureBox2, "OnClick", EventArgs.Empty)
                   Assert.False(f.Timer1.Enabled Or f.Button2.Enabled)
                   Ui.Raise(g.Panel1, "OnDoubleClick", EventArgs.Empty)
                   Assert.Equal("4", randselect.My.Settings.backimg)

                   ' The label moves with the real cursor, which is why Cursor.Position is set
                   ' before each event. Mouse down alone leaves the colour as it was. Moving the
                   ' cursor by (30,20) moves the label by the same amount.
                   Dim label As Control = g.Label1
                   Dim start As Point = label.Location
                   Cursor.Position = label.PointToScreen(New Point(2, 2))
                   Ui.Raise(label, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                   Assert.NotEqual(Color.Red, label.ForeColor)
                   Cursor.Position = label.PointToScreen(New Point(32, 22))
                   Ui.Raise(label, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 32, 22, 0))
                   Assert.Equal(start + New Size(30, 20), label.Location)
                   ' The last move passes (0,0) in its event arguments, but the cursor is at the
                   ' screen corner. The label is clamped so it ends at Panel1's client size minus
                   ' its own size. Releasing the mouse turns the label red.
                   Cursor.Position = New Point(Screen.PrimaryScreen.Bounds.Right - 1, Screen.PrimaryScreen.Bounds.Bottom - 1)
                   Ui.Raise(label, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
                   Assert.Equal(New Point(g.Panel1.ClientSize.Width - label.Width, g.Panel1.ClientSize.Height - label.Height), label.Location)
                   Ui.Raise(label, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                   Assert.Equal(Color.Red, label.ForeColor)

                   ' Escape brings Form1 back. Clicking PictureBox4 on Form1 and then on Form2
                   ' ends with Form1 showing again.
                   Ui.Key(g, ChrW(27))
                   Assert.True(f.Visible And Not g.Visible)
                   Ui.Raise(f.PictureBox4, "OnClick", EventArgs.Empty)
                   Ui.Raise(g.PictureBox4, "OnClick", EventArgs.Empty)
                   Assert.True(f.Visible And Not g.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub BackgroundCycleIsSavedOnExit()
        Ui.Run(Sub()
                   ' My.Settings saves on the Shutdown of the first thread's My.Application it sees; this thread is new.
                   GetType(randselect.My.MySettings).GetField("addedHandler", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, False)
                   Dim seen As New List(Of String)
                   ' A value is recorded only when a double-click actually changes Panel2's image.
                   ' Five clicks give 4, 1, 2, 3, 4, so the value wraps after 4.
                   Ui.RunProgram(Sub(f)
                                     For i As Integer = 1 To 5
                                         Dim before As Image = f.SplitContainer2.Panel2.BackgroundImage
                                         Ui.Raise(f.SplitContainer2, "OnDoubleClick", EventArgs.Empty)
                                         If f.SplitContainer2.Panel2.BackgroundImage IsNot before Then seen.Add(randselect.My.Settings.backimg)
                                     Next
                                 End Sub)
                   ' Reload reads the stored settings after RunProgram returns. This shows the
                   ' last value was saved when the program shut down, not only held in memory.
                   randselect.My.Settings.Reload()
                   Assert.Equal({"4", "1", "2", "3", "4"}, seen)
                   Assert.Equal("4", randselect.My.Settings.backimg)
               End Sub)
    End Sub

    <Fact>
    Sub RegistrationPanel()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Label48 opens GroupBox5. PictureBox8 shows the machine code from TextBox22
                   ' and copies it to the clipboard. A wrong code leaves Label48 showing, and
                   ' PictureBox3 hides the panel.
                   Ui.Raise(f.Label48, "OnClick", EventArgs.Empty)
                   Assert.True(f.GroupBox5.Visible)
                   Dim code As String = f.TextBox22.Text
                   Assert.Contains("机器码：" & code, Ui.Answer(Sub() Ui.Raise(f.PictureBox8, "OnClick", EventArgs.Empty)))
                   Assert.Equal(code, Clipboard.GetText())
                   f.TextBox23.Text = "张三"
                   f.TextBox21.Text = "wrong"
                   Assert.StartsWith("注册信息输入错误", Ui.Answer(Sub() Ui.Raise(f.PictureBox7, "OnClick", EventArgs.Empty)))
                   Assert.True(f.Label48.Visible)
                   Ui.Raise(f.PictureBox3, "OnClick", EventArgs.Empty)
                   Assert.False(f.GroupBox5.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub TrialLaunchCount()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' The first launch leaves cs at 14 with Button1 and CheckBox1 enabled. The run
                   ' started through ShowForm1(1) ends with cs at 0 and both controls disabled.
                   Assert.Equal(14, randselect.My.Settings.cs)
                   Assert.True(f.Button1.Enabled And f.CheckBox1.Enabled)
               End Sub)
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1(1)
                   Assert.Equal(0, randselect.My.Settings.cs)
                   Assert.False(f.Button1.Enabled Or f.CheckBox1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub HelpOpensTheHelpFileInTheViewer()
        ' A shell script is made the help viewer through MONO_HELP_VIEWER, and it writes its first
        ' argument to "opened". Clicking PictureBox1 must pass StartupPath/help.chm to it, and
        ' that file must exist in the base directory.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(dir & "/viewer", "#!/bin/sh" & vbLf & "echo ""$1"" > """ & dir & "/opened""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & dir & "/viewer").WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", dir & "/viewer")
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   Ui.Raise(f.PictureBox1, "OnClick", EventArgs.Empty)
                   Ui.WaitFor(Function() File.Exists(dir & "/opened") AndAlso File.ReadAllText(dir & "/opened").Contains("help.chm"))
               End Sub)
        Assert.Equal(Application.StartupPath & "/help.chm", File.ReadAllText(dir & "/opened").Trim())
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "help.chm")))
    End Sub

    <Fact>
    Sub ExitClosesTheWindow()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Button4 closes the form, which also disposes it.
                   f.Button4.PerformClick()
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub
End Class
