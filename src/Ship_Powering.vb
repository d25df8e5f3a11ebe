' Implements a Windows Forms screen that lays out column headers for several detail-style list
' views and runs a ship powering estimate when the powering button is pressed. On load, each of
' three list views is emptied and then handed to a header-building routine. Every header routine
' follows the same steps: set Ndata, resize the shared Headers, TagName, TagPosition and TagWidth
' arrays, fill one slot per column, then add columns to the view in index order. Because those
' arrays and Ndata are shared, each header routine overwrites what the previous one left behind.
' The powering click handler wraps Power_Estimation, reporting success or failure in the window
' title.
Imports System.IO

Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_Back As System.Windows.Forms.Button
    Friend WithEvents Btn_Powering As System.Windows.Forms.Button
    Friend WithEvents Btn_Save_Data As System.Windows.Forms.Button
    Friend WithEvents Btn_Read_Data As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' Btn_Powering_Click writes a default into this box when it is empty, before Power_Estimation
    ''' runs.
    ''' </summary>
    Friend WithEvents Txt_Output_Address As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Input_Address As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtDimension As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Picture_Earth As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The header loops each declare their own loop variable named Z, which hides this field, so
    ''' those loops never change it.
    ''' </summary>
    Private Z As Integer

    ''' <summary>
    ''' Each view must start with no columns, because the header routines tag the column found at
    ''' index Z right after adding it. A leftover column at that index would receive the tag
    ''' instead.
    ''' </summary>
    Private Sub Main_Frame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Items are cleared together with the columns so no rows remain under the newly built
        ' header set.
        PoweringView.Columns.Clear()
        PoweringView.Items.Clear()
        HeaderPowering(PoweringView)

        PropellerGeometry.Columns.Clear()
        PropellerGeometry.Items.Clear()
        HeaderPropeller(PropellerGeometry)

        Propeller_Performance.Columns.Clear()
        Propeller_Performance.Items.Clear()
        HeaderKt_Kq(Propeller_Performance)
    End Sub

#Region "Properties Button and Text"
    ''' <summary>
    ''' Builds a 14-column layout of direction, type, length, position and rotation headers, with a
    ''' centered "No" column first. Only the "No" column is tagged Numeric; the other thirteen are
    ''' tagged String.
    ''' </summary>
    Private Sub HeaderGambar(ByVal View0 As Object)
        ' Ndata must be set before the ReDims, because it fixes both the array size and the bound
        ' of the column loop.
        Ndata = 14
        ReDim Headers(Ndata)
        ReDim TagName(Ndata)
        ReDim TagPosition(Ndata)
        ReDim TagWidth(Ndata)

        ' Width, alignment and tag are kept in parallel arrays at the same index, so a new column
        ' needs all four slots filled under one index.
        Headers(0) = "No"
        TagWidth(0) = 50
        TagPosition(0) = HorizontalAlignment.Center
        TagName(0) = "Numeric"

        Headers(1) = "X-Direction"
        TagWidth(1) = 100
        TagPosition(1) = HorizontalAlignment.Left
        TagName(1) = "String"

        Headers(2) = "Y-Direction"
        TagWidth(2) = 100
        TagPosition(2) = HorizontalAlignment.Left
        TagName(2) = "String"

        Headers(3) = "Z-Direction"
        TagWidth(3) = 100
        TagPosition(3) = HorizontalAlignment.Left
        TagName(3) = "String"

        Headers(4) = "Type"
        TagWidth(4) = 100
        TagPosition(4) = HorizontalAlignment.Left
        TagName(4) = "String"

        Headers(5) = "X-Length"
        TagWidth(5) = 100
        TagPosition(5) = HorizontalAlignment.Left
        TagName(5) = "String"

        Headers(6) = "Y-Length"
        TagWidth(6) = 100
        TagPosition(6) = HorizontalAlignment.Left
        TagName(6) = "String"

        Headers(7) = "Z-Length"
        TagWidth(7) = 100
        TagPosition(7) = HorizontalAlignment.Left
        TagName(7) = "String"

        Headers(8) = "X Position"
        TagWidth(8) = 100
        TagPosition(8) = HorizontalAlignment.Left
        TagName(8) = "String"

        Headers(9) = "Y Position"
        TagWidth(9) = 100
        TagPosition(9) = HorizontalAlignment.Left
        TagName(9) = "String"

        Headers(10) = "Z Position"
        TagWidth(10) = 100
        TagPosition(10) = HorizontalAlignment.Left
        TagName(10) = "String"

        Headers(11) = "X Rotation"
        TagWidth(11) = 100
        TagPosition(11) = HorizontalAlignment.Left
        TagName(11) = "String"

        Headers(12) = "Y Rotation"
        TagWidth(12) = 100
        TagPosition(12) = HorizontalAlignment.Left
        TagName(12) = "String"

        Headers(13) = "Z Rotation"
        TagWidth(13) = 100
        TagPosition(13) = HorizontalAlignment.Left
        TagName(13) = "String"

        ' View0 is typed Object, so .View and .Columns are resolved late, at run time. Passing
        ' anything other than a list view fails only when these members are reached.
        With View0
            .View = Windows.Forms.View.Details
            ' The loop stops before the last slot, which no header fills. Column Z is looked up
            ' right after it is added, so the Add order must match the index.
            For Z As Integer = 0 To Ndata - 1
                With .Columns
                    .Add(Headers(Z), TagWidth(Z), TagPosition(Z))
                End With
                ' The tag marks each column as holding Numeric or String text. The tag value comes
                ' from the same index as the header.
                .Columns(Z).Tag = TagName(Z)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Lays out eight columns: a row number, a time column and six force or moment columns labelled
    ''' in newtons or newton-metres. Only the first two columns are centered and tagged Numeric.
    ''' </summary>
    Private Sub Timeseries(ByVal View0 As Object)
        Ndata = 8
        ' ReDim with Ndata = 8 gives slots 0 to 8, so nine slots exist. The loop below adds eight
        ' columns, from 0 to 7.
        ReDim Headers(Ndata)
        ReDim TagName(Ndata)
        ReDim TagPosition(Ndata)
        ReDim TagWidth(Ndata)

        Headers(0) = "No"
        TagWidth(0) = 60
        TagPosition(0) = HorizontalAlignment.Center
        TagName(0) = "Numeric"

        Headers(1) = "Time [sec]"
        TagWidth(1) = 85
        TagPosition(1) = HorizontalAlignment.Center
        TagName(1) = "Numeric"

        Headers(2) = "Surge [N]"
        TagWidth(2) = 100
        TagPosition(2) = HorizontalAlignment.Left
        TagName(2) = "String"

        Headers(3) = "Heave [N]"
        TagWidth(3) = 100
        TagPosition(3) = HorizontalAlignment.Left
        TagName(3) = "String"

        Headers(4) = "Sway  [N]"
        TagWidth(4) = 100
        TagPosition(4) = HorizontalAlignment.Left
        TagName(4) = "String"

        Headers(5) = "Roll  [Nm]"
        TagWidth(5) = 100
        TagPosition(5) = HorizontalAlignment.Left
        TagName(5) = "String"

        Headers(6) = "Pitch [Nm]"
        TagWidth(6) = 100
        TagPosition(6) = HorizontalAlignment.Left
        TagName(6) = "String"

        Headers(7) = "Yaw   [Nm]"
        TagWidth(7) = 100
        TagPosition(7) = HorizontalAlignment.Left
        TagName(7) = "String"

        With View0
            .View = Windows.Forms.View.Details
            For Z As Integer = 0 To Ndata - 1
                With .Columns
                    .Add(Headers(Z), TagWidth(Z), TagPosition(Z))
                End With
                .Columns(Z).Tag = TagName(Z)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Produces the same eight headers, widths, alignments and tags as Timeseries, including the
    ''' "Time [sec]" column.
    ''' </summary>
    Private Sub Spectrum(ByVal View0 As Object)
        Ndata = 8
        ReDim Headers(Ndata)
        ReDim TagName(Ndata)
        ReDim TagPosition(Ndata)
        ReDim TagWidth(Ndata)

        Headers(0) = "No"
        TagWidth(0) = 60
        TagPosition(0) = HorizontalAlignment.Center
        TagName(0) = "Numeric"

        Headers(1) = "Time [sec]"
        TagWidth(1) = 85
        TagPosition(1) = HorizontalAlignment.Center
        TagName(1) = "Numeric"

        Headers(2) = "Surge [N]"
        TagWidth(2) = 100
        TagPosition(2) = HorizontalAlignment.Left
        TagName(2) = "String"

        Headers(3) = "Heave [N]"
        TagWidth(3) = 100
        TagPosition(3) = HorizontalAlignment.Left
        TagName(3) = "String"

        Headers(4) = "Sway  [N]"
        TagWidth(4) = 100
        TagPosition(4) = HorizontalAlignment.Left
        TagName(4) = "String"

        Headers(5) = "Roll  [Nm]"
        TagWidth(5) = 100
        TagPosition(5) = HorizontalAlignment.Left
        TagName(5) = "String"

        Headers(6) = "Pitch [Nm]"
        TagWidth(6) = 100
        TagPosition(6) = HorizontalAlignment.Left
        TagName(6) = "String"

        Headers(7) = "Yaw   [Nm]"
        TagWidth(7) = 100
        TagPosition(7) = HorizontalAlignment.Left
        TagName(7) = "String"

        With View0
            .View = Windows.Forms.View.Details
            For Z As Integer = 0 To Ndata - 1
                With .Columns
                    .Add(Headers(Z), TagWidth(Z), TagPosition(Z))
                End With
                .Columns(Z).Tag = TagName(Z)
            Next
        End With
    End Sub


    ''' <summary>
    ''' Lays out four centered propeller-performance columns: advance ratio J, Kt, 10Kq and Eta. All
    ''' four are tagged String.
    ''' </summary>
    Private Sub HeaderPropellerView(ByVal View0 As Object)
        Ndata = 4
        ReDim Headers(Ndata)
        ReDim TagName(Ndata)
        ReDim TagPosition(Ndata)
        ReDim TagWidth(Ndata)

        Headers(0) = "Adv (J)"
        TagWidth(0) = 80
        TagPosition(0) = HorizontalAlignment.Center
        TagName(0) = "String"

        Headers(1) = "Kt"
        TagWidth(1) = 95
        TagPosition(1) = HorizontalAlignment.Center
        TagName(1) = "String"

        Headers(2) = "10Kq"
        TagWidth(2) = 95
        TagPosition(2) = HorizontalAlignment.Center
        TagName(2) = "String"

        Headers(3) = "Eta"
        TagWidth(3) = 95
        TagPosition(3) = HorizontalAlignment.Center
        TagName(3) = "String"

        With View0
            .View = Windows.Forms.View.Details
            ' With Ndata = 4 this adds columns 0 to 3, so the arrays' fifth slot, index 4, is left
            ' unfilled.
            For Z As Integer = 0 To Ndata - 1
                With .Columns
                    .Add(Headers(Z), TagWidth(Z), TagPosition(Z))
                End With
                .Columns(Z).Tag = TagName(Z)
            Next
        End With
    End Sub

