' Stand-in for Microsoft.Office.Interop.Excel: Excel's object model as the add-in and the host
' use it. Workbook data, defined names, formula evaluation and A1/R1C1 conversion are handed to
' ClosedXML. As through Excel's interop, an error value comes back as an Int32: the XlCVError
' value less 2146828288.
Imports ClosedXML.Excel
Imports ClosedXML.Parser

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Excel's ReferenceStyle is a property of the running application, and a new Application here
    ''' always starts at xlA1, whatever style was last used.
    ''' </summary>
    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum

    Public Enum XlCVError
        xlErrDiv0 = 2007
        xlErrNA = 2042
        xlErrName = 2029
        xlErrNull = 2000
        xlErrNum = 2036
        xlErrRef = 2023
        xlErrValue = 2015
    End Enum

    Public Class Application
        Public Event SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range)
        Public Event WorkbookActivate(ByVal Wb As Workbook)
        Public Event WorkbookDeactivate(ByVal Wb As Workbook)

        Public Property ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1
        Public ReadOnly Property CommandBars As New Microsoft.Office.Core.CommandBars
        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property ActiveWorkbook As Workbook

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                ' With no workbook open, this throws a NullReferenceException, whereas Excel's
                ' ActiveSheet returns Nothing.
                Return ActiveWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                Return ActiveWorkbook.Selection
            End Get
        End Property

        ''' <summary>Converts between A1 and R1C1, relative to cell A1; text that does not parse gives #VALUE!.</summary>
        Public Function ConvertFormula(ByVal Formula As Object, ByVal fromReferenceStyle As XlReferenceStyle, Optional ByVal toReferenceStyle As Object = Nothing) As Object
            Dim text As String = CStr(Formula)
            Dim eq As String = If(text.StartsWith("="), "=", "")
            If toReferenceStyle Is Nothing OrElse toReferenceStyle = fromReferenceStyle Then Return text
            Try
                If toReferenceStyle = XlReferenceStyle.xlR1C1 Then Return eq & FormulaConverter.ToR1C1(text.Substring(eq.Length), 1, 1)
                Return eq & FormulaConverter.ToA1(text.Substring(eq.Length), 1, 1)
            Catch ex As ParsingException
                Return ErrorValue(XLError.IncompatibleValue)
            End Try
        End Function

        ''' <summary>Evaluates a formula, with or without its "=", on the active sheet.</summary>
        Public Function Evaluate(ByVal Name As Object) As Object
            Dim sheet As Worksheet = ActiveSheet
            Return ExcelValue(sheet.Sheet.Evaluate(CStr(Name).TrimStart("="c), Nothing))
        End Function

        Friend Sub ActivateBook(ByVal wb As Workbook)
            If ActiveWorkbook Is wb Then Return
            If ActiveWorkbook IsNot Nothing Then RaiseEvent WorkbookDeactivate(ActiveWorkbook)
            _ActiveWorkbook = wb
            RaiseEvent WorkbookActivate(wb)
        End Sub

        Friend Sub SelectionChanged(ByVal target As Range)
            RaiseEvent SheetSelectionChange(target.Worksheet, target)
        End Sub

        Friend Shared Function ExcelValue(ByVal value As XLCellValue) As Object
            Select Case value.Type
                Case XLDataType.Blank
                    Return Nothing
                Case XLDataType.Error
                    Return ErrorValue(value.GetError())
                Case XLDataType.Number
                    Return value.GetNumber()
                Case XLDataType.Boolean
                    Return value.GetBoolean()
                Case XLDataType.Text
                    Return value.GetText()
                ' Dates and times land here and come back as text, whereas Excel gives a date
                ' cell's Value as a DateTime.
                Case Else
                    Return value.ToString()
            End Select
        End Function

        Private Shared Function ErrorValue(ByVal e As XLError) As Integer
            Dim code As XlCVError
            Select Case e
                Case XLError.NullValue
                    code = XlCVError.xlErrNull
                Case XLError.DivisionByZero
                    code = XlCVError.xlErrDiv0
                Case XLError.CellReference
                    code = XlCVError.xlErrRef
                Case XLError.NameNotRecognized
                    code = XlCVError.xlErrName
                Case XLError.NumberInvalid
                    code = XlCVError.xlErrNum
                Case XLError.NoValueAvailable
                    code = XlCVError.xlErrNA
                Case Else
                    code = XlCVError.xlErrValue
            End Select
            Return code - 2146828288
        End Function
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly app As Application
        Private ReadOnly books As New List(Of Workbook)

        Friend Sub New(ByVal owner As Application)
            app = owner
        End Sub

        ''' <summary>A new book with one empty sheet, Sheet1, made the active one.</summary>
        Public Function Add() As Workbook
            Dim book As New XLWorkbook
            ' A new book holds one sheet here, whereas Excel gives it as many sheets as its
            ' SheetsInNewWorkbook setting.
            book.AddWorksheet("Sheet1")
            Return Opened(book, "Book" & (books.Count + 1))
        End Function

        Public Function Open(ByVal Filename As String) As Workbook
            Return Opened(New XLWorkbook(Filename), IO.Path.GetFileName(Filename))
        End Function

        Private Function Opened(ByVal book As XLWorkbook, ByVal bookName As String) As Workbook
            Dim wb As New Workbook(app, book, bookName)
            books.Add(wb)
            wb.Activate()
            Return wb
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return books.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Application As Application
        Friend ReadOnly Book As XLWorkbook
        Friend ActiveXLSheet As IXLWorksheet
        Friend Selection As Range
        Public ReadOnly Property Name As String
        Public ReadOnly Property Names As Names

        Friend Sub New(ByVal owner As Application, ByVal xlBook As XLWorkbook, ByVal bookName As String)
            Application = owner
            Book = xlBook
            Name = bookName
            Names = New Names(Me)
            ActiveXLSheet = If(xlBook.Worksheets.FirstOrDefault(Function(s) s.TabActive), xlBook.Worksheet(1))
            Selection = New Range(Me, ActiveXLSheet.Range("A1"))
        End Sub

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return New Worksheet(Me, ActiveXLSheet)
            End Get
        End Property

        ''' <summary>Brings the book to the front: WorkbookDeactivate for the one that leaves, then WorkbookActivate.</summary>
        Public Sub Activate()
            Application.ActivateBook(Me)
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Parent As Workbook
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal book As Workbook, ByVal xlSheet As IXLWorksheet)
            Parent = book
            Sheet = xlSheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Sheet.Name
            End Get
        End Property

        Public Function Range(ByVal Address As String) As Range
            Return New Range(Parent, Sheet.Range(Address))
        End Function

        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(Parent, Sheet.Cell(RowIndex, ColumnIndex).AsRange())
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly book As Workbook
        Private ReadOnly area As IXLRange

        Friend Sub New(ByVal owner As Workbook, ByVal xlRange As IXLRange)
            book = owner
            area = xlRange
        End Sub

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return New Worksheet(book, area.Worksheet)
            End Get
        End Property

        ''' <summary>"$A$1" for one cell, "$A$1:$B$3" for more.</summary>
        Public ReadOnly Property Address As String
            Get
                Dim a As IXLRangeAddress = area.RangeAddress
                If a.FirstAddress.Equals(a.LastAddress) Then Return a.FirstAddress.ToStringFixed()
                Return a.FirstAddress.ToStringFixed() & ":" & a.LastAddress.ToStringFixed()
            End Get
        End Property

        ''' <summary>The value of the range's first cell.</summary>
        Public ReadOnly Property Value As Object
            Get
                ' A range of several cells gives only its first cell's value here, whereas Excel
                ' gives a two-dimensional array for it.
                Return Application.ExcelValue(area.FirstCell().Value)
            End Get
        End Property

        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(book, area.Cell(RowIndex, ColumnIndex).AsRange())
            End Get
        End Property

        ''' <summary>Makes this the selection of its book and sheet and raises SheetSelectionChange.</summary>
        Public Sub [Select]()
            ' The range's sheet becomes the active one, so selecting on another sheet works here,
            ' whereas Excel's Select fails on a sheet that is not active.
            book.ActiveXLSheet = area.Worksheet
            book.Selection = Me
            book.Application.SelectionChanged(Me)
        End Sub
    End Class

    Public Class Names
        Implements IEnumerable
        Private ReadOnly book As Workbook

        Friend Sub New(ByVal owner As Workbook)
            book = owner
        End Sub

        ''' <summary>The book's names, sorted as Excel lists them.</summary>
        Private Function Sorted() As List(Of IXLDefinedName)
            Return book.Book.DefinedNames.OrderBy(Function(n) n.Name, StringComparer.OrdinalIgnoreCase).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return book.Book.DefinedNames.Count()
            End Get
        End Property

        ''' <summary>A name by its text or by its place from 1; a missing one throws.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Name
            Get
                If TypeOf Index Is String Then Return New Name(book, book.Book.DefinedNames.DefinedName(CStr(Index)))
                Return New Name(book, Sorted()(CInt(Index) - 1))
            End Get
        End Property

        ''' <summary>Defines a name, or changes the definition of one that exists; a name that Excel refuses or a formula that does not parse throws.</summary>
        Public Function Add(Optional ByVal Name As Object = Nothing, Optional ByVal RefersToR1C1 As Object = Nothing) As Name
            If Not IsValidName(CStr(Name)) Then Throw New System.Runtime.InteropServices.COMException("The name is not valid: " & CStr(Name))
            Dim formula As String = CStr(RefersToR1C1)
            ' Relative references are read against A1 here, so R1C2 becomes $B$1 and R[1]C[1]
            ' becomes B2, whereas Excel reads them against the active cell.
            formula = FormulaConverter.ToA1(If(formula.StartsWith("="), formula.Substring(1), formula), 1, 1)
            If book.Book.DefinedNames.Contains(CStr(Name)) Then book.Book.DefinedNames.Delete(CStr(Name))
            Return New Name(book, book.Book.DefinedNames.Add(CStr(Name), formula))
        End Function

        ''' <summary>
        ''' Excel's rules for a defined name: at most 255 characters, beginning with a letter, "_" or "\",
        ''' then letters, digits, "_", "." or "\"; no cell reference in A1 or R1C1 form (R and C alone too).
        ''' </summary>
        Private Shared Function IsValidName(ByVal text As String) As Boolean
            If String.IsNullOrEmpty(text) OrElse text.Length > 255 Then Return False
            If Not (Char.IsLetter(text(0)) OrElse "_\".Contains(text(0))) Then Return False
            If Not text.All(Function(c) Char.IsLetterOrDigit(c) OrElse "_.\".Contains(c)) Then Return False
            Return Not XLHelper.IsValidA1Address(text) AndAlso Not XLHelper.IsValidRCAddress(text)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Sorted().Select(Function(n) New Name(book, n)).GetEnumerator()
        End Function
    End Class

    Public Class Name
        Private ReadOnly book As Workbook
        Private ReadOnly definition As IXLDefinedName

        Friend Sub New(ByVal owner As Workbook, ByVal definedName As IXLDefinedName)
            book = owner
            definition = definedName
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return definition.Name
            End Get
        End Property

        ''' <summary>The definition in A1 style, with its "=".</summary>
        Public ReadOnly Property Value As String
            Get
                Return "=" & definition.RefersTo
            End Get
        End Property

        Public ReadOnly Property RefersToR1C1 As String
            Get
                ' This is converted against A1 as well, so a relative reference comes back the way
                ' Names.Add took it in, not against Excel's active cell.
                Return "=" & FormulaConverter.ToR1C1(definition.RefersTo, 1, 1)
            End Get
        End Property

        ''' <summary>The cells that the name refers to; a name that is not a reference throws.</summary>
        Public ReadOnly Property RefersToRange As Range
            Get
                Dim sheet As IXLWorksheet = Nothing
                Dim cells As IXLRange = book.Book.RangeFromFullAddress(definition.RefersTo, sheet)
                If cells Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Not a reference: " & Value)
                Return New Range(book, cells)
            End Get
        End Property

        Public Sub Delete()
            definition.Delete()
        End Sub
    End Class

End Namespace
