' Search, details, cell click and row header click, through the program's own start, with the
' addrep stand-in (stubs/) running.
Public Class DatabaseTests

    Private Shared ReadOnly Row110 As String() = {"110 N KANSAS AVE", "OLATHE KS 66061", "301", "288", "10011", "DP24000000 0094", "110", "N", "KANSAS", "AVE", "", "", "OLATHE", "KS", "66061", "2241520.7", "197910.2", "38.884", "-94.819"}
    Private Shared ReadOnly Row120 As String() = {"120 N KANSAS AVE", "OLATHE KS 66061", "301", "288", "10012", "DP24000000 0095", "120", "N", "KANSAS", "AVE", "STE", "2", "OLATHE", "KS", "66061", "2241541.5", "197969.8", "38.8842", "-94.8189"}

    ''' <summary>
    ''' Fails unless the grid holds exactly one row, then gives that row's cell values as text.
    ''' </summary>
    Private Shared Function GridRow(form As AWSTray2.Form1) As String()
        Assert.Equal(1, form.DataGridView1.Rows.Count)
        Return form.DataGridView1.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray()
    End Function

    ' Types the search and picks the candidate at the index, closing the drop-down.
    Private Shared Sub Pick(form As AWSTray2.Form1, search As String, index As Integer)
        form.txtSearch.Text = search
        form.FindMailName_1ComboBox.SelectedIndex = index
        ' Setting SelectedIndex alone does not close the list, so the close is raised as Windows
        ' Forms would raise it when the user closes the drop-down.
        FormTests.CallProtected(form.FindMailName_1ComboBox, "OnDropDownClosed", EventArgs.Empty)
    End Sub

    ' Shows the window, types "1" and picks the candidate 110 N KANSAS AVE.
    Private Shared ReadOnly PickAddress As Action(Of AWSTray2.Form1)() = {
        AddressOf FormTests.ClickTrayIcon,
        Sub(form) Pick(form, "1", 1)}

    ''' <summary>
    ''' Typing "1" must list exactly these four candidates, each as "address|city line", in this
    ''' order; "4711" must list none.
    ''' </summary>
    <Fact>
    Public Sub SearchListsOnlyJohnsonCountyCandidates()
        FormTests.RunProgram(
            AddressOf FormTests.ClickTrayIcon,
            Sub(form)
                form.txtSearch.Text = "1"
                Assert.Equal({"100 N KANSAS AVE|OLATHE KS 66061", "110 N KANSAS AVE|OLATHE KS 66061", "120 N KANSAS AVE|OLATHE KS 66061", "1200 E SANTA FE ST|OLATHE KS 66061"},
                             form.FindMailName_1ComboBox.Items.Cast(Of String).ToArray())
                form.txtSearch.Text = "4711"
                Assert.Empty(form.FindMailName_1ComboBox.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub PickingACandidateFillsTheRowAndCopiesIt()
        ' PickAddress runs first, so these steps start with the window shown and 110 N KANSAS AVE
        ' picked.
        FormTests.RunProgram(PickAddress.Concat({
            Sub(form)
                Assert.Equal(Row110, GridRow(form))
                Assert.Contains("110 N KANSAS AVE", Clipboard.GetText())
                Assert.Same(form.TabPage2, form.WebB.Parent)

                ' This time the pick comes from the arrow key's KeyUp rather than from the
                ' drop-down closing; index 2 is 120 N KANSAS AVE in the list that the first test
                ' checks.
                form.FindMailName_1ComboBox.SelectedIndex = 2
                FormTests.CallProtected(form.FindMailName_1ComboBox, "OnKeyUp", New KeyEventArgs(Keys.Down))
                Assert.Equal(Row120, GridRow(form))
                Assert.Contains("120 N KANSAS AVE", Clipboard.GetText())

                ' A location with a single tax unit leaves the previous tax unit empty.
                Pick(form, "600", 0)
                Assert.Equal({"600 E 151ST ST", "OLATHE KS 66062", "317", ""}, GridRow(form).Take(4))
            End Sub}).ToArray())
    End Sub

    <Fact>
    Public Sub CellClickCopiesTheCellsValue()
        FormTests.RunProgram(PickAddress.Concat({
            Sub(form)
                ' Column 5 of row 0 is the cell holding "DP24000000 0094" in Row110.
                FormTests.CallProtected(form.DataGridView1, "OnCellContentClick", New DataGridViewCellEventArgs(5, 0))
                Assert.Equal("DP24000000 0094", Clipboard.GetText())
            End Sub}).ToArray())
    End Sub

    <Fact>
    Public Sub RowHeaderClickCopiesTheRowAsOneLine()
        FormTests.RunProgram(PickAddress.Concat({
            Sub(form)
                ' Column -1 with row 0 stands for the header of the first row; the clipboard must
                ' then hold all of that row's cells joined by commas.
                FormTests.CallProtected(form.DataGridView1, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                Assert.Equal(String.Join(",", Row110), Clipboard.GetText())
            End Sub}).ToArray())
    End Sub
End Class
