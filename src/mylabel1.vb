''' <summary>
''' A label that the user can drag with the mouse inside its parent's client area. OnMouseDown
''' records the grab offset and the allowed range, saves the text colour and turns it blue.
''' OnMouseMove repositions the label while a drag is on, clamping it at each edge, and OnMouseUp
''' restores the colour and ends the drag.
''' </summary>
Public Class mylabel1
    Inherits System.Windows.Forms.Label
    Private MousePos2 As Point
    Private DragRect As Rectangle
    Private draging As Boolean = False
    Private oldcolor As System.Drawing.Color

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' MousePos2 is taken so that OnMouseMove's arithmetic gives the current Left and Top, and
        ' DragRect holds the screen positions for which the label stays inside the parent.
        Me.MousePos2 = New Point(MousePosition.X - Me.Parent.Left - Me.Left, MousePosition.Y - Me.Parent.Top - Me.Top)
        Me.DragRect = New Rectangle(Me.Parent.Left + Me.MousePos2.X, Me.Parent.Top + Me.MousePos2.Y, _
            Me.Parent.ClientSize.Width - Me.Width, Me.Parent.ClientSize.Height - Me.Height)
        ' Saved here so OnMouseUp can put it back after the blue highlight.
        Me.oldcolor = Me.ForeColor
        Me.ForeColor = System.Drawing.Color.Blue
        Me.draging = True
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Moves the label only between a mouse-down and the next mouse-up; plain hovering just
        ' passes the event on.
        If draging Then
            If MousePosition.X < DragRect.Left Then
                Me.Left = 0
            ElseIf MousePosition.X > DragRect.Right Then
                ' Pins the label's right edge to the client area's right edge, so a client width
                ' of 300 and a label width of 50 give Left 250.
                Me.Left = Me.Parent.ClientSize.Width - Me.Width
            Else
                ' Example: with Parent.Left 100, a grab at screen X 500 when Left was 120 gives
                ' MousePos2.X 280. Moving the cursor to 530 then gives Left 150, following the
                ' cursor by 30. DragRect.Left is 380, so any X below that pins Left at 0.
                Me.Left = MousePosition.X - Me.Parent.Left - Me.MousePos2.X
            End If
            If MousePosition.Y < DragRect.Top Then
                Me.Top = 0
            ElseIf MousePosition.Y > DragRect.Bottom Then
                Me.Top = Me.Parent.ClientSize.Height - Me.Height
            Else
                Me.Top = MousePosition.Y - Me.Parent.Top - Me.MousePos2.Y
            End If
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.ForeColor = oldcolor
        Me.draging = False
        MyBase.OnMouseUp(e)
    End Sub

End Class
