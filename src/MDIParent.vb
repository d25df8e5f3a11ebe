Public Class MDIParent

    ''' <summary>
    ''' MousePosition is in screen coordinates, so it is turned into the form's own. The label opens
    ''' just below the pointer, so it never lies under it and the picture keeps the mouse. The label is
    ''' AutoSize, so the two-line text sets its size. The hand cursor here is reset in MouseLeave.
    ''' </summary>
    Private Sub PictureBox4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture_Earth.MouseHover
        Label6.Visible = True
        Label6.Show()
        Dim cr, nx As Integer
        cr = PointToClient(Windows.Forms.Control.MousePosition).X
        nx = PointToClient(Windows.Forms.Control.MousePosition).Y + SystemInformation.CursorSize.Height
        Label6.Location = New Point(cr, nx)
        Label6.Text = "This software is applied to determine resistance and propulsion of a ship in open water." + Chr(13) + Chr(10) + "Northwind Marine Engineering Lab"
        Label6.BringToFront()
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Undoes both effects of the hover handler.
    ''' </summary>
    Private Sub PictureBox4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture_Earth.MouseLeave
        Label6.Hide()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ship_Powering is the default form instance, so repeated clicks show the same form. Any
    ''' exception while creating or showing it becomes a message box.
    ''' </summary>
    Private Sub Picture_Earth_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture_Earth.MouseClick
        Try
            Ship_Powering.Show()
        Catch ex As Exception
            MsgBox("Unable to Open the frame", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Ship_Powering.Show()
        Catch ex As Exception
            MsgBox("Unable to Open the frame", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
    End Sub

End Class
