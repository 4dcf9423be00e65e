Imports Extensibility
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Partial Class ExcelSelectionWatcher
    ''' <summary>
    ''' Handles WorkbookActivate, not WorkbookOpen, so this runs each time any workbook gains
    ''' focus, including repeats.
    ''' </summary>
    Private Sub myAppQ_WorkbookOpen(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook) Handles myAppQ.WorkbookActivate
        mform.openwb(Wb)
    End Sub

    Private Sub myAppQ_WorkbookDeactivate(ByVal Wb As Microsoft.Office.Interop.Excel.Workbook) Handles myAppQ.WorkbookDeactivate
        mform.closewb(Wb)
    End Sub

End Class
