''' <summary>
''' Drives Form1, the add-in's name list, on a book whose five names the constructor defines in R1C1
''' text before starting the add-in. Each test then opens the list with OpenList, which closes the
''' first-click version dialog. Sheet1!A1 holds 5, so rng's first cell shows 5 and twice evaluates
''' to 10. Each kind of name lands in its own grid: the reference in DataGrid1, the string in
''' DataGrid2, the number in DataGrid3 and the two formulas in DataGrid4.
''' </summary>
Public Class Form1Tests
    Inherits AddInTest

    Public Sub New()
        Define("rng", "=Sheet1!R1C1:R2C2", "str", "=""abc""", "num", "=12.5", "twice", "=Sheet1!R1C1*2", "div", "=1/0")
        Start()
    End Sub

    <Fact>
    Public Sub ListsEachNameInTheGridOfItsKind()
        Dim f1 As Form1 = OpenList()
        ' Skip(1) drops the first column of each row, so rng's row reads its name, its A1
        ' definition without the "=", and 5, the value of the range's first cell.
        Assert.Equal({"rng", "Sheet1!$A$1:$B$2", "5"}, Rows(f1.DataGrid1).Single().ItemArray.Skip(1))
        Assert.Equal({"str", """abc"""}, Rows(f1.DataGrid2).Single().ItemArray.Skip(1))
        Assert.Equal({"num", "12.5"}, Rows(f1.DataGrid3).Single().ItemArray.Skip(1))
        ' The DataGrid4 rows run div before twice, and the 1/0 error reaches the grid as the text
        ' #DIV/0!.
        Assert.Equal({"div", "1/0", "#DIV/0!", "twice", "Sheet1!$A$1*2", "10"}, Rows(f1.DataGrid4).SelectMany(Function(r) r.ItemArray.Skip(1)))
        Assert.All(f1.DataGrid4.TableStyles(0).GridColumnStyles.Cast(Of DataGridColumnStyle)(), Sub(c) Assert.Equal(c.HeaderText, c.MappingName))
    End Sub

    <Fact>
    Public Sub EditOpensForm3WithTheSelectedName()
        Dim f1 As Form1 = OpenList()
        f1.Button1.PerformClick()
        Dim f3 As Form3 = Open(Of Form3)().Single()
        Assert.Equal("rng", f3.TextBox1.Text)
        Assert.Equal("Sheet1!$A$1:$B$2", f3.TextBox2.Text)
        Assert.False(f1.Visible)
    End Sub

    <Fact>
    Public Sub SelectDeleteDeletesOnlyTheTickedName()
        Dim f1 As Form1 = OpenList()
        ' This ticks 選択 on num's row, the only row in DataGrid3, so that Button6 deletes it.
        Rows(f1.DataGrid3).Single()("選択") = True
        f1.Button6.PerformClick()
        ' The remaining names come back in the case-insensitive sorted order of Names.
        Assert.Equal({"div", "rng", "str", "twice"}, Book.Names.Cast(Of Object)().Select(Function(n) n.Name))
        Assert.Empty(Rows(f1.DataGrid3))
    End Sub

    ''' <summary>The 文字列 grid is empty; the focus goes in and out of the grids, and a click into its 名前 cell is followed by 更新.</summary>
    <Fact>
    Public Sub ClicksInAndOutOfAnEmptyGridThrowNothingAndATickStillDeletes()
        Book.Names.Item("str").Delete()
        Dim f1 As Form1 = OpenList()
        For Each c As Control In New Control() {f1.DataGrid2, f1.Button2, f1.DataGrid1, f1.DataGrid2, f1.DataGrid3}
            c.Focus()
            Application.DoEvents()
        Next
        Click(f1.DataGrid2, 0, 1)
        Click(f1.DataGrid2, 0, 0)
        f1.Button7.Focus()
        f1.Button7.PerformClick()
        f1.DataGrid3.Focus()
        Click(f1.DataGrid3, 0, 0)
        f1.Button6.Focus()
        f1.Button6.PerformClick()
        ' Only num is gone, so the click at row 0, column 0 of DataGrid3 still ticked it after the
        ' focus moves and the clicks into the empty DataGrid2.
        Assert.Equal({"div", "rng", "twice"}, Book.Names.Cast(Of Object)().Select(Function(n) n.Name))
    End Sub

    Private Shared Sub Settle()
        ' Twenty rounds of DoEvents with a 50 ms sleep give queued window messages about a second
        ' to run.
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
    End Sub

    Private Shared Sub Click(ByVal grid As DataGrid, ByVal row As Integer, ByVal column As Integer)
        Dim cell As Drawing.Rectangle = grid.GetCellBounds(row, column)
        ' OnMouseDown is protected, so it is called by reflection at the cell's centre; for
        ' example, a cell at X 10 with width 80 is clicked at X 50.
        grid.GetType().GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)})
    End Sub

    <Fact>
    Public Sub DeleteAllLeavesNoName()
        Dim f1 As Form1 = OpenList()
        f1.Button3.PerformClick()
        Assert.Equal(0, Book.Names.Count)
        Assert.Empty(Rows(f1.DataGrid1).Concat(Rows(f1.DataGrid4)))
    End Sub

    <Fact>
    Public Sub UpdateWritesAnOpenGridEditBack()
        Dim f1 As Form1 = OpenList()
        Dim grid As DataGrid = f1.DataGrid3
        Dim column As DataGridTextBoxColumn = grid.TableStyles(0).GridColumnStyles(2)
        grid.CurrentCell = New DataGridCell(0, 2)
        ' The edit is left open and uncommitted, so Button7 must take the "7" from the text box
        ' itself and write num as =7 while rng stays unchanged.
        grid.BeginEdit(column, 0)
        column.TextBox.Text = "7"
        f1.Button7.PerformClick()
        Assert.Equal("=7", Book.Names.Item("num").Value)
        Assert.Equal("=Sheet1!$A$1:$B$2", Book.Names.Item("rng").Value)
        Assert.Equal("7", Rows(f1.DataGrid3).Single()("数値"))
    End Sub

    <Fact>
    Public Sub EvenLayoutAndWindowPlaceComeBackOnReopening()
        Dim f1 As Form1 = OpenList()
        Assert.True(f1.CheckBox1.Checked)
        Assert.Equal(1, {f1.DataGrid1, f1.DataGrid3, f1.DataGrid4}.Select(Function(g) g.Height).Distinct().Count())
        f1.Splitter1.GetType().GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f1.Splitter1, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Assert.False(f1.CheckBox1.Checked)
        f1.Size = New Drawing.Size(700, 640)
        f1.DesktopLocation = New Drawing.Point(30, 40)
        f1.DataGrid1.Height = 60
        f1.Button4.PerformClick()
        Dim again As Form1 = OpenList()
        Assert.Equal(New Drawing.Size(700, 640), again.Size)
        Assert.Equal(New Drawing.Point(30, 40), again.DesktopLocation)
        Assert.Equal(60, again.DataGrid1.Height)
        ' The size, the place, the 60-pixel grid height and the cleared check box all come back in
        ' the new Form1.
        Assert.False(again.CheckBox1.Checked)
        ' The window manager minimizes the window a moment later.
        again.WindowState = FormWindowState.Minimized
        Settle()
        Assert.Equal(FormWindowState.Minimized, again.WindowState)
        again.Button4.PerformClick()
        Dim restored As Form1 = OpenList()
        Settle()
        ' A list that was closed while minimized reopens in the normal state, at the saved place
        ' and size.
        Assert.Equal(FormWindowState.Normal, restored.WindowState)
        Assert.Equal(New Drawing.Point(30, 40), restored.DesktopLocation)
        Assert.Equal(New Drawing.Size(700, 640), restored.Size)
    End Sub

    <Fact>
    Public Sub ReloadShowsNamesDefinedSinceAndVersionShowsForm4()
        Dim f1 As Form1 = OpenList()
        Define("later", "=""x""")
        f1.Button2.PerformClick()
        ' Button2 reloads from the book, so the name defined since appears, sorted before str.
        Assert.Equal({"later", "str"}, Rows(f1.DataGrid2).Select(Function(r) r("名前")))
        Assert.StartsWith("バージョン情報:", Answering(Sub() f1.Button15.PerformClick()).Single())
    End Sub
End Class
