' Stand-in for Excel as the add-in's host; Excel itself is not rebuilt. It opens the .xlsx files
' named on its command line (an empty book when none; /r1c1 sets the R1C1 reference style),
' creates the add-in by its ProgId and connects it as Excel does, shows the command bar buttons
' that the add-in added, the active sheet as a grid whose selection selects its cells, and the
' open workbooks to bring to the front; on closing it disconnects the add-in.
Imports Extensibility
Imports Microsoft.Office.Interop.Excel

Public Class HostForm
    Inherits Form

    Private Const Rows As Integer = 40
    Private Const Columns As Integer = 12
    Private ReadOnly app As New Application
    Private ReadOnly commandBar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly books As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly sheet As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .ColumnCount = Columns, .RowCount = Rows}
    Private addIn As IDTExtensibility2
    Private custom As Array = New Object() {}
    Private showing As Boolean

    <STAThread>
    Public Shared Sub Main(ByVal args As String())
        System.Windows.Forms.Application.Run(New HostForm(args))
    End Sub

    Public Sub New(ByVal args As String())
        Text = "ExcelHost"
        Size = New Drawing.Size(900, 600)
        Controls.AddRange(New Control() {sheet, books, commandBar})
        For c As Integer = 1 To Columns
            sheet.Columns(c - 1).HeaderText = ChrW(64 + c)
        Next
        For Each arg As String In args
            If arg.ToLowerInvariant() = "/r1c1" Then
                app.ReferenceStyle = XlReferenceStyle.xlR1C1
            Else
                app.Workbooks.Open(IO.Path.GetFullPath(arg))
            End If
        Next
        If app.ActiveWorkbook Is Nothing Then app.Workbooks.Add()
        Dim first As Workbook = app.Workbooks.Cast(Of Workbook)().First()
        first.Activate()

        addIn = CreateObject("Name_Edit2.Connect")
        addIn.OnConnection(app, ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        addIn.OnStartupComplete(custom)

        For Each control As Microsoft.Office.Core.CommandBarButton In app.CommandBars("Worksheet Menu Bar").Controls
            Dim button As New Button With {.Text = control.Caption, .AutoSize = True}
            AddHandler button.Click, Sub() control.Execute()
            commandBar.Controls.Add(button)
        Next
        For Each wb As Workbook In app.Workbooks
            books.Items.Add(wb.Name)
        Next
        books.SelectedIndex = 0
        AddHandler books.SelectedIndexChanged, Sub() app.Workbooks.Cast(Of Workbook)().ElementAt(books.SelectedIndex).Activate()
        AddHandler app.WorkbookActivate, Sub(wb) ShowSheet()
        AddHandler sheet.SelectionChanged, AddressOf SelectCells
        ShowSheet()
    End Sub

    ''' <summary>Shows the active sheet's values.</summary>
    Private Sub ShowSheet()
        Dim ws As Worksheet = app.ActiveSheet
        showing = True
        sheet.ClearSelection()
        For r As Integer = 1 To Rows
            sheet.Rows(r - 1).HeaderCell.Value = CStr(r)
            For c As Integer = 1 To Columns
                sheet(c - 1, r - 1).Value = ws.Cells(r, c).Value
            Next
        Next
        showing = False
    End Sub

    ''' <summary>Selecting cells in the grid selects them in the workbook: SheetSelectionChange.</summary>
    Private Sub SelectCells(ByVal sender As Object, ByVal e As EventArgs)
        If showing OrElse sheet.SelectedCells.Count = 0 Then Return
        Dim picked = sheet.SelectedCells.Cast(Of DataGridViewCell)()
        Dim ws As Worksheet = app.ActiveSheet
        Dim top As Range = ws.Cells(picked.Min(Function(p) p.RowIndex) + 1, picked.Min(Function(p) p.ColumnIndex) + 1)
        Dim bottom As Range = ws.Cells(picked.Max(Function(p) p.RowIndex) + 1, picked.Max(Function(p) p.ColumnIndex) + 1)
        ws.Range(top.Address & ":" & bottom.Address).Select()
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        addIn.OnBeginShutdown(custom)
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, custom)
        MyBase.OnFormClosing(e)
    End Sub
End Class
