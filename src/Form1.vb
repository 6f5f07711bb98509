' Runs a small address lookup window. Typing in the search box calls a stored geocoding procedure
' and fills the drop-down with address and city pairs. Picking or typing a candidate geocodes it
' again for one match, looks up its tax units from the X and Y values, and shows that match as the
' grid's single row. Row 0 of the grid then drives the embedded browser, which gets a fixed query
' string with the row's TaxPropID swapped in, and the grid content is copied to the clipboard.
' Each database method opens its own connection from the application's connection setting, so
' calls share no connection state.
Imports System.Data.SqlClient
Imports System.Drawing.Region
Imports System.Drawing.Drawing2D

Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds an extra class-style bit to the parameters the base form supplies; CreateParams is read
    ''' when the window handle is created, so the bit applies from creation on.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Clicking a content cell sends the browser to the page for that row's TaxPropID and copies
    ''' the clicked cell's value; a header click gives row index -1, the row lookup throws, and the
    ''' catch leaves everything unchanged.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Try
            Dim webAddress As String = "http://ims.county.example/aims2/identifypropfeature.asp?id=DP24000000%200093&db=jocopub&lyr=property_pl&fld=taxpropid&src=aims2&scr=elv"
            ' Only the fixed id text inside the template is swapped for the TaxPropID value; the
            ' rest of the query string stays as written.
            WebB.Navigate(New System.Uri(webAddress.Replace("DP24000000%200093", DataGridView1.Rows(e.RowIndex).Cells("TaxPropID").Value)))

            Clipboard.SetDataObject(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' PopulateDataGridView must run first, because doWeb and doClipboard both read the grid it has
    ''' just rebuilt.
    ''' </summary>
    Private Sub FindMailName_1ComboBox_DropDownClosed1(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindMailName_1ComboBox.DropDownClosed
        Try
            ' Items are built in doLookup as address|city, so for "100 MAIN ST|SOMETOWN" element 0
            ' is "100 MAIN ST " and Trim removes the space; text with no pipe passes through
            ' whole.
            Dim result() As String = FindMailName_1ComboBox.Text.Split("|")
            PopulateDataGridView(result(0).Trim())
            doWeb()
            doClipboard()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same sequence as the drop-down close, but after every key release, so each
    ''' keystroke triggers a geocode, a tax unit lookup, a navigation and a clipboard copy.
    ''' </summary>
    Private Sub FindMailName_1ComboBox_KeyUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FindMailName_1ComboBox.KeyUp
        Try
            Dim result() As String = FindMailName_1ComboBox.Text.Split("|")
            PopulateDataGridView(result(0).Trim())
            doWeb()
            doClipboard()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads only row 0, which is the single row PopulateDataGridView leaves; with an empty grid
    ''' the index throws and the browser keeps its current page.
    ''' </summary>
    Private Sub doWeb()
        Try
            Dim webAddress As String = "http://ims.county.example/aims2/identifypropfeature.asp?id=DP24000000%200093&db=jocopub&lyr=property_pl&fld=taxpropid&src=aims2&scr=elv"
            WebB.Navigate(New System.Uri(webAddress.Replace("DP24000000%200093", DataGridView1.Rows(0).Cells("TaxPropID").Value)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies what the grid reports as its clipboard content, which follows the grid's current
    ''' selection.
    ''' </summary>
    Private Sub doClipboard()
        Try
            Clipboard.SetDataObject(DataGridView1.GetClipboardContent)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every text change reruns doLookup, so the candidate list is rebuilt from scratch on each
    ''' keystroke.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            doLookup(txtSearch.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the clicked row's cell values as one comma-joined line.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        Try
            Dim csv As String = ""
            For Each Cell As DataGridViewCell In DataGridView1.Rows(e.RowIndex).Cells
                ' Concatenation with & turns an empty cell into nothing but still adds its comma,
                ' so column positions stay aligned.
                csv += Cell.Value & ","
            Next

            ' Cells A, B, C build "A,B,C,", and removing the last character gives "A,B,C".
            csv = csv.Remove(csv.Length - 1, 1)

            Clipboard.SetDataObject(csv)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the box raises TextChanged, so doLookup also runs with empty text and rebuilds the
    ''' drop-down.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtSearch.Clear()
        txtSearch.Focus()
    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the form 250 pixels in from the right and bottom of the primary working area; a
        ' 1920-wide area and a 400-wide form give Left = 1920 - 650 = 1270.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - (Me.Width + 250)
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - (Me.Height + 250)
    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Builds a rounded outline the size of the form from four 40-by-40 corner arcs joined by
        ' straight edges, clips the window to it, then draws it with an 8-pixel black pen.
        Dim gp As New GraphicsPath
        gp.StartFigure()
        ' Arcs go clockwise: top-left starts at 180 degrees, then top-right at -90, bottom-right
        ' at 0 and bottom-left at 90, each sweeping 90 degrees.
        gp.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        gp.AddLine(40, 0, Me.Width - 40, 0)
        gp.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        gp.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        gp.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        gp.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        gp.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        gp.CloseFigure()
        ' Setting Region on each paint makes the clip follow the form's current Width and Height;
        ' since the path lies on the outer edge, about half the pen width falls outside the
        ' region.
        Me.Region = New Region(gp)
        Dim b As New SolidBrush(Color.Black)
        Dim p As New Pen(b, 8)
        e.Graphics.DrawPath(p, gp)
        ' Pen, brush and path are released after drawing; the region was already built from the
        ' path above.
        p.Dispose()
        b.Dispose()
        gp.Dispose()

    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' A minimized form is hidden entirely, so it returns only through the restore command or a
        ' left click on the icon.
        If FormWindowState.Minimized = Me.WindowState Then
            Hide()
        End If
    End Sub

    Private Sub cmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmClose.Click
        Me.Close()
    End Sub

    Private Sub cmRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRestore.Click
        ' Show comes before resetting the state so the hidden, still-minimized window becomes
        ' visible and is then restored.
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub AIMSIcon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AIMSIcon.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Show()
            WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub cmHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmHide.Click
        Me.Hide()
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        ' Opens a fixed mailto link with whatever mail handler the system has registered.
        System.Diagnostics.Process.Start("mailto:mapper@county.example")
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Minimizing here triggers Form1_Resize, which then hides the form.
        Me.WindowState = FormWindowState.Minimized
    End Sub

#Region "Subroutines"

    ''' <summary>
    ''' Asks spGeocode for up to 25 candidates for the typed text and lists only rows whose County
    ''' column equals a fixed county name, each as AddressLine|CityLine so the selection handlers
    ''' can split the address back out.
    ''' </summary>
    Private Sub doLookup(ByVal strAddress As String)
        Using cnn As SqlConnection = New SqlConnection(My.Settings.addrepConnectionString)

            ' first, clear the items in the combo box
            ' and the text (but don't tank the underlying
            ' dataset)

            Me.FindMailName_1ComboBox.Items.Clear()

            ' Now, define the command to run
            ' use a stored procedure to fill this in.
            Dim cmd As New SqlCommand()
            cmd.Connection = cnn
            cmd.CommandText = "spGeocode"
            cmd.CommandType = CommandType.StoredProcedure

            ' Now, define the parameter
            ' WE run the low-level geocoder here ARRRR
            Dim ParamStruct As New SqlParameter
            ParamStruct.ParameterName = "@AddressLine"
            ParamStruct.SqlDbType = SqlDbType.VarChar
            ParamStruct.Direction = ParameterDirection.Input
            ParamStruct.Value = strAddress
            cmd.Parameters.Add(ParamStruct)

            ParamStruct = New SqlParameter
            ParamStruct.ParameterName = "@MaxReturns"
            ParamStruct.SqlDbType = SqlDbType.Int
            ParamStruct.Direction = ParameterDirection.Input
            ' Caps the candidate count at 25; PopulateDataGridView calls the same procedure with
            ' 1.
            ParamStruct.Value = 25
            cmd.Parameters.Add(ParamStruct)

            ParamStruct = New SqlParameter
            ParamStruct.ParameterName = "@GeocodeOption"
            ParamStruct.SqlDbType = SqlDbType.Int
            ParamStruct.Direction = ParameterDirection.Input
            ' Both geocoder calls pass the same option value, 20.
            ParamStruct.Value = 20
            cmd.Parameters.Add(ParamStruct)

            ' Open the connection.
            cnn.Open()
            ' Grab the data reader.
            Dim DR As SqlDataReader = cmd.ExecuteReader()

            ' This is where the func gets it's data.

            If DR.HasRows Then

                While DR.Read
                    ' Rows from other counties are skipped, so the list can hold fewer than 25
                    ' items, or none even when rows come back.
                    If DR("County") = "Johnson" Then
                        ' Put the FULL ADDRESS in the list box
                        Me.FindMailName_1ComboBox.Items.Add(DR("AddressLine") & "|" & DR("CityLine"))
                    End If
                End While
            Else
                ' With no rows the combo box stays empty after the clear above.
                Console.WriteLine("No rows returned.")
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Geocodes one address, gets its tax units from doTaxUnit using the row's X and Y, and puts
    ''' the built row into the grid as its only row.
    ''' </summary>
    Private Sub PopulateDataGridView(ByVal strAddress As String)

        ' Use this configuration
        Dim strRowData As String() = Nothing

        ' We put the geocoder call inline because it is more stable than the 
        ' keys that are (at this time) not 100% guaranteed to generate.
        Using cnn As SqlConnection = New SqlConnection(My.Settings.addrepConnectionString)

            ' Now, define the command to run
            ' use a stored procedure to fill this in.
            Dim cmd As New SqlCommand()
            cmd.Connection = cnn
            cmd.CommandText = "spGeocode"
            cmd.CommandType = CommandType.StoredProcedure

            ' Now, define the parameter
            ' WE run the low-level geocoder here ARRRR
            Dim ParamStruct As New SqlParameter
            ParamStruct.ParameterName = "@AddressLine"
            ParamStruct.SqlDbType = SqlDbType.VarChar
            ParamStruct.Direction = ParameterDirection.Input
            ParamStruct.Value = strAddress
            cmd.Parameters.Add(ParamStruct)

            ParamStruct = New SqlParameter
            ParamStruct.ParameterName = "@MaxReturns"
            ParamStruct.SqlDbType = SqlDbType.Int
            ParamStruct.Direction = ParameterDirection.Input
            ' Requests one match; if more rows come back, the loop overwrites strRowData and only
            ' the last one reaches the grid.
            ParamStruct.Value = 1
            cmd.Parameters.Add(ParamStruct)

            ParamStruct = New SqlParameter
            ParamStruct.ParameterName = "@GeocodeOption"
            ParamStruct.SqlDbType = SqlDbType.Int
            ParamStruct.Direction = ParameterDirection.Input
            ParamStruct.Value = 20
            cmd.Parameters.Add(ParamStruct)

            ' Open the connection.
            cnn.Open()
            ' Grab the data reader.

            Dim DR As SqlDataReader = cmd.ExecuteReader()

            If DR.HasRows Then
                While DR.Read

                    ' X and Y pass through doTaxUnit's Integer parameters, so any fractional part
                    ' is lost in the implicit conversion.
                    Dim strTaxCode As String = doTaxUnit(DR("X"), DR("Y"))

                    ' Order must match the grid columns: MailAddLine, MailCityLine, TaxUnit,
                    ' TaxUnitPrevious, APID, TaxPropID and so on. SrcID fills the APID column.
                    ' "301,288" gives current 301 and previous 288; a single "301" leaves the
                    ' previous one empty.
                    strRowData = New String() {DR("AddressLine"), DR("CityLine"), strTaxCode.Split(",")(0), (strTaxCode & ",").Split(",")(1), DR("SrcID"), DR("TaxPropID"), DR("StreetNumber"), DR("Predirection"), DR("StreetName"), DR("StreetType"), DR("SecUnitDesignator"), DR("SecUnit"), DR("City"), DR("State"), DR("ZipCode"), DR("X"), DR("Y"), DR("Latitude"), DR("Longitude")}

                End While
            Else
                Console.WriteLine("No rows returned.")
            End If

        End Using

        ' The grid holds at most one row, which doWeb reads as row 0; with no match it is left empty.
        With DataGridView1.Rows
            .Clear()
            ' After an empty result, doWeb's read of row 0 throws and the browser keeps its
            ' previous page.
            If strRowData IsNot Nothing Then .Add(strRowData)
        End With

    End Sub


    ''' <summary>
    ''' Calls spTaxUnitAPR with the point and returns every TaxUnit value joined by commas; rows 5
    ''' and 12 build "5,12," and return "5,12".
    ''' </summary>
    Private Function doTaxUnit(ByVal X As Integer, ByVal Y As Integer) As String
        Using cnn As SqlConnection = New SqlConnection(My.Settings.addrepConnectionString)

            ' Now, define the command to run
            ' use a stored procedure to fill this in.
            Dim cmd As New SqlCommand()
            cmd.Connection = cnn
            cmd.CommandText = "spTaxUnitAPR"
            cmd.CommandType = CommandType.StoredProcedure

            ' Now, define the parameter
            Dim ParamStruct As New SqlParameter
            ParamStruct.ParameterName = "@X"
            ParamStruct.SqlDbType = SqlDbType.Int
            ParamStruct.Direction = ParameterDirection.Input
            ParamStruct.Value = X
            cmd.Parameters.Add(ParamStruct)

            ParamStruct = New SqlParameter
            ParamStruct.ParameterName = "@Y"
            ParamStruct.SqlDbType = SqlDbType.Int
            ParamStruct.Direction = ParameterDirection.Input
            ParamStruct.Value = Y
            cmd.Parameters.Add(ParamStruct)

            ' Open the connection.
            cnn.Open()
            ' Grab the data reader.

            Dim DR As SqlDataReader = cmd.ExecuteReader()

            Dim strTUID As String = ""


            If DR.HasRows Then

                While DR.Read
                    ' alright, trap the TUIDSTR value and run it back in....
                    strTUID += DR("TaxUnit") & ","
                End While
            Else
                Console.WriteLine("No rows returned.")
            End If
            ' Drops the trailing comma; with no rows strTUID is empty, Substring with length -1
            ' throws, and the exception passes out of PopulateDataGridView to the calling handler,
            ' whose catch leaves the grid unchanged.
            Return strTUID.Substring(0, strTUID.Length - 1)
        End Using

    End Function
#End Region

End Class
