''' <summary>
''' Displays draw results full-size over a background copied from Form1 and passes key presses and
''' clicks back to Form1's controls. Space calls Form1.Button2_Click while Timer1 runs and Button2
''' is enabled. Enter calls Button6_Click once Timer1 and Button2 are off and Button6 is on, which
''' is the state PictureBox2 sets. Escape or PictureBox4 returns to Form1. Double-clicking the panel
''' cycles through four background images and keeps the position in My.Settings("backimg").
''' </summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel1.BackgroundImage = Form1.SplitContainer2.Panel2.BackgroundImage

        ' Centres Label5 horizontally, one third of the way down the form.
        Label5.Top = Me.Height / 3
        Label5.Left = Me.Width / 2 - Label5.Width / 2
    End Sub

    Private Sub Panel1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.DoubleClick
        Try
            ' The cycle runs 1→2→3→4→1. Any other stored value leaves the image and the setting
            ' unchanged.
            If My.Settings("backimg") = "1" Then
                Panel1.BackgroundImage = My.Resources.HELP
                My.Settings("backimg") = "2"
            ElseIf My.Settings("backimg") = "2" Then
                Panel1.BackgroundImage = My.Resources.titletop
                My.Settings("backimg") = "3"
            ElseIf My.Settings("backimg") = "3" Then
                Panel1.BackgroundImage = My.Resources.zxb_echsyscom
                My.Settings("backimg") = "4"
            ElseIf My.Settings("backimg") = "4" Then
                Panel1.BackgroundImage = My.Resources.blog
                My.Settings("backimg") = "1"
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub autodo(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Me.Focus()
        ' Keys.Space and Keys.Enter equal the character codes of a space (32) and a carriage
        ' return (13), so they can be compared with Asc.
        If Form1.Timer1.Enabled = True And Form1.Button2.Enabled = True And Asc(e.KeyChar) = Keys.Space Then '定时器开始，停止按钮有效，按空格
            Form1.Button2_Click(sender, New EventArgs())
        ElseIf Form1.Timer1.Enabled = False And Form1.Button2.Enabled = False And Form1.Button6.Enabled = True And Asc(e.KeyChar) = Keys.Enter Then '按回车
            Form1.Button6_Click(sender, New EventArgs())
        End If

        ' Escape is checked on its own, after the Space and Enter branches.
        If Asc(e.KeyChar) = Keys.Escape Then
            Form1.Visible = True
            Me.Hide()
        End If
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        Form1.Visible = True
        Me.Hide()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If Form1.Timer1.Enabled = True Then
            Form1.Timer1.Enabled = False
        End If

        If Form1.Timer2.Enabled = True Then
            Form1.Timer2.Enabled = False
        End If
        If Form1.Timer4.Enabled = True Then
            Form1.Timer4.Enabled = False
        End If
        ' Stops the timers and leaves Form1 in the state where Enter in autodo triggers Button6.
        Form1.Button6.Enabled = True
        Form1.Button2.Enabled = False
    End Sub


End Class
