Imports Microsoft.Win32
Imports Extensibility
Imports Excel = Microsoft.Office.Interop.Excel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Excel's part for the tests: a clean registry, an Excel stand-in with one book (Sheet1!A1 = 5), the add-in
''' connected as Excel connects it, and a timer that answers the dialogs that the add-in shows.
''' </summary>
Public MustInherit Class AddInTest
    Implements IDisposable

    Protected ReadOnly App As New Excel.Application
    Protected ReadOnly Book As Excel.Workbook
    Protected ReadOnly AddIn As New Connect
    Protected Custom As Array = New Object() {}

    Protected Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\LANLARO", False)
        Registry.CurrentUser.DeleteSubKeyTree("Software\ORI", False)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "NameEdit2.Tests.xlsx")
        Using data As New ClosedXML.Excel.XLWorkbook
            data.AddWorksheet("Sheet1").Cell("A1").Value = 5
            data.SaveAs(path)
        End Using
        Book = App.Workbooks.Open(path)
    End Sub

    Protected Sub Start()
        AddIn.OnConnection(App, ext_ConnectMode.ext_cm_Startup, Nothing, Custom)
        AddIn.OnStartupComplete(Custom)
    End Sub

    ''' <summary>Defines names through Excel's own Names.Add, as R1C1 text.</summary>
    Protected Sub Define(ByVal ParamArray nameAndFormula() As String)
        For i As Integer = 0 To nameAndFormula.Length - 1 Step 2
            Book.Names.Add(Name:=nameAndFormula(i), RefersToR1C1:=nameAndFormula(i + 1))
        Next
    End Sub

    Protected Function Rows(ByVal grid As DataGrid) As List(Of Data.DataRow)
        Return CType(grid.DataSource, Data.DataSet).Tables(0).Rows.Cast(Of Data.DataRow)().ToList()
    End Function

    Protected Function MenuButtons() As List(Of Microsoft.Office.Core.CommandBarButton)
        Return App.CommandBars("Worksheet Menu Bar").Controls.Cast(Of Microsoft.Office.Core.CommandBarButton)().ToList()
    End Function

    Protected Function Open(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().ToList()
    End Function

    ''' <summary>Runs the action; each dialog that it opens is recorded (title and text) and answered with the button of that text, or closed.</summary>
    Protected Function Answering(ByVal action As Action, Optional ByVal answer As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        Dim controls = dialog.Controls.Cast(Of Control)().ToList()
                        ' A message box draws its text itself: it is read from the dialog's string fields.
                        Dim texts = dialog.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(dialog)))
                        seen.Add(dialog.Text & ":" & String.Join("|", controls.Select(Function(c) c.Text).Concat(texts)))
                        Dim button As Button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = answer)
                        If button IsNot Nothing Then button.PerformClick() Else dialog.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    ''' <summary>Clicks the menu button as a new user does (the version dialog closed) and gives the list.</summary>
    Protected Function OpenList() As Form1
        Answering(Sub() MenuButtons()(0).Execute())
        Return Open(Of Form1)().Single()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
    End Sub
End Class
