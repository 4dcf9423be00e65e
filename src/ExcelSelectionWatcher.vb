Imports Extensibility
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Partial Class ExcelSelectionWatcher
    ''' <summary>
    ''' Runs each time any workbook gains focus, including repeats.
    ''' </summary>
    Private Sub myApp_WorkbookActivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook) Handles myApp.WorkbookActivate
        mform.openwb(Wb)
    End Sub

    Private Sub myApp_WorkbookDeactivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook) Handles myApp.WorkbookDeactivate
        mform.closewb(Wb)
    End Sub

End Class
