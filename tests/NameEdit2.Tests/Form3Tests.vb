Imports Excel = Microsoft.Office.Interop.Excel

Public Class Form3Tests
    Inherits AddInTest

    ''' <summary>
    ''' The list form the constructor opens; the close test checks that it is visible again once
    ''' Form3 closes.
    ''' </summary>
    Private ReadOnly f1 As Form1
    Private ReadOnly f3 As Form3

    ''' <summary>Form3 as Form1's 編集 opens it, on the name rng.</summary>
    Public Sub New()
        ' Every test starts from this single name covering A1:B2, which the reload test reads back
        ' as Sheet1!$A$1:$B$2 and the count checks expect as one name.
        Define("rng", "=Sheet1!R1C1:R2C2")
        Start()
        f1 = OpenList()
        f1.Button1.PerformClick()
        ' Single fails unless exactly one Form3 is open after the list's button is clicked.
        f3 = Open(Of Form3)().Single()
    End Sub

    <Fact>
    Public Sub RangePickerFollowsTheSelectionInA1AndR1C1()
        ' Once Button36 is clicked, TextBox4 tracks each new selection until the picker is
        ' released.
        f3.Button36.PerformClick()
        Book.ActiveSheet.Range("B2:C3").Select()
        Assert.Equal("=Sheet1!$B$2:$C$3", f3.TextBox4.Text)
        ' Switching the application to R1C1 changes the format of the text the picker writes.
        App.ReferenceStyle = Excel.XlReferenceStyle.xlR1C1
        Book.ActiveSheet.Cells(4, 5).Select()
        Assert.Equal("=Sheet1!R4C5", f3.TextBox4.Text)
    End Sub

    <Fact>
    Public Sub RangePickerShowsTheSelectionOfTheWorkbookBroughtToTheFront()
        Dim other As Excel.Workbook = App.Workbooks.Add()
        other.ActiveSheet.Range("D4").Select()
        ' The picker starts while Book is in front, so the first assertion shows it switching to
        ' the workbook activated afterwards.
        Book.Activate()
        f3.Button36.PerformClick()
        other.Activate()
        Assert.Equal("=Sheet1!$D$4", f3.TextBox4.Text)
        Book.Activate()
        ' Nothing is selected in Book, so it reports its starting selection A1.
        Assert.Equal("=Sheet1!$A$1", f3.TextBox4.Text)
    End Sub

    ''' <summary>The dialog is as tall as a larger font scales it; the picker gives that height back.</summary>
    <Fact>
    Public Sub PickedRangeGoesIntoTheValueAndThePickerLetsGo()
        f3.Height = 450
        f3.Button36.PerformClick()
        Book.ActiveSheet.Range("C5").Select()
        ' Button35 ends picking: the height set before picking is back, the picked range becomes
        ' the value, and TextBox4 stops tracking the selection.
        f3.Button35.PerformClick()
        Assert.Equal(450, f3.Height)
        Assert.Equal("=Sheet1!$C$5", f3.TextBox2.Text)
        Book.ActiveSheet.Range("A2").Select()
        Assert.Equal("=Sheet1!$C$5", f3.TextBox4.Text)
    End Sub

    <Fact>
    Public Sub DefineStoresA1InputAsR1C1()
        f3.TextBox1.Text = "税率_2"
        f3.TextBox2.Text = "Sheet1!$B$1:$C$4"
        ' Answering returns the messages shown during the action, so an empty result means the
        ' definition went through without a message.
        Assert.Empty(Answering(Sub() f3.Button2.PerformClick()))
        ' Typed without a leading =, $B$1:$C$4 is stored as R1C2:R4C3.
        Assert.Equal("=Sheet1!R1C2:R4C3", Book.Names.Item("税率_2").RefersToR1C1)
    End Sub

    <Fact>
    Public Sub DefineTellsOfAnEmptyNameAnEmptyValueAndRejectedText()
        f3.TextBox1.Text = ""
        Assert.Contains("名前が設定されていません", Answering(Sub() f3.Button2.PerformClick()).Single())
        f3.TextBox1.Text = "bad"
        f3.TextBox2.Text = ""
        Assert.Contains("名前のデータが設定されていません", Answering(Sub() f3.Button2.PerformClick()).Single())
        f3.TextBox2.Text = "Sheet1!$A$1:"
        Assert.Contains("範囲が#VALUE!でのエラーの為", Answering(Sub() f3.Button2.PerformClick()).Single())
        f3.TextBox1.Text = "Tax+"
        f3.TextBox2.Text = "Sheet1!$C$3"
        Assert.Contains("not valid", Answering(Sub() f3.Button2.PerformClick()).Single())
        ' All four attempts were rejected, so only rng is left.
        Assert.Equal(1, Book.Names.Count)
    End Sub

    <Fact>
    Public Sub DeleteAfterYesDeletesTheName()
        ' The reply given to the confirmation decides the outcome, and "No" keeps the name.
        Answering(Sub() f3.Button29.PerformClick(), "No")
        Assert.Equal(1, Book.Names.Count)
        Answering(Sub() f3.Button29.PerformClick(), "Yes")
        Assert.Equal(0, Book.Names.Count)
    End Sub

    <Fact>
    Public Sub ReloadReadsTheDefinitionBack()
        f3.TextBox2.Text = "changed"
        f3.Button30.PerformClick()
        Assert.Equal("Sheet1!$A$1:$B$2", f3.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub KeypadTypesIntoTheFieldLastClicked()
        f3.Button1.PerformClick()
        f3.Button28.PerformClick()
        f3.Button24.PerformClick()
        f3.Button34.PerformClick()
        f3.Button6.PerformClick()
        ' The keypad writes into TextBox2 while no text box has been clicked, and none of the
        ' loaded definition is left.
        Assert.Equal("Sheet!R1", f3.TextBox2.Text)
        f3.Button31.PerformClick()
        Assert.Equal("Sheet!R", f3.TextBox2.Text)
        ' Clicking TextBox1 makes it the keypad's target, so Button12 extends "rng" rather than
        ' the value.
        TextBoxClick(f3.TextBox1)
        f3.Button12.PerformClick()
        Assert.Equal("rng9", f3.TextBox1.Text)
        f3.Button32.PerformClick()
        f3.Button27.PerformClick()
        Assert.Equal("", f3.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub CloseReturnsToTheListReloaded()
        f3.TextBox1.Text = "more"
        f3.TextBox2.Text = "=1+1"
        f3.Button2.PerformClick()
        f3.Button3.PerformClick()
        Assert.True(f1.Visible)
        ' The list grid holds exactly one row after closing, and its 名前 column is "more".
        Assert.Equal("more", Rows(f1.DataGrid4).Single()("名前"))
        Assert.Empty(Open(Of Form3)())
    End Sub

    Private Shared Sub TextBoxClick(ByVal box As TextBox)
        ' TextBox has no PerformClick, so the protected Control.OnClick is called through
        ' reflection to raise Click.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub
End Class
