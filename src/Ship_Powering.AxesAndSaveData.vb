Imports System.Math
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call adds another label to the Y axis panel and shows it. Values get five decimals, so
    ''' 0.1234567 becomes 0.12346.
    ''' </summary>
    Private Sub PropYAxis(ByVal LocationX, ByVal LocationY, ByVal Text)
        Dim TexBox As New TextBox With {.Text = Format(Text, "0.00000"), .Location = New Point(LocationX, LocationY), .Size = New Size(50, 20), .BackColor = Color.Black, .ForeColor = Color.White}
        TexBox.Font = New Font("Times New Roman", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
        TexBox.BorderStyle = BorderStyle.None
        Pnl_Y_axis.Controls.Add(TexBox): Pnl_Y_axis.Visible = True
    End Sub

    Sub Yaxes()
        Dim fontfamily As New FontFamily("Times New Roman")
        Dim font As New Font(fontfamily, 9, FontStyle.Bold, GraphicsUnit.Point)
        Dim SF As New StringFormat()
        Dim Point As New PointF(10, 0)
        Dim bsh As New SolidBrush(Color.White)
        ' Centres the title vertically in GBox_Pressure: a height of 300 with a 100 high box gives Y =
        ' 100.
        Pct_Y_Value.Location = New Point(5, GBox_Pressure.Height / 2 - Pct_Y_Value.Height / 2)
        Dim g As Graphics
        ' Text drawn through CreateGraphics is not kept by the control, so it must be drawn again
        ' after the box repaints. Mono's libgdiplus draws no DirectionVertical text at a point, so
        ' the graphics are turned to run the title down the box.
        g = Pct_Y_Value.CreateGraphics()
        g.TranslateTransform(Pct_Y_Value.Width, 0)
        g.RotateTransform(90)
        g.DrawString("Pressure [N/m2]", font, bsh, Point, SF)
        g.Dispose() : font.Dispose() : fontfamily.Dispose() : bsh.Dispose() : SF.Dispose()
    End Sub

    Private Sub Btn_Clear_Pressure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear_Pressure.Click
        Picture_Pressure.Visible = False
        ' Dropping the image as well as hiding the box leaves no old plot to reappear.
        Picture_Pressure.Image = Nothing
        Lbl_Header.Visible = False
        Pnl_X_Axis.Visible = False
        Pnl_Y_axis.Visible = False
        Pct_Y_Value.Visible = False
        Pct_X_Value.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the powering table, its column headers and then one line a speed, as text to
    ''' OutPowering.txt in the output folder.
    ''' </summary>
    Private Sub Btn_Save_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Save_Data.Click
        Dim table As New System.Text.StringBuilder
        For Each column As ColumnHeader In PoweringView.Columns
            table.Append(String.Format("{0,-14}", column.Text))
        Next
        table.AppendLine()
        For Each row As ListViewItem In PoweringView.Items
            For Each cell As ListViewItem.ListViewSubItem In row.SubItems
                table.Append(String.Format("{0,-14}", cell.Text))
            Next
            table.AppendLine()
        Next
        Dim objWriter As New System.IO.StreamWriter(Txt_Output_Address.Text + "\OutPowering.txt")
        objWriter.Write(table.ToString())
        objWriter.Close()
    End Sub

End Class
