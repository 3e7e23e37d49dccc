' Runs a timed random draw from a list of strings (rystr) or of integers (szarr), chosen by
' CheckBox1, and logs each drawn item as a numbered grid row with an optional group number. The
' same grid can then be exported to a new Excel workbook. TextBox8 sets the group sizes and resets
' the group counters (curgroup, pregroup, curgroupgs), which each Timer4 tick then advances. Each
' tick shrinks the drawn array and its count (countxm1 or countxm2), and turns the timer off once
' that count is zero. PictureBox2 stops all timers, while Label48 and PictureBox8 show and copy a
' code built from the C: volume serial number.
Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Label48 toggles this box's visibility each time it is clicked.
	''' </summary>
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

	Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
		' Full-width commas and spaces both count as separators. Empty entries, as between a comma
		' and a space, are dropped.
		If CheckBox3.Checked Then
			Dim tempgroup As String
			tempgroup = Trim(TextBox8.Text)
			' A blank entry leaves the previous group state untouched.
			If tempgroup = "" Then Exit Sub
			tempgroup = Replace(tempgroup, "，", ",", 1, -1, CompareMethod.Text)
			tempgroup = Replace(tempgroup, " ", ",", 1, -1, CompareMethod.Text)
			tempgroup = tempgroup.TrimEnd(",")
			Dim arr() As String
			' For example, "3，2" becomes {"3","2"}, and "3, 2" becomes "3,,2", which still splits
			' to {"3","2"}. Each entry is later read with CInt, so a non-numeric one makes a tick
			' throw and stop the draw.
			arr = tempgroup.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
			' Setting pregroup to -1 makes curgroup differ from pregroup, so the first draw takes
			' the branch that writes group number 1.
			curgroup = 0
			pregroup = -1
			curgroupgs = 0
			groupstr = arr
		Else
			' A curgroup of -1 means no grouping, so every row gets an empty group column.
			' pregroup is set to -2 so that it never equals curgroup.
			curgroup = -1
			pregroup = -2
			curgroupgs = 0
		End If
	End Sub

	Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
		Try
			If CheckBox1.Checked Then
				' Int(n * Rnd()) yields 0..n-1, an index into the n entries left. For example, with
				' n = 4, Rnd is in [0,1) times 4, giving 0..3.
				Label5.Text = rystr(Int(countxm1 * Rnd()))
			Else
				Label5.Text = szarr(Int(countxm2 * Rnd()))
			End If
			' Centers the label in the right panel. The same is done for Label9 in the left panel
			' further down.
			Label5.Left = SplitContainer2.Panel2.Width / 2 - Label5.Width / 2
			If CheckBox1.Checked Then
				Dim j As Integer = 0
				Try
					' Once every entry has been drawn, the timer switches itself off.
					If countxm1 = 0 Then
						Timer4.Enabled = False
						Exit Sub
					End If
					' With only one entry left, it is recorded without rebuilding the array. The
					' count drops to zero, so the next tick stops the timer.
					If UBound(rystr) = 0 Then
						' TextBox1 holds the running row number. If it is not an integer, CInt
						' throws, and the Catch below stops the timer.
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
						Else
							' This branch starts a group by writing its 1-based number. A group of
							' size 1 is closed at once. Past the last group, rows are marked "-".
							If curgroup <= UBound(groupstr) Then
								DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
								curgroupgs = 1
								pregroup = curgroup
								If curgroupgs = CInt(groupstr(curgroup)) Then
									curgroup = curgroup + 1
								End If
							Else
								DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
							End If
						End If
						countxm1 = countxm1 - 1
						Label9.Text = Label5.Text
						Exit Sub
					Else
						' Keeps every entry but the first one equal to the drawn name (j < i once it
						' is skipped) in an array one slot shorter, so a name listed twice stays
						' once. If the name is not found, p overflows and the inner Catch stops
						' the draw with a message.
						Dim p(UBound(rystr) - 1) As String
						selectrystr = Trim(Label5.Text)
						For i As Integer = 0 To UBound(rystr)
							If j < i Or Not selectrystr = rystr(i) Then
								p(j) = rystr(i)
								j = j + 1
							End If
						Next
						rystr = p
						countxm1 = countxm1 - 1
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
						Else
							If curgroup <= UBound(groupstr) Then
								DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
								curgroupgs = 1
								pregroup = curgroup
								If curgroupgs = CInt(groupstr(curgroup)) Then
									curgroup = curgroup + 1
								End If
							Else
								DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
							End If
						End If
					End If
				Catch ex As Exception
					Timer4.Enabled = False
					MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
				End Try
			Else
				Dim j As Integer = 0
				Try
					If countxm2 = 0 Then
						Timer4.Enabled = False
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
						Else
							If curgroup <= UBound(groupstr) Then
								DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
								curgroupgs = 1
								pregroup = curgroup
								If curgroupgs = CInt(groupstr(curgroup)) Then
									curgroup = curgroup + 1
								End If
							Else
								DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
							End If
						End If
						countxm2 = countxm2 - 1
						Label9.Text = Label5.Text
						Exit Sub
					Else
						' Unlike the string branch, every entry equal to the drawn number is
						' dropped. If none matches, writing past the end of p throws, and the
						' Catch stops the draw.
						Dim p(UBound(szarr) - 1) As Integer
						For i As Integer = 0 To UBound(szarr)
							If Not CInt(Label5.Text) = szarr(i) Then
								p(j) = szarr(i)
								j = j + 1
							End If
						Next
						szarr = p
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
						Else
							If curgroup <= UBound(groupstr) Then
								DataGridView2.Rows.Add(TextBox1.Text, Trim(Str(curgroup + 1)), Label5.Text)
								curgroupgs = 1
								pregroup = curgroup
								If curgroupgs = CInt(groupstr(curgroup)) Then
									curgroup = curgroup + 1
								End If
							Else
								DataGridView2.Rows.Add(TextBox1.Text, "-", Label5.Text)
							End If
						End If
					End If
				Catch ex As Exception
					Timer4.Enabled = False
					MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
				End Try
			End If
			' The single-entry branches exit before this point, after setting Label9 themselves.
			' So this line only runs after a rebuild or a caught error.
			Label9.Text = Label5.Text
			Label9.Left = SplitContainer2.Panel1.Width / 2 - Label9.Width / 2
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The export runs only when the grid has rows. Otherwise a message asks the user to start a
	''' draw first.
	''' </summary>
	Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
		If Not DataGridView2.Rows.Count = 0 Then
			Try
				' The log write comes first, and any failure in it is ignored so the export still
				' runs.
				writetologfilequietly(TextBox2.Text, DateTimePicker1.Text, TextBox3.Text, TextBox1.Text, TextBox7.Text)
			Catch ex As Exception
			End Try
			Dim rownum As Integer
			Dim columnnum As Integer
			Try
				' The Excel sheet layout is: row 1 holds the merged title, rows 2 to 4 hold
				' labeled header fields, row 5 holds the grid's column headers, and grid row n
				' goes to sheet row n + 6.
				Dim excelapp As Excel.Application = New Excel.Application
				excelapp.Application.Workbooks.Add(True)
				excelapp.Visible = True
				' If TextBox2 is blank, a fixed default title is used instead.
				If Trim(TextBox2.Text) = "" Then
					excelapp.Cells(1, 1) = "随机数产生结果"
				Else
					excelapp.Cells(1, 1) = Trim(TextBox2.Text)
				End If
				excelapp.Range("a1:c1").MergeCells = True
				excelapp.Range("a1:c1").Font.Bold = True
				excelapp.Range("a1:c1").Font.Size = 18
				excelapp.Range("a1:c1").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Range("a1:c1").VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Cells(2, 1) = "方案名称：" & Trim(TextBox2.Text)
				excelapp.Range("a2:c2").MergeCells = True
				excelapp.Range("a2:c2").Font.Bold = True
				excelapp.Range("a2:c2").Font.Size = 10
				excelapp.Range("a2:c2").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
				excelapp.Range("a2:c2").VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Cells(3, 1) = "地址：" & Trim(TextBox3.Text)
				excelapp.Range("a3:b3").MergeCells = True
				excelapp.Range("a3:b3").Font.Bold = True
				excelapp.Range("a3:b3").Font.Size = 10
				excelapp.Range("a3:b3").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
				excelapp.Range("a3:b3").VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Cells(3, 3) = "时间：" & Trim(DateTimePicker1.Text)
				excelapp.Cells(3, 3).MergeCells = True
				excelapp.Cells(3, 3).Font.Bold = True
				excelapp.Cells(3, 3).Font.Size = 10
				excelapp.Cells(3, 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
				excelapp.Cells(3, 3).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Cells(4, 1) = "备注：" & Trim(TextBox7.Text)
				excelapp.Range("a4:b4").MergeCells = True
				excelapp.Range("a4:b4").Font.Bold = True
				excelapp.Range("a4:b4").Font.Size = 10
				excelapp.Range("a4:b4").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
				excelapp.Range("a4:b4").VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Cells(4, 3) = "个数：" & Trim(TextBox1.Text)
				excelapp.Cells(4, 3).MergeCells = True
				excelapp.Cells(4, 3).Font.Bold = True
				excelapp.Cells(4, 3).Font.Size = 10
				excelapp.Cells(4, 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
				excelapp.Cells(4, 3).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				For columnnum = 0 To DataGridView2.ColumnCount - 1
					excelapp.Cells(5, columnnum + 1) = DataGridView2.Columns(columnnum).HeaderText
				Next
				excelapp.Range("a5:c5").Font.Bold = True
				excelapp.Range("a5:c5").Font.Size = 12
				excelapp.Range("a5:c5").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Range("a5:c5").VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
				excelapp.Range("a5:c5").Borders.LineStyle = 1
				For rownum = 0 To DataGridView2.RowCount - 1
					For columnnum = 0 To DataGridView2.ColumnCount - 1
						If DataGridView2(columnnum, rownum).Value Is DBNull.Value Then
							excelapp.Cells(rownum + 6, columnnum + 1) = ""
						Else
							excelapp.Cells(rownum + 6, columnnum + 1) = DataGridView2(columnnum, rownum).Value.ToString
						End If
					Next
					' Trim turns the numeric row into text for the range address; for example,
					' rownum 0 gives "a6:a6".
					excelapp.Range("a" & Trim(rownum + 6) & ":a" & Trim(rownum + 6)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
					excelapp.Range("a" & Trim(rownum + 6) & ":a" & Trim(rownum + 6)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
					excelapp.Range("a" & Trim(rownum + 6) & ":c" & Trim(rownum + 6)).Borders.LineStyle = 1
				Next
			Catch ex As Exception
				MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
			End Try
		Else
			MsgBox("随机数未产生！请按开始按钮生成。", MsgBoxStyle.Information, "提示信息")
		End If
	End Sub

	Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
		' Stops every draw timer and swaps which of the two buttons is enabled.
		If Timer1.Enabled Then Timer1.Enabled = False
		If Timer2.Enabled Then Timer2.Enabled = False
		If Timer4.Enabled Then Timer4.Enabled = False
		Button6.Enabled = True
		Button2.Enabled = False
	End Sub

	Private Sub Label48_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label48.Click
		' Recomputes the code each time the box is toggled, and keeps only its first 8 characters.
		TextBox22.Text = Strings.Left(HEX_to_DEC(getdiskserial()), 8)
		If GroupBox5.Visible Then
			GroupBox5.Visible = False
		Else
			GroupBox5.Visible = True
		End If
	End Sub

	Public Function getdiskserial() As String
		getdiskserial = ""
		Dim ret As Integer
		Dim serialnum As Long
		Dim VName, FSName As String
		Try
			VName = Space(256)
			FSName = Space(256)
			' serialnum is filled in by the call. Each buffer is 256 characters to match the
			' length passed alongside it.
			ret = GetVolumeInformation("C:\", VName, 256, serialnum, 0, 0, FSName, 256)
			' The "/" operator yields a Double. Str puts a leading space before a positive number,
			' which Trim then removes.
			getdiskserial = Trim(Str(serialnum / 3 + 3156325))
		Catch ex As Exception
			' If the call fails, the code falls back to a hash code, so some string is always
			' returned.
			getdiskserial = My.Computer.GetHashCode.ToString
		End Try
	End Function

	Private Sub PictureBox8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
		Try
			' Any clipboard failure is swallowed, and then no message is shown.
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(TextBox22.Text)
			MsgBox("机器码复制成功！" & vbCrLf & vbCrLf & "机器码：" & TextBox22.Text & vbCrLf & "请将此机器码提供给作者。", MsgBoxStyle.Information, "提示信息")
		Catch ex As Exception
		End Try
	End Sub

End Class
