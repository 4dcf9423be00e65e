' Lists the defined names of the active workbook of the Excel application held in
' applicationObject, in four grids by kind (reference range, string, number, formula), and lets
' the user delete checked names, write edited definitions back, or open one name in Form3.
' Name_Data_Load is the hub: startup and every action that changes names call it, and it rebuilds
' both the DataTables bound to the grids and the parallel NameA to NameD arrays. A grid click
' stores the kind in TextBox1 and the row in TextBox2, and Get_Selected_Data reads those two boxes
' to index the arrays. Window position, size, grid heights and the even-split check box are saved
' to Module2 on close and restored on load.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public sub new()
        MyBase.New()

        'この呼び出しは Windows Form デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加してください。
        SetUp()
        ' Button3 and Button7 are wired here rather than by Handles, after SetUp has built and
        ' bound the grids their handlers walk.
        AddHandler Button3.Click, AddressOf Button3_Click_2
        AddHandler Button7.Click, AddressOf Button7_Click
    End sub

    ''' <summary>
    ''' Caps how many names Name_Data_Load reads, counted over all four kinds together. It must stay
    ''' at most LimitNameNumberP + 1 (151), because NameCount(k) indexes rows 0 to 150 of NameA to
    ''' NameD.
    ''' </summary>
    public  LimitNameNumber As Integer = 50        '********の数*************************
    '******************************************************
    Private Const LimitNameNumberP As Integer = 150  '初期設定最大値＋１
    ''' <summary>
    ''' Each array is 151 rows by 3 columns. Row r holds the r-th name of one kind: column 0 is the
    ''' name and column 1 is its definition without the leading "=".
    ''' </summary>
    Dim NameA(LimitNameNumberP, 2) As Object
    Dim NameB(LimitNameNumberP, 2) As Object
    Dim NameC(LimitNameNumberP, 2) As Object
    Dim NameD(LimitNameNumberP, 2) As Object
#End Region

    ''' <summary>
    ''' NameCount(k), for k from 1 to 4, is the number of rows of kind k that the last
    ''' Name_Data_Load call filled.
    ''' </summary>
    Dim NameCount(4) As Integer

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run first, because the grid chosen below depends on the NameCount values it sets.
        Call Name_Data_Load()

        Dim s1 As String
        ' The first of NameCount(1) to NameCount(4) above zero picks the starting grid, at row 0.
        ' "0" matches no kind, so Get_Selected_Data then returns empty strings.
        If NameCount(1) > 0 Then
            s1 = "1"
        ElseIf NameCount(2) > 0 Then
            s1 = "2"
        ElseIf NameCount(3) > 0 Then
            s1 = "3"
        ElseIf NameCount(4) > 0 Then
            s1 = "4"
        Else
            s1 = "0"
        End If

        TextBox1.Text = s1
        TextBox2.Text = "0"
        '************************************
        'ウィンドウサイズ復元
        If Module2.xyPoint.X <> -32000 OrElse Module2.XWindowState <> FormWindowState.Normal Then

            Me.DesktopLocation = Module2.xyPoint
            Me.Size = Module2.XSize
            DataGrid1.Height = Module2.SavedGdValues(1)
            DataGrid2.Height = Module2.SavedGdValues(2)
            DataGrid3.Height = Module2.SavedGdValues(3)
            DataGrid4.Height = Module2.SavedGdValues(4)
            CheckBox1.Checked = Module2.XAveCheck
            Me.WindowState = Module2.XWindowState
        Else
            CheckBox1.Checked = True
        End If
        '****************************************
    End Sub


    ''' <summary>
    ''' Offsets an Integer error code from Excel by a fixed constant and matches the sum against
    ''' XlCVError members to get the error's text. A sum that matches no member is returned as the
    ''' offset number itself. With no return type, the function returns Object.
    ''' </summary>
    Private Function CVErrNumToMsg(ByVal inObj)
        CVErrNumToMsg = inObj + 2146828288
        Select Case CVErrNumToMsg
        Case Excel.XlCVError.xlErrDiv0
            CVErrNumToMsg = "#DIV/0!"
        Case Excel.XlCVError.xlErrNA
            CVErrNumToMsg = "#N/A"
        Case Excel.XlCVError.xlErrName
            CVErrNumToMsg = "#NAME?"
        Case Excel.XlCVError.xlErrNull
            CVErrNumToMsg = "#NULL!"
        Case Excel.XlCVError.xlErrNum
            CVErrNumToMsg = "#NUM!"
        Case Excel.XlCVError.xlErrRef
            CVErrNumToMsg = "#REF!"
        Case Excel.XlCVError.xlErrValue
            CVErrNumToMsg = "#VALUE!"
        End Select
    End Function

    Private Sub Get_Selected_Data(ByRef NameStr As String, ByRef ValStr As String)
        Dim i, r1 As Integer


        ' CInt throws if either box holds text that isn't a number.
        i = CInt(TextBox1.Text)
        r1 = CInt(TextBox2.Text)


        Select Case i
            Case 1
                ' A row at or past NameCount(k) was cleared by Array.Clear, so both outputs then
                ' get Nothing.
                NameStr = NameA(r1, 0)
                ValStr = NameA(r1, 1)
            Case 2
                NameStr = NameB(r1, 0)
                ValStr = NameB(r1, 1)
            Case 3
                NameStr = NameC(r1, 0)
                ValStr = NameC(r1, 1)
            Case 4
                NameStr = NameD(r1, 0)
                ValStr = NameD(r1, 1)
            Case Else
                NameStr = ""
                ValStr = ""
        End Select
    End Sub

    Private Sub Form1_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '******************************************
        'ウィンドウサイズ保存

        ' The saved values below are read back in Form1_Load. That restore is skipped when
        ' xyPoint.X is -32000 and XWindowState is Normal.
        Call Set_MuxF(1, False)
        '****************************************
        '位置とサイズゲット
        Module2.xyPoint = Me.DesktopLocation '位置ゲット
        Module2.XSize = Me.Size '大きさゲット
        Module2.SavedGdValues(1) = DataGrid1.Height '高さゲット
        Module2.SavedGdValues(2) = DataGrid2.Height '高さゲット
        Module2.SavedGdValues(3) = DataGrid3.Height '高さゲット
        Module2.SavedGdValues(4) = DataGrid4.Height '高さゲット
        Module2.XWindowState = Me.WindowState
        Module2.XAveCheck = CheckBox1.Checked
        If Me.WindowState = FormWindowState.Minimized Then
            ' A minimized window's place and size are not the ones to open with again: its normal
            ' bounds are kept, and it opens normal.
            Module2.xyPoint = Me.RestoreBounds.Location
            Module2.XSize = Me.RestoreBounds.Size
            Module2.XWindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Indexed 1 to 4 to match DataGrid1 to DataGrid4.
    ''' </summary>
    Dim myDataSet(4) As DataSet
    Dim tCust As New DataTable("Customers")
    Dim tCust2 As New DataTable("Customers2")
    Dim tCust3 As New DataTable("Customers3")
    Dim tCust4 As New DataTable("Customers4")
    ''' <summary>
    ''' The four grids' tables, 参照範囲, 文字列, 数値 and 計算式, in the order of DataGrid1 to DataGrid4.
    ''' </summary>
    Dim tCusts() As DataTable = {tCust, tCust2, tCust3, tCust4}

    Private Sub SetUp()

        ' Each table must be in its DataSet before SetDataBinding, which looks up the table by the
        ' name given here.
        MakeDataSet()
        DataGrid1.SetDataBinding(myDataSet(1), "Customers")

        '文字列

        MakeDataSet2()
        DataGrid2.SetDataBinding(myDataSet(2), "Customers2")

        '数値

        MakeDataSet3()
        DataGrid3.SetDataBinding(myDataSet(3), "Customers3")

        '計算式

        MakeDataSet4()
        DataGrid4.SetDataBinding(myDataSet(4), "Customers4")

        '***************************************

        Dim tsBool, tsBoolC1, tsBoolC2, tsBoolC3 As DataGridBoolColumn
        Dim tsTextC0, tsTextC1, tsTextC2 As DataGridTextBoxColumn
        Dim tsTextC20, tsTextC21 As DataGridTextBoxColumn
        Dim tsTextC30, tsTextC31 As DataGridTextBoxColumn
        Dim tsTextC40, tsTextC41, tsTextC42 As DataGridTextBoxColumn

        ' A table style applies to the table whose name equals its MappingName, and each column
        ' style binds to the DataColumn of the same name. A column renamed in MakeDataSet to
        ' MakeDataSet4 must be renamed here as well.
        Dim tsCust As New DataGridTableStyle
        With tsCust
            .MappingName = "Customers"
            .RowHeadersVisible = True
            ' The check box column in each of the four styles is ExistingRowBoolColumn rather than
            ' the plain bool column.
            tsBool = New ExistingRowBoolColumn
            With tsBool
                .MappingName = "選択"
                .HeaderText = "選択"
                .Width = 50
            End With
            tsCust.GridColumnStyles.Add(tsBool)

            tsTextC0 = New DataGridTextBoxColumn
            With tsTextC0
                .MappingName = "名前"
                .HeaderText = "名前"
                .Width = 125
            End With
            tsCust.GridColumnStyles.Add(tsTextC0)
            tsTextC1 = New DataGridTextBoxColumn
            With tsTextC1
                .MappingName = "範囲"
                .HeaderText = "範囲"
                .Width = 350
            End With
            tsCust.GridColumnStyles.Add(tsTextC1)
            tsTextC2 = New DataGridTextBoxColumn
            With tsTextC2
                .MappingName = "数値"
                .HeaderText = "数値"
                .Width = 100
                ' 数値 shows the value Name_Data_Load reads from the workbook. Button7 writes back
                ' only column 2, so this column is display only.
                .ReadOnly = True
            End With
            tsCust.GridColumnStyles.Add(tsTextC2)
        End With
        DataGrid1.TableStyles.Add(tsCust)

        '***************************************
        '文字列

        Dim tsCust2 As New DataGridTableStyle
        With tsCust2
            .MappingName = "Customers2"
            .RowHeadersVisible = True
            tsBoolC1 = New ExistingRowBoolColumn
            With tsBoolC1
                .MappingName = "選択"
                .HeaderText = "選択"
                .Width = 50
            End With
            tsCust2.GridColumnStyles.Add(tsBoolC1)

            tsTextC20 = New DataGridTextBoxColumn
            With tsTextC20
                .MappingName = "名前"
                .HeaderText = "名前"
                .Width = 125
            End With
            tsCust2.GridColumnStyles.Add(tsTextC20)
            tsTextC21 = New DataGridTextBoxColumn
            With tsTextC21
                .MappingName = "文字列"
                .HeaderText = "文字列"
                .Width = 350
            End With
            tsCust2.GridColumnStyles.Add(tsTextC21)
        End With
        DataGrid2.TableStyles.Add(tsCust2)
        '*******************************************
        '数値

        Dim tsCust3 As New DataGridTableStyle
        With tsCust3
            .MappingName = "Customers3"
            .RowHeadersVisible = True
            tsBoolC2 = New ExistingRowBoolColumn
            With tsBoolC2
                .MappingName = "選択"
                .HeaderText = "選択"
                .Width = 50
            End With
            tsCust3.GridColumnStyles.Add(tsBoolC2)

            tsTextC30 = New DataGridTextBoxColumn
            With tsTextC30
                .MappingName = "名前"
                .HeaderText = "名前"
                .Width = 125
            End With
            tsCust3.GridColumnStyles.Add(tsTextC30)
            tsTextC31 = New DataGridTextBoxColumn
            With tsTextC31
                .MappingName = "数値"
                .HeaderText = "数値"
                .Width = 350
            End With
            tsCust3.GridColumnStyles.Add(tsTextC31)
        End With
        DataGrid3.TableStyles.Add(tsCust3)
        '*******************************************
        '計算式

        Dim tsCust4 As New DataGridTableStyle
        With tsCust4
            .MappingName = "Customers4"
            .RowHeadersVisible = True
            tsBoolC3 = New ExistingRowBoolColumn
            With tsBoolC3
                .MappingName = "選択"
                .HeaderText = "選択"
                .Width = 50
            End With
            tsCust4.GridColumnStyles.Add(tsBoolC3)

            tsTextC40 = New DataGridTextBoxColumn
            With tsTextC40
                .MappingName = "名前"
                .HeaderText = "名前"
                .Width = 125
            End With
            tsCust4.GridColumnStyles.Add(tsTextC40)
            tsTextC41 = New DataGridTextBoxColumn
            With tsTextC41
                .MappingName = "計算式"
                .HeaderText = "計算式"
                .Width = 350
            End With
            tsCust4.GridColumnStyles.Add(tsTextC41)
            tsTextC42 = New DataGridTextBoxColumn
            With tsTextC42
                .MappingName = "数値"
                .HeaderText = "数値"
                .Width = 100
                .ReadOnly = True
            End With
            tsCust4.GridColumnStyles.Add(tsTextC42)
        End With
        DataGrid4.TableStyles.Add(tsCust4)

    End Sub
    Private Sub MakeDataSet()
        Dim tCustCols As DataColumnCollection = tCust.Columns

        ' Create four columns, and add them to the DataColumnCollection object.
        tCustCols.Add(New DataColumn("選択", GetType(Boolean)))
        tCustCols.Add(New DataColumn("名前", GetType(String)))
        ' A column created without a type holds String, so a cell value or evaluated result is
        ' stored as its text.
        tCustCols.Add(New DataColumn("範囲"))
        tCustCols.Add(New DataColumn("数値"))

        myDataSet(1) = New DataSet("myDataSet")

        myDataSet(1).Tables.Add(tCust)
    End Sub

    Private Sub MakeDataSet2()
        Dim tCustCols2 As DataColumnCollection = tCust2.Columns

        ' Create three columns, and add them to the DataColumnCollection object.
        tCustCols2.Add(New DataColumn("選択", GetType(Boolean)))
        tCustCols2.Add(New DataColumn("名前", GetType(String)))
        tCustCols2.Add(New DataColumn("文字列"))

        myDataSet(2) = New DataSet("myDataSet2")

        myDataSet(2).Tables.Add(tCust2)
    End Sub

    Private Sub MakeDataSet3()
        Dim tCustCols3 As DataColumnCollection = tCust3.Columns

        ' Create three columns, and add them to the DataColumnCollection object.
        tCustCols3.Add(New DataColumn("選択", GetType(Boolean)))
        tCustCols3.Add(New DataColumn("名前", GetType(String)))
        tCustCols3.Add(New DataColumn("数値"))

        myDataSet(3) = New DataSet("myDataSet3")

        myDataSet(3).Tables.Add(tCust3)
    End Sub

    Private Sub MakeDataSet4()
        Dim tCustCols4 As DataColumnCollection = tCust4.Columns

        ' Create four columns, and add them to the DataColumnCollection object.
        tCustCols4.Add(New DataColumn("選択", GetType(Boolean)))
        tCustCols4.Add(New DataColumn("名前", GetType(String)))
        tCustCols4.Add(New DataColumn("計算式"))
        tCustCols4.Add(New DataColumn("数値"))

        myDataSet(4) = New DataSet("myDataSet4")

        myDataSet(4).Tables.Add(tCust4)
    End Sub

   
    '*************サブプロシージャ***************
    Private Sub Button15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        '*************************************
        'バージョン情報
        Dim fm4 As Form4 = New Form4()

        ' A form shown with ShowDialog is hidden, not disposed, when it closes, hence the explicit
        ' Dispose.
        fm4.ShowDialog()
        fm4.Dispose()
        fm4 = Nothing
    End Sub

    '*************サブプロシージャ***************
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '***************エディットへ*********************
        Dim fm3 As Form3 = New Form3() '編集フォームへ
        Dim s1, s2 As String
        ' Gets the name and definition of the row last clicked, which Form3 then shows for
        ' editing.
        Call Get_Selected_Data(s1, s2) '選択データゲット
        fm3.TextBox1.Text = s1
        fm3.TextBox2.Text = s2
        Me.TopMost = False
        ' This form hides rather than closes. ListForm gives Form3 the instance to return to.
        Me.Hide()
        fm3.ListForm = Me
        fm3.Show()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Reloading afterwards makes the grids and arrays match the workbook again.
        Call Select_Name_Delete() '名前消去
        Call Name_Data_Load() '名前データロード
    End Sub

   
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call Name_Data_Load() '名前データロード
    End Sub
    Private Sub NameSet(ByRef nstr As String, ByRef dstr As String, ByRef EqStr As String)
        Dim MotStr As String '元の文字列
        Dim workbookObject As Object = applicationObject.ActiveWorkbook
        '最初に元のを検索
        Try
            Try
                ' Names.Item throws when no such name exists, and the empty string then forces the
                ' add below.
                MotStr = workbookObject.Names.Item(nstr).Value
            Catch ex As Exception
                MotStr = ""
            End Try

            ' The name is written only when its stored text differs from the new definition.
            If MotStr <> EqStr & dstr Then
                '今回の読み込みを追加
                Try
                    ' Adding under a name that already exists gives it the new definition.
                    workbookObject.Names.Add(Name:=nstr, RefersToR1C1:=(EqStr & dstr))
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        workbookObject = Nothing

    End Sub
        
    
    ''' <summary>
    ''' Reads the active workbook's names in order, at most LimitNameNumber of them, into the grid of
    ''' their kind: 1 参照範囲, 2 文字列, 3 数値, 4 計算式. Row r of kind k also goes into NameA to
    ''' NameD as (r, 0) the name and (r, 1) the definition without "="; NameCount(k) counts the
    ''' rows.
    ''' </summary>
    Public Sub Name_Data_Load()
        Dim k, n As Integer
        Dim nm, v As Object
        Dim dstr As String
        For k = 1 To 4
            tCusts(k - 1).Clear()
            ' Choose picks the array for kind k. The length (150 + 1) * 3 = 453 covers every
            ' element of the 151 x 3 array.
            Array.Clear(Choose(k, NameA, NameB, NameC, NameD), 0, (LimitNameNumberP + 1) * 3)
            NameCount(k) = 0
        Next
        n = 0
        ' n counts names of all kinds, so with LimitNameNumber at 50 the loop stops after 50 names
        ' in total.
        For Each nm In applicationObject.ActiveWorkbook.Names
            If n >= LimitNameNumber Then Exit For
            n += 1
            ' Value starts with "=", which Mid drops. For example, "=Sheet1!$A$1" becomes
            ' "Sheet1!$A$1".
            dstr = Mid(nm.Value, 2)
            v = Nothing
            k = 4
            ' RefersToRange throws for a name that isn't a range. k then stays 4 and v stays
            ' Nothing, so the checks below decide the kind.
            Try
                '参照範囲なら左上のセルの値
                v = nm.RefersToRange.Cells(1, 1).Value
                k = 1
            Catch ex As Exception
            End Try
            If k = 4 Then
                ' A string constant is quoted, and inside its quotes every quote is doubled. For
                ' example, "a""b" leaves a""b, which is ab once the pairs go, so its kind is 2.
                ' "a"&"b" leaves a"&"b, which still holds a quote, so it falls through and is
                ' evaluated as a formula.
                If dstr Like """*""" AndAlso Not Mid(dstr, 2, Len(dstr) - 2).Replace("""""", "").Contains("""") Then
                    k = 2
                ElseIf IsNumeric(dstr) Then
                    k = 3
                Else
                    v = applicationObject.Evaluate(nm.Value)
                End If
            End If
            'エラー値は文字列で表示
            If TypeOf v Is Integer Then v = CVErrNumToMsg(v)
            Dim names(,) As Object = Choose(k, NameA, NameB, NameC, NameD)
            names(NameCount(k), 0) = nm.Name
            names(NameCount(k), 1) = dstr
            NameCount(k) += 1
            ' Only the range and formula tables have a 数値 column, so only they take v.
            If k = 1 OrElse k = 4 Then
                tCusts(k - 1).Rows.Add(False, nm.Name, dstr, v)
            Else
                tCusts(k - 1).Rows.Add(False, nm.Name, dstr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Commits a text edit still open in any of the four grids to its table.
    ''' </summary>
    Private Sub End_Grid_Edit()
        For Each grid As DataGrid In New DataGrid() {DataGrid1, DataGrid2, DataGrid3, DataGrid4}
            ' Uses the style added in SetUp and the column of the current cell. Only text columns
            ' have an edit box to commit.
            Dim column As DataGridColumnStyle = grid.TableStyles(0).GridColumnStyles(grid.CurrentCell.ColumnNumber)
            If TypeOf column Is DataGridTextBoxColumn Then grid.EndEdit(column, grid.CurrentCell.RowNumber, False)
            ' Pushes the pending row edit into the DataTable. Without it, a check or text just
            ' entered wouldn't be seen by the loops that read the tables.
            Me.BindingContext(grid.DataSource, grid.DataMember).EndCurrentEdit()
        Next
    End Sub

    '選択された名前をブックから消去
    Private Sub Select_Name_Delete()
        Dim row As DataRow
        Call End_Grid_Edit()
        For Each t As DataTable In tCusts
            For Each row In t.Rows
                ' Equals rather than a cast, so a row whose 選択 is DBNull counts as not chosen
                ' instead of throwing.
                If row("選択").Equals(True) Then
                    Try
                        ' A failing delete, for example for a name already gone, is ignored so
                        ' that the remaining rows are still processed.
                        applicationObject.ActiveWorkbook.Names.Item(row("名前")).Delete()
                    Catch ex As Exception
                    End Try
                End If
            Next
        Next
    End Sub

    '全消去: 一覧の名前をすべて選択して消去
    Private Sub Button3_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim row As DataRow
        For Each t As DataTable In tCusts
            For Each row In t.Rows
                ' Marks every row, so that Select_Name_Delete removes every listed name. Names
                ' past LimitNameNumber aren't listed and stay.
                row("選択") = True
            Next
        Next
        Call Select_Name_Delete() '名前消去
        Call Name_Data_Load() '名前データロード
    End Sub

    '更新: 各行の定義を R1C1 形式で書き戻す
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim row As DataRow
        Dim nstr As String
        Dim dval As Object
        Call End_Grid_Edit()
        For Each t As DataTable In tCusts
            For Each row In t.Rows
                ' Mono's grid keeps a row for a click into the new row's cells: a row without a name is skipped.
                If row.IsNull("名前") Then Continue For
                nstr = row("名前")
                ' Column 2 is the definition in every table (範囲, 文字列, 数値 or 計算式). A string row
                ' keeps its quotes, so "abc" becomes ="abc".
                dval = "=" & row(2)
                ' Names.Add below takes RefersToR1C1, so text shown in A1 style is converted
                ' first. ConvertFormula gives a String on success and a non-String error value
                ' when the text can't be converted.
                If applicationObject.Application.ReferenceStyle = Excel.XlReferenceStyle.xlA1 Then
                    dval = applicationObject.Application.ConvertFormula(dval, Excel.XlReferenceStyle.xlA1, Excel.XlReferenceStyle.xlR1C1)
                End If
                If TypeOf dval Is String Then
                    ' EqStr is empty because dval already starts with "=".
                    NameSet(nstr, dval, "")
                Else
                    MsgBox("範囲が" & CVErrNumToMsg(dval) & "でのエラーの為、名前が設定できません", , "エラー")
                End If
            Next
        Next
        ' Reloads so the grids show the workbook's new definitions and values.
        Call Name_Data_Load() '名前データロード
    End Sub

    Private Sub Button4_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub DataGrid1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo
        hti = CType(sender, System.Windows.Forms.DataGrid).HitTest(e.X, e.Y)
        ' HitTest gives -1 when the click is on no row, for example on the column header, and the
        ' earlier selection is then kept.
        If hti.Row <> -1 Then
            TextBox1.Text = "1"
            ' Grid row r is row r of the kind's array, because Name_Data_Load fills both in the
            ' same order.
            TextBox2.Text = hti.Row
        End If
    End Sub

    Private Sub DataGrid2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid2.MouseUp
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo
        hti = CType(sender, System.Windows.Forms.DataGrid).HitTest(e.X, e.Y)
        If hti.Row <> -1 Then
            TextBox1.Text = "2"
            TextBox2.Text = hti.Row
        End If
    End Sub

    Private Sub DataGrid3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid3.MouseUp
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo
        hti = CType(sender, System.Windows.Forms.DataGrid).HitTest(e.X, e.Y)
        If hti.Row <> -1 Then
            TextBox1.Text = "3"
            TextBox2.Text = hti.Row
        End If
    End Sub
    Private Sub DataGrid4_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid4.MouseUp
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo
        hti = CType(sender, System.Windows.Forms.DataGrid).HitTest(e.X, e.Y)
        If hti.Row <> -1 Then
            TextBox1.Text = "4"
            TextBox2.Text = hti.Row
        End If
    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' While the box is checked, every resize splits the height evenly over the four grids.
        If CheckBox1.Checked = True Then
            Call AveOpen() '均等オープン
        End If
    End Sub
    Private Sub AveOpen()
        Dim lng1 As Integer

        lng1 = Me.Height
        ' Takes 89 off the form height and splits the rest four ways, with CInt rounding. For
        ' example, a height of 489 gives 400 / 4 = 100 per grid, and 490 gives 100.25, which
        ' rounds to 100.
        lng1 = lng1 - 89
        lng1 = CInt(lng1 / 4)
        DataGrid1.Height = lng1
        DataGrid2.Height = lng1
        DataGrid3.Height = lng1
        DataGrid4.Height = lng1
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            Call AveOpen() '均等オープン
        End If

    End Sub

    Private Sub Splitter1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Splitter1.MouseDown
        ' Dragging a splitter sets heights by hand, so the even split is turned off, or else the
        ' next resize would undo the drag.
        CheckBox1.Checked = False
    End Sub

    Private Sub Splitter2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Splitter2.MouseDown
        CheckBox1.Checked = False
    End Sub

    Private Sub Splitter4_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Splitter4.MouseDown
        CheckBox1.Checked = False
    End Sub
End Class

''' <summary>
''' The 選択 column. Mono's DataGridBoolColumn writes its check box back when the focus leaves the
''' grid, also to row 0 of an empty table, which throws: a row that the list doesn't hold is skipped.
''' </summary>
Friend Class ExistingRowBoolColumn
    Inherits DataGridBoolColumn

    Protected Overrides Sub SetColumnValueAtRow(ByVal lm As CurrencyManager, ByVal row As Integer, ByVal value As Object)
        ' With an empty table, lm.Count is 0, so a write to row 0 is dropped instead of reaching
        ' the base class.
        If row < lm.Count Then MyBase.SetColumnValueAtRow(lm, row, value)
    End Sub
End Class