#End Region

#Region "Power Estimattion"

    ''' <summary>
    ''' Runs the powering computation while the window title reports progress. Any exception raised
    ''' inside the Try block is caught here, so a failed estimate shows a message box instead of
    ''' ending the program.
    ''' </summary>
    Private Sub Btn_Powering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Powering.Click
        ' The wait cursor is set before the Try block, so it stays visible for the whole
        ' computation, including the failure path.
        Me.Cursor = Cursors.WaitCursor
        Me.Text = "Ship Powering Computation, Please Wait... !"
        Try
            ' An empty output text is replaced before Power_Estimation is called, so the box never
            ' holds an empty string when the estimate starts.
            If Txt_Output_Address.Text = "" Then
                Txt_Output_Address.Text = "C:"
            End If

            ' The completed title is set only if Power_Estimation returns without throwing.
            Call Power_Estimation()
            Me.Text = "Ship Powering Computation Completed"
        Catch ex As Exception
            ' Every exception type lands here with the same prompt about the input file name. The
            ' exception's own message is appended after a line break so the user can see the
            ' actual cause.
            MsgBox("Please check the input file name" & vbCrLf & ex.Message)
            Me.Text = "Ship Powering Computation Failed"
        Finally
        End Try
        ' The cursor is reset after the Try block whether the estimate succeeded or was caught.
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region

End Class
