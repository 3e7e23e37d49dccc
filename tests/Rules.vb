''' <summary>The rules and branches that the uses tested in Jobs rest on.</summary>
Public Class Rules
    <Fact>
    Sub ImportTakesTheFirst20InTheTrial()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Of 25 imported names, only n1 to n20 are kept.
                   Ui.Import(f, String.Join(vbCrLf, Enumerable.Range(1, 25).Select(Function(i) "n" & i)))
                   Assert.Equal(Enumerable.Range(1, 20).Select(Function(i) "n" & i), f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString()))
               End Sub)
    End Sub

    <Fact>
    Sub NumberRangeResetsNonNumbersAndKeepsToTheTrialBounds()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' Non-numeric bounds reset to 1 and 20. A start of -3 becomes 0 and an end of
                   ' 30 is capped at 20, so a full draw gives the 21 values 0 to 20.
                   Jobs.UseRange(f, "x", "y")
                   Assert.Equal({"1", "20"}, {f.TextBox5.Text, f.TextBox6.Text})
                   Jobs.UseRange(f, "-3", "30")
                   Assert.Equal({"0", "20"}, {f.TextBox5.Text, f.TextBox6.Text})
                   Jobs.QuickDraw(f)
                   Assert.Equal(Enumerable.Range(0, 21).Select(Function(i) i.ToString()), Jobs.Results(f, 2).OrderBy(Function(v) CInt(v)))
               End Sub)
    End Sub

    ''' <summary>Start, then Stop once Label5 shows a value of pool not drawn yet.</summary>
    Private Shared Sub Draw(ByVal f As Form1, ByVal pool As String)
        ' Stop is pressed only when Label5 shows a pool value that has not been drawn yet, so each
        ' call adds a new result. The pool is a string, so Contains tests for a substring: the
        ' pool "12" matches "1" or "2".
        f.Button6.PerformClick()
        Ui.WaitFor(Function() pool.Contains(f.Label5.Text) And Not Jobs.Results(f, 2).Contains(f.Label5.Text))
        f.Button2.PerformClick()
    End Sub

    <Fact>
    Sub NothingIsDrawnTwiceAndAnEmptyPoolAddsNoRow()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   Ui.Import(f, "甲,乙,丙")
                   Draw(f, "甲乙丙") : Draw(f, "甲乙丙") : Draw(f, "甲乙丙")
                   Jobs.UseRange(f, "1", "2")
                   Draw(f, "12") : Draw(f, "12")
                   ' Once all five values are drawn, another Start and Stop adds no row and leaves
                   ' Timer2 off.
                   f.Button6.PerformClick()
                   f.Button2.PerformClick()
                   Assert.Equal({"1", "2", "丙", "乙", "甲"}.OrderBy(Function(v) v), Jobs.Results(f, 2).OrderBy(Function(v) v))
                   Assert.False(f.Timer2.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub GroupSizesTakeAnySeparatorAndDrawsPastTheLastGroupGetADash()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   Ui.Import(f, "a,b,c,d,e,f")
                   f.CheckBox3.Checked = True
                   ' Both the full-width comma and the space split the sizes into 2, 1 and 2. Six
                   ' rows give "1", "", "2", "3", "", and the sixth row, past 2+1+2=5, gets "-".
                   f.TextBox8.Text = "2， 1 2"
                   Jobs.QuickDraw(f)
                   Assert.Equal({"1", "", "2", "3", "", "-"}, Jobs.Results(f, 1))
               End Sub)
    End Sub

    <Fact>
    Sub ResetRebuildsTheNumberPoolAndTheGroups()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   Jobs.UseRange(f, "1", "3")
                   ' A single group of size 1 over three numbers gives "1", "-", "-". The same
                   ' result after a reset, with all of 1 to 3 drawable again, shows that reset
                   ' rebuilds both the pool and the groups.
                   f.TextBox8.Text = "1"
                   f.CheckBox3.Checked = True
                   Jobs.QuickDraw(f)
                   Ui.Answer(Sub() f.Button5.PerformClick(), DialogResult.Yes)
                   Jobs.QuickDraw(f)
                   Assert.Equal({"1", "-", "-"}, Jobs.Results(f, 1))
                   Assert.Equal({"1", "2", "3"}, Jobs.Results(f, 2).OrderBy(Function(v) v))
               End Sub)
    End Sub

    <Fact>
    Sub SummaryListsGroupsAndMembersAndLeavesOutDashes()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   ' The rows are added straight to the grid without a draw. A blank group joins
                   ' the group above it, so b is in group 1. The "-" row is left out of both the
                   ' count and the content. Form2.Label1 gets the same groups with line breaks in
                   ' place of "，".
                   For Each row In {({"1", "1", "a"}), ({"2", "", "b"}), ({"3", "2", "c"}), ({"4", "-", "d"})}
                       f.DataGridView2.Rows.Add(row)
                   Next
                   f.TextBox2.Text = "P"
                   f.TextBox3.Text = "L"
                   f.TextBox7.Text = "N"
                   Ui.Answer(Sub() f.Button3.PerformClick())
                   Assert.Equal(vbCrLf & "方案名称：P" & vbCrLf & "时间：" & f.DateTimePicker1.Text & vbCrLf & "地点：L" & vbCrLf & "个数：3 个" & vbCrLf &
                                "内容：第1组：a，b" & vbCrLf & "      第2组：c" & vbCrLf & "备注：N", Clipboard.GetText())
                   Assert.Equal("第1组：a" & vbCrLf & "b" & vbCrLf & "第2组：c", randselect.My.Forms.Form2.Label1.Text)
               End Sub)
    End Sub

    <Fact>
    Sub HexToDecReadsUppercaseHexDigits()
        ' "1A" gives 1×16+10=26 and "" gives 0. "1a" gives 16, so the lowercase digit counts as 0.
        Assert.Equal({26L, 255L, 0L, 16L}, {"1A", "FF", "", "1a"}.Select(Function(h) randselect.Module1.HEX_to_DEC(h)))
    End Sub

    <Fact>
    Sub RegisterRefusesEmptyUserEmptyCodeWrongCodeAndAFourthTry()
        Ui.Run(Sub()
                   Dim f = Ui.ShowForm1()
                   Ui.Raise(f.Label48, "OnClick", EventArgs.Empty)
                   ' The checks run in order: empty user, empty code, wrong code. The fourth try
                   ' is then refused as too frequent, and the form stays unregistered.
                   Dim register = Function() Ui.Answer(Sub() Ui.Raise(f.PictureBox7, "OnClick", EventArgs.Empty))
                   Assert.Equal("请输入使用人名称" & vbLf, register())
                   f.TextBox23.Text = "张三"
                   Assert.Equal("注册码不能为空，请检查！" & vbLf, register())
                   f.TextBox21.Text = "wrong"
                   Assert.Equal("注册信息输入错误，请核对" & vbCrLf & "使用人及注册码信息是否正确。" & vbLf, register())
                   Assert.Equal("注册次数过于频繁，请稍后再试。" & vbLf, register())
                   Assert.Equal({True, ""}, {f.Label48.Visible, f.Label55.Text})
               End Sub)
    End Sub
End Class
