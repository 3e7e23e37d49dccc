' Runs a random draw from either a list of names or a range of whole numbers. A list is loaded
' from an .xls sheet or a comma- or line-separated text file into DataGridView1 and the rystr
' array. A range is expanded from TextBox5 and TextBox6 into szarr. Button6 starts Timer1, which
' on each tick shows a random entry in Label5 and mirrors it to Form2. Button5 resets the grids,
' timers and group state. The registration state, read in Form1_Load, sets checkregday, and that
' value decides whether an imported list is cut to 20 names.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Full path of the last file chosen in the open dialog; its last three characters decide how
    ''' the file is parsed.
    ''' </summary>
    Private tmpFilePath As String
    Private SheetName As String
    ''' <summary>
    ''' Names to draw from, in import order; Timer1 reads only indexes 0 to countxm1 - 1.
    ''' </summary>
    Private rystr() As String
    ''' <summary>
    ''' Number of names imported, used as the upper bound of the random index in Timer1.
    ''' </summary>
    Private countxm1 As Integer
    ''' <summary>
    ''' Count of values in szarr; zero means the range has not been built yet, which lets CheckBox1
    ''' build it only once until Button5 resets it.
    ''' </summary>
    Private countxm2 As Integer
    ''' <summary>
    ''' Every whole number from the TextBox5 bound to the TextBox6 bound, inclusive, in ascending
    ''' order.
    ''' </summary>
    Private szarr() As Integer
    ''' <summary>
    ''' Group labels split from TextBox8 when CheckBox3 is on.
    ''' </summary>
    Private groupstr() As String
    ''' <summary>
    ''' Group position set by Button5: 0 with grouping on and -1 with it off, paired with pregroup
    ''' at -1 and -2 respectively.
    ''' </summary>
    Private curgroup As Integer
    Private curgroupgs As Integer
    Private pregroup As Integer

    ''' <summary>
    ''' Imports the name list and fills DataGridView1 and rystr, showing any failure as a message
    ''' box.
    ''' </summary>
    Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FileNames As String
        Try
            '添加要查找的路径 
            If (OpenFileDialog1.ShowDialog(Me) = DialogResult.OK) Then
                tmpFilePath = OpenFileDialog1.FileName()
                DataGridView1.DataSource = Nothing
                DataGridView1.SuspendLayout()
                DataGridView1.Rows.Clear()
                DataGridView1.Columns.Clear()

                DataGridView1.Refresh()
                Dim i As Integer, j As Integer
                Dim filetext As String
                countxm1 = 0
                ' Only paths ending in "xls", in any letter case, take the spreadsheet branch; any
                ' other file, .xlsx included, is read as plain text.
                If LCase(Microsoft.VisualBasic.Right(tmpFilePath, 3)) = "xls" Then
                    SheetName = "Sheet1"
                    DataGridView1.DataSource = GetExcelToDataTableBySheet(tmpFilePath, SheetName + "$")
                    FileNames = ""
                    Dim havememcolumn As Boolean
                    havememcolumn = False
                    ' The name column is the first one headed "姓名" or "名称", and "姓名" is renamed so
                    ' later lookups only need to match "名称".
                    For j = 0 To DataGridView1.Columns.Count - 1
                        If DataGridView1.Columns(j).HeaderText = "姓名" Then
                            havememcolumn = True
                            DataGridView1.Columns(j).HeaderText = "名称"
                            Exit For
                        ElseIf DataGridView1.Columns(j).HeaderText = "名称" Then
                            havememcolumn = True
                            Exit For
                        End If
                    Next
                    ' With no recognised header, the first column is treated as the name column.
                    If havememcolumn = False Then
                        DataGridView1.Columns(0).HeaderText = "名称"
                        DataGridView1.Columns(0).Name = "名称"
                    End If
                    ' Each row gives one name from the name column; the names are joined with
                    ' commas and later split back into rystr.
                    For i = 0 To DataGridView1.Rows.Count - 1
                        For j = 0 To DataGridView1.Columns.Count - 1
                            If DataGridView1.Columns(j).HeaderText = "名称" Then
                                If FileNames = "" Then
                                    FileNames = Trim(DataGridView1.Rows(i).Cells(j).Value.ToString)
                                Else
                                    FileNames = FileNames & "," & Trim(DataGridView1.Rows(i).Cells(j).Value.ToString)
                                End If
                                countxm1 = countxm1 + 1
                                Exit For
                            End If
                        Next j
                        ' checkregday equals today's year*10000+month*100+day only in the
                        ' unregistered state, so then the loop stops after 20 names.
                        If checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day And countxm1 = 20 Then Exit For
                    Next i
                    rystr = Split(FileNames, ",")
                Else '不是excel文件
                    ' Full-width commas become commas, spaces are removed and line breaks become
                    ' separators. CRLF is replaced before LF so that a Windows line end gives one
                    ' comma, not two.
                    filetext = My.Computer.FileSystem.ReadAllText(tmpFilePath, System.Text.Encoding.Default)
                    filetext = Replace(filetext, "，", ",")
                    filetext = Replace(filetext, " ", "")
                    filetext = Replace(filetext, vbCrLf, ",")
                    filetext = Replace(filetext, vbLf, ",")

                    ' Drops trailing commas left by final line breaks, so the split gives no empty
                    ' last name.
                    filetext = filetext.TrimEnd(",")
                    Dim rystrtemp() As String
                    rystrtemp = Split(filetext, ",")
                    ' In the unregistered state, ReDim Preserve to index 19 keeps the first 20
                    ' names. A 25-line file, for example, keeps entries 0 to 19.
                    If checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day And UBound(rystrtemp) > 19 Then
                        ReDim Preserve rystrtemp(19)
                    End If
                    rystr = rystrtemp
                    countxm1 = UBound(rystr) + 1
                    Dim ii As Integer
                    ' A text import gets a single "名称" column so the grid matches what the
                    ' spreadsheet branch produces.
                    DataGridView1.Columns.Add("名称", "名称")
                    For ii = 0 To countxm1 - 1
                        DataGridView1.Rows.Add(rystr(ii))
                    Next
                End If
                DataGridView1.ResumeLayout()
                Button6.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
        End Try
    End Sub
    ''' <summary>
    ''' Reads one worksheet through the Jet OLE DB provider. HDR=yes makes the first row the column
    ''' headers, and IMEX=1 reads mixed-type columns as text. If the table "Sheet1$" is absent, the
    ''' name of the first table in the schema (column 2, the table name) is used instead. On any
    ''' error it shows a message and returns an unset table.
    ''' </summary>
    Private Shared Function GetExcelToDataTableBySheet(ByVal FileFullPath As String, ByVal SheetName As String) As DataTable
        Dim tmpDataTable As DataTable
        Try
            Dim strConStr As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & FileFullPath & ";Extended Properties='Excel 8.0; HDR=yes; IMEX=1'"
            Dim conn As New System.Data.OleDb.OleDbConnection(strConStr)
            conn.Open()
            '判断Sheet1是否存在
            Dim sheet1exists As Boolean = False
            For i As Integer = 0 To conn.GetSchema("tables").Rows.Count - 1
                If conn.GetSchema("tables").Rows(i)(2).ToString() = "Sheet1$" Then
                    sheet1exists = True
                End If
            Next
            If sheet1exists = False Then
                SheetName = conn.GetSchema("tables").Rows(0)(2).ToString()
            End If
            Dim ds As New DataSet()
            Dim strExcel As String
            strExcel = String.Format("SELECT * FROM [{0}]", SheetName)
            Dim od As New System.Data.OleDb.OleDbDataAdapter(strExcel, conn)
            od.Fill(ds, SheetName)

            conn.Close()
            tmpDataTable = ds.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
        End Try
        Return tmpDataTable
    End Function

    ''' <summary>
    ''' Lays out the form, picks the background image, reads the registration data from the registry
    ''' and sets checkregday before starting Timer5 and Timer3.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label5.Left = SplitContainer2.Panel2.Width / 2 - Label5.Width / 2
        Label6.Visible = False
        TextBox5.Visible = False
        Label7.Visible = False
        TextBox6.Visible = False
        Timer1.Interval = 10
        Timer2.Interval = 3000
        Timer4.Interval = 5
        ' Seeds Rnd from the clock, so each start draws a new sequence.
        Randomize()
        ' The "backimg" setting chooses one of four resources; any other value keeps the
        ' designer's background.
        If My.Settings("backimg") = "1" Then
            SplitContainer2.Panel2.BackgroundImage = My.Resources.blog
        ElseIf My.Settings("backimg") = "2" Then
            SplitContainer2.Panel2.BackgroundImage = My.Resources.HELP
        ElseIf My.Settings("backimg") = "3" Then
            SplitContainer2.Panel2.BackgroundImage = My.Resources.titletop
        ElseIf My.Settings("backimg") = "4" Then
            SplitContainer2.Panel2.BackgroundImage = My.Resources.zxb_echsyscom
        End If
        DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView2.Columns(2).Width = SplitContainer2.Panel1.Width - 90
        DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.DarkKhaki
        Dim key As Microsoft.Win32.RegistryKey
        Try
            ' The key is opened for writing under LocalMachine. A missing key and any exception
            ' both lead to the same unregistered defaults: today's full date in checkregday and
            ' empty user and code boxes.
            key = My.Computer.Registry.LocalMachine.OpenSubKey("Software\randselect\all", True)
            If key Is Nothing Then
                Label48.Visible = True
                Label55.Text = ""
                checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day
                ' The machine code shown is the first 8 characters of HEX_to_DEC applied to
                ' getdiskserial's result.
                TextBox22.Text = Microsoft.VisualBasic.Left(HEX_to_DEC(getdiskserial()), 8)
                TextBox23.Text = ""
                TextBox21.Text = ""
            Else
                TextBox22.Text = Microsoft.VisualBasic.Left(HEX_to_DEC(getdiskserial()), 8)
                TextBox23.Text = key.GetValue("username").ToString
                TextBox21.Text = key.GetValue("regcode").ToString
            End If
            My.Computer.Registry.CurrentUser.Close()
        Catch ex As Exception
            checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day
            TextBox22.Text = Microsoft.VisualBasic.Left(HEX_to_DEC(getdiskserial()), 8)
            TextBox23.Text = ""
            TextBox21.Text = ""
            Label48.Visible = True
            Label55.Text = ""
        End Try
        ' checkreg has the final say. When registered, the day part of checkregday is left at
        ' zero, so it can never equal today's year*10000+month*100+day and the 20-name cap never
        ' applies.
        If checkreg() = False Then
            Label48.Visible = True
            Label55.Text = ""
            checkregday = Now.Year * 10000 + Now.Month * 100 + Now.Day
        Else
            Label55.Text = TextBox23.Text
            Label48.Visible = False
            checkregday = Now.Year * 10000 + Now.Month * 100
        End If
        Timer5.Interval = 10
        Timer5.Enabled = True
        Timer3.Interval = 10
        Timer3.Enabled = True
    End Sub
    ''' <summary>
    ''' Switches between list mode and range mode and shows the range bound boxes only in range
    ''' mode.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            CheckBox1.Text = "按名单（默认）"
            Label6.Visible = False
            TextBox5.Visible = False
            Label7.Visible = False
            TextBox6.Visible = False
        Else
            CheckBox1.Text = "按数值区间"
            Label6.Visible = True
            TextBox5.Visible = True
            Label7.Visible = True
            TextBox6.Visible = True
            Dim ii As Integer
            Try
                If countxm2 = 0 Then
                    ' The array gets (upper - lower) + 1 slots. With bounds 1 and 10, for example,
                    ' ReDim szarr(9) holds 1 to 10 and countxm2 ends at 10. Non-numeric bounds
                    ' raise an error that the empty Catch discards, leaving szarr unbuilt.
                    ReDim szarr(Int(TextBox6.Text) - Int(TextBox5.Text))
                    For ii = Int(TextBox5.Text) To Int(TextBox6.Text)
                        szarr(ii - Int(TextBox5.Text)) = ii
                        countxm2 = countxm2 + 1
                    Next
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Clears results and draw state, asking first only when DataGridView2 already has rows.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim mrc As MsgBoxResult
        Try
            If DataGridView2.Rows.Count > 0 Then
                mrc = MsgBox("重置将清空现有数据，请确认？", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示信息")
                If mrc = MsgBoxResult.No Then Exit Sub
            End If
            DataGridView1.DataSource = Nothing
            DataGridView1.SuspendLayout()
            DataGridView1.Rows.Clear()
            DataGridView1.Columns.Clear()
            DataGridView1.Refresh()
            DataGridView1.ResumeLayout()

            DataGridView2.Rows.Clear()
            DataGridView2.Refresh()
            TextBox2.Text = ""
            TextBox1.Text = "0"
            TextBox3.Text = ""
            TextBox7.Text = ""
            Label5.Text = "随机数"
            Label9.Text = ""
            Dim i As Integer
            Timer1.Enabled = False
            Timer2.Enabled = False
            Button6.Enabled = True
            Button2.Enabled = False
            ' Leaves rystr with a single empty entry; countxm1 is not changed here.
            ReDim rystr(0)
            ' In range mode the number array is rebuilt from the current bounds, as in
            ' CheckBox1_CheckedChanged.
            If CheckBox1.Checked = False Then
                countxm2 = 0
                ReDim szarr(Int(TextBox6.Text) - Int(TextBox5.Text))
                For i = Int(TextBox5.Text) To Int(TextBox6.Text)
                    szarr(i - Int(TextBox5.Text)) = i
                    countxm2 = countxm2 + 1
                Next
            End If
            Label5.Left = SplitContainer2.Panel2.Width / 2 - Label5.Width / 2
            If CheckBox3.Checked = True Then
                Dim tmpgroupstr As String
                tmpgroupstr = Trim(TextBox8.Text)
                ' Leaving here on empty group text also skips the focus move and the Form2 label
                ' reset below, and leaves the group fields at their previous values.
                If tmpgroupstr = "" Then Exit Sub
                ' Full-width commas and spaces both act as group separators, and each space
                ' becomes its own comma; the empty entries that leaves are dropped.
                tmpgroupstr = Replace(tmpgroupstr, "，", ",", , , CompareMethod.Text)
                tmpgroupstr = Replace(tmpgroupstr, " ", ",", , , CompareMethod.Text)
                tmpgroupstr = tmpgroupstr.TrimEnd(",")
                Dim tmpgroup() As String
                ' RemoveEmptyEntries drops the blanks that runs of separators produce. For
                ' example, "A, B" becomes "A,,B" and then splits into A and B.
                tmpgroup = tmpgroupstr.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                curgroup = 0
                pregroup = -1
                curgroupgs = 0
                groupstr = tmpgroup
            Else
                ' With grouping off, the group fields get negative markers instead of group data.
                curgroup = -1
                pregroup = -2
                curgroupgs = 0
            End If
            Button6.Focus()
            Form2.Label1.Text = ""
            Form2.Label5.Text = "随机数"
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation, "提示信息")
        End Try
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Requires at least one row in DataGridView2, then passes the title, date, remark, count and
    ''' result text to writetologfile. Any exception is swallowed.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If DataGridView2.Rows.Count = 0 Then
                MsgBox("随机数未产生！请按开始按钮生成。", MsgBoxStyle.Information, "提示信息")
                Exit Sub
            End If
            writetologfile(TextBox2.Text, DateTimePicker1.Text, TextBox3.Text, TextBox1.Text, TextBox7.Text)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' In list mode a name list must have been imported. With CheckBox4 checked only Timer4 is
    ''' started; otherwise the rolling display starts and Button6 is disabled until another control
    ''' re-enables it.
    ''' </summary>
    Public Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            If CheckBox1.Checked = True And DataGridView1.Rows.Count = 0 Then
                MsgBox("请点击文件导入按钮导入人员等信息！", MsgBoxStyle.Information, "提示信息")
                Exit Sub
            End If
            DataGridView2.Focus()
            If CheckBox4.Checked = True Then
                Timer4.Enabled = True
            Else
                Button6.Enabled = False
                Button2.Enabled = True
                Timer1.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fires every 10 ms while the draw is running and shows one random entry at a time on both
    ''' forms. Any error, such as an empty array, is ignored for that tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If CheckBox1.Checked = True Then
                ' Rnd returns a value in [0,1), so Int(countxm1 * Rnd()) gives an index from 0 to
                ' countxm1 - 1, one of the names left.
                Label5.Text = rystr(Int(countxm1 * Rnd()))
                Form2.Label5.Text = Label5.Text
            Else
                ' Same index rule as above, over the countxm2 values of szarr.
                Label5.Text = szarr(Int(countxm2 * Rnd()))
                Form2.Label5.Text = Label5.Text
            End If
            Form2.Label5.Refresh()
            Label5.Refresh()
            ' Recentres both labels, since each new value can change the label width.
            Label5.Left = SplitContainer2.Panel2.Width / 2 - Label5.Width / 2
            Form2.Label5.Left = Form2.Width / 2 - Form2.Label5.Width / 2
        Catch ex As Exception
        End Try
    End Sub
End Class
