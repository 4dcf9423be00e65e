' Edits one defined name in the active workbook of applicationObject, with an on-screen keypad for
' typing the name and its definition. TextBox3 holds the keypad target, "1" for the name box
' TextBox1 and "2" for the definition box TextBox2, and the keypad buttons route through
' KeyIn_TextBox2, which reads it. Button2 checks both fields, prefixes "=" and converts A1-style
' text to R1C1, then NameSet writes it with Names.Add. Button30 loads an existing definition and
' Button29 deletes a name. Button36 and Button35 move the dialog into and out of a shrunken
' range-picking mode around Setup_App_XEvent and Remove_App_XEvent, while openwb and closewb
' update the picked range in TextBox4.
Option Strict Off
Option Explicit On
Imports Excel = Microsoft.Office.Interop.Excel
Public Class Form3

	Public Sub New()
		MyBase.New()
		
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
		
	End Sub

    ''' <summary>
    ''' Must be assigned before Button3 is clicked, since Button3 shows it, sets it topmost and
    ''' calls its Name_Data_Load, then closes this dialog.
    ''' </summary>
    Public ListForm As Name_Edit2.Form1

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Holds the ConvertFormula result, a String on success; an Int32 result is handled below
        ' as an Excel error code.
        Dim TempVal As Object
        Dim ErrorF As Boolean
        Dim ChangeStr As String
        Dim NameStr As String
        If TextBox1.Text.Length > 0 Then
            NameStr = TextBox1.Text
        Else
            MsgBox("名前が設定されていません", , "エラー")
            Exit Sub
        End If

        If TextBox2.Text.Length > 0 Then
            ' Definitions always carry a leading "=", so "Sheet1!$A$1" becomes "=Sheet1!$A$1",
            ' while "=1" is kept as typed.
            If Mid(TextBox2.Text, 1, 1) <> "=" Then
                ChangeStr = "=" + TextBox2.Text
            Else
                ChangeStr = TextBox2.Text
            End If
        Else
            MsgBox("名前のデータが設定されていません", , "")
            Exit Sub
        End If


        ErrorF = False
        Try
            ' NameSet writes through RefersToR1C1, so A1-style text has to be converted first; in
            ' R1C1 mode the typed text is passed on unchanged.
            If applicationObject.Application.ReferenceStyle = Excel.XlReferenceStyle.xlA1 Then
                'A1参照形式の場合
                TempVal = applicationObject.Application.ConvertFormula(Formula:=ChangeStr, fromReferenceStyle:=Excel.XlReferenceStyle.xlA1, toReferenceStyle:=Excel.XlReferenceStyle.xlR1C1)
            Else
                'R1C1参照形式の場合
                TempVal = ChangeStr
            End If
        Catch ex As Exception
            ' If the conversion throws, the message is shown and ErrorF keeps the unconverted text
            ' from NameSet.
            MsgBox(ex.Message)
            TempVal = ChangeStr
            ErrorF = True
        End Try
        ' Only a String result reaches NameSet, and EqStr is passed empty because ChangeStr
        ' already starts with "=".
        If TempVal.GetType.Name = "String" AndAlso ErrorF = False Then
            Try
                NameSet(NameStr, TempVal, "")
            Catch exc As Exception
                MsgBox(exc.Message)
            End Try
        ElseIf TempVal.GetType.Name = "Int32" AndAlso ErrorF = False Then
            ' The numeric error code is turned into its "#..." text by CVErrNumToMsg and placed in
            ' the message.
            MsgBox("範囲が" & CVErrNumToMsg(TempVal) & "でのエラーの為、名前が設定できません", , "エラー")
        Else
            ' This branch also runs after a caught conversion exception, because ErrorF is then
            ' True. The user sees the exception text first and then this box, with the result's
            ' type name appended to the code "F1L12".
            MsgBox("予期しないエラー" & vbCrLf & "以下の項目をどうか開発先まで報告してください。" & vbCrLf & "予期せぬエラー(" + "F1L12" & TempVal.GetType.Name, , "予期しないエラー")
        End If

    End Sub
    ''' <summary>
    ''' Adds a fixed offset to the numeric code and compares the sum with seven XlCVError members. A
    ''' sum that matches none of them is returned as the number itself, so the caller's message then
    ''' shows that number.
    ''' </summary>
    Private Function CVErrNumToMsg(ByVal inObj As Object) As Object
        Dim TempVal As Object
        TempVal = inObj + 2146828288
        Select Case TempVal
            Case Excel.XlCVError.xlErrDiv0
                TempVal = "#DIV/0!"
            Case Excel.XlCVError.xlErrNA
                TempVal = "#N/A"
            Case Excel.XlCVError.xlErrName
                TempVal = "#NAME?"
            Case Excel.XlCVError.xlErrNull
                TempVal = "#NULL!"
            Case Excel.XlCVError.xlErrNum
                TempVal = "#NUM!"
            Case Excel.XlCVError.xlErrRef
                TempVal = "#REF!"
            Case Excel.XlCVError.xlErrValue
                TempVal = "#VALUE!"
        End Select
        CVErrNumToMsg = TempVal
    End Function
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ListForm.Show()
        ListForm.TopMost = True
        ListForm.Name_Data_Load()
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox2.Text = ""
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keypad input goes to the definition box until the name box is clicked.
        TextBox3.Text = "2"
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        TextBox1.Text = ""
    End Sub

    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        TextBox3.Text = "1"
    End Sub

    Private Sub TextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.Click
        TextBox3.Text = "2"
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        KeyIn_TextBox2("7")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        KeyIn_TextBox2("4")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        KeyIn_TextBox2("1")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        KeyIn_TextBox2("0")
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        KeyIn_TextBox2("!")
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        KeyIn_TextBox2("$")
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        KeyIn_TextBox2("8")
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        KeyIn_TextBox2("5")
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        KeyIn_TextBox2("2")
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        KeyIn_TextBox2(",")
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        KeyIn_TextBox2(":")
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        KeyIn_TextBox2("9")
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        KeyIn_TextBox2("6")
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        KeyIn_TextBox2("3")
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        KeyIn_TextBox2(".")
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        KeyIn_TextBox2("(")
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        KeyIn_TextBox2("/")
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        KeyIn_TextBox2("*")
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        KeyIn_TextBox2("-")
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        KeyIn_TextBox2("+")
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        KeyIn_TextBox2(")")
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        KeyIn_TextBox2("%")
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        KeyIn_TextBox2("^")
    End Sub
    ''' <summary>
    ''' Appends to the box chosen by TextBox3, so any value other than "1" or "2" makes keypad
    ''' presses do nothing. Invalidate forces the box to repaint.
    ''' </summary>
    Private Sub KeyIn_TextBox2(ByRef ButtonStr As String)
        If TextBox3.Text = "2" Then
            TextBox2.Text += ButtonStr
            TextBox2.Invalidate()
        ElseIf TextBox3.Text = "1" Then
            TextBox1.Text += ButtonStr
            TextBox1.Invalidate()
        End If
    End Sub


    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        ' Inserts the whole word "Sheet" in one press, for typing sheet references such as
        ' Sheet1!$A$1.
        KeyIn_TextBox2("Sheet")
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Dim WorkStr As String
        WorkStr = TextBox1.Text
        If WorkStr <> "" Then
            Dim Ret As MsgBoxResult
            ' The question is asked only when the name box is non-empty, and answering No leaves
            ' the workbook untouched.
            Ret = MsgBox("[" + WorkStr + "]を削除しますか？", MsgBoxStyle.YesNo, "名前の削除")
            If Ret = MsgBoxResult.Yes Then

                Try
                    ' If the name does not exist or cannot be deleted, the user is told why.
                    applicationObject.ActiveWorkbook.Names.Item(TextBox1.Text).Delete()

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If
        End If
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Dim WorkStr As String
        Dim ChangeStr As String
        WorkStr = TextBox1.Text
        If WorkStr <> "" Then
            Try
                ' Looking up a name that does not exist throws here. The empty string put in its
                ' place makes the definition box clear below.
                ChangeStr = applicationObject.ActiveWorkbook.Names.Item(WorkStr).Value
            Catch ex As Exception
                ChangeStr = ""
            End Try
            If Len(ChangeStr) > 1 Then
                ' This drops the "=", so "=Sheet1!$A$1" becomes "Sheet1!$A$1" and "=1" becomes "1".
                ' An empty value clears the field instead.
                TextBox2.Text = Mid(ChangeStr, 2, Len(ChangeStr) - 1)
            Else
                TextBox2.Text = ""
            End If
        Else
            TextBox2.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Reads the current definition of nstr and calls Add only when it differs from EqStr + dstr,
    ''' so setting the same text twice makes one Add call. A failed lookup counts as an empty value,
    ''' so a name not yet defined is added whenever the new text is non-empty.
    ''' </summary>
    Private Sub NameSet(ByRef nstr As String, ByRef dstr As String, ByRef EqStr As String)
        Dim CurrentValue As String
        Dim ActiveBook As Object = applicationObject.ActiveWorkbook
        Try
            Try
                '既に存在する定義かどうかを判定するために()値を取得
                CurrentValue = ActiveBook.Names.Item(nstr).Value
            Catch ex As Exception
                CurrentValue = ""
            End Try
            If CurrentValue <> EqStr + dstr Then
                Try
                    ' Errors from Add, such as an invalid name, are shown here and not rethrown,
                    ' so the catch around the call in Button2 does not see them.
                    ActiveBook.Names.Add(Name:=nstr, RefersToR1C1:=EqStr + dstr)
                Catch exl As Exception
                    MsgBox(exl.Message)
                End Try
            End If
        Catch exa As Exception
            MsgBox(exa.Message)
        End Try
        ' Drops the late-bound reference to the workbook once the name has been handled.
        ActiveBook = Nothing
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        Dim tStr As String
        Dim len1 As Integer
        tStr = TextBox2.Text
        len1 = Len(tStr)
        If len1 > 0 Then
            ' Removes the last character of the definition box whatever TextBox3 holds; an empty
            ' box is left as it is.
            TextBox2.Text = Mid(tStr, 1, len1 - 1)
        End If
        TextBox2.Invalidate()
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        Dim tStr As String
        Dim len1 As Integer
        tStr = TextBox1.Text
        len1 = Len(tStr)
        If len1 > 0 Then
            ' Removes the last character of the name box in the same way; an empty box is left as
            ' it is.
            TextBox1.Text = Mid(tStr, 1, len1 - 1)
        End If
        TextBox1.Invalidate()
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        ' Together with the "R" key, this lets R1C1 references such as R1C1 be typed on the
        ' keypad.
        KeyIn_TextBox2("C")
    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        KeyIn_TextBox2("R")
    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        ' This restores the full dialog to the height that Button36 kept, copies the picked range
        ' into the value field, and unhooks the events hooked by Button36.
        Me.Height = PickerHeight
        TextBox4.Visible = False
        Button35.Visible = False
        TextBox2.Text = TextBox4.Text
        Me.Text = "名前の編集（編集）"
        Remove_App_XEvent()
    End Sub

    ''' <summary>The dialog's height before Button36 shrank it, as the font scaled it.</summary>
    Private PickerHeight As Integer

    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        ' Keeps the full height so Button35 can restore it, then shrinks the dialog to 48 pixels
        ' high while a range is picked.
        PickerHeight = Me.Height
        Me.Height = 48
        TextBox4.Visible = True
        Button35.Visible = True
        Me.Text = "範囲の選択"
        ' Passes this form to Setup_App_XEvent for range picking. Button35 later ends the mode
        ' with Remove_App_XEvent.
        Setup_App_XEvent(Me)
    End Sub

    ''' <summary>
    ''' The workbook brought to the front raises no SheetSelectionChange of its own: selecting its
    ''' selection again lets that handler write it into TextBox4.
    ''' </summary>
    Public Sub openwb(ByVal Wb As Object)
        Wb.Application.Selection.Select()
    End Sub

    ''' <summary>
    ''' The picked range belongs to the workbook that leaves the front, so it is dropped.
    ''' </summary>
    Public Sub closewb(ByVal Wb As Object)
        TextBox4.Text = ""
    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TextBox2.Text = ""
    End Sub


End Class
