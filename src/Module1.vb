' Holds the Excel Application object that Module2 hands to the workbook watcher, a search for the
' first of several characters in a string, and a table of Boolean flags that is read and written
' only through range-checked accessors.
Imports Extensibility
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Module Module1

    '汎用 int型 2015/7/15追加----Start
    Private Const MaxMuxx As Integer = 20          'MUXの数をMAX決定
    ''' <summary>
    ''' Declares 21 slots, 0 through 20, but the accessors accept only indexes 1 through 19.
    ''' </summary>
    Private muxx(MaxMuxx) As Boolean ' muxX = 0からMAXMUX-1 までの配列を宣言
    '----------------------------------------End

    Public applicationObject As Object

    '*********************************************************************************************************************
    '機能 入力された文字列から任意文字列の位置をinteger型で返す（検索開始位置を決定する）
    '入力     変数(str0)　検索元文字列
    '               (str1)　検索文字列
    '返り値  当該位置integer型    ただし該当が無い場合、0を返す
    '*********************************************************************************************************************
    Public Function FindX(ByVal str0 As String, ByVal str1 As String, ByVal startp As Integer) As Integer
        Dim scount As Integer = Len(str0)
        Dim sn1 As Integer = Len(str1)
        Dim tstr As String
        Dim Result As Integer = 0 ' 見つからなかった時
        Dim ddloop As Integer
        Dim dloop As Integer
        ' For each character of str0, scans str1 from startp and keeps the smallest match
        ' position; str0 "ab", str1 "xxbxa" and startp 1 give 3, and with startp inside str1 and
        ' no match, Result stays 0.
        For dloop = 1 To scount
            tstr = Mid(str0, dloop, 1)
            For ddloop = startp To sn1
                If tstr = Mid(str1, ddloop, 1) Then Exit For
            Next
            If ddloop <> sn1 + 1 Then
                If Result <> 0 Then
                    If Result > ddloop Then
                        Result = ddloop
                    End If
                Else
                    Result = ddloop
                End If
            End If
        Next
        FindX = Result
    End Function
    '****************End of function FindX **********************************************************************************
    Public Sub Set_MuxF(ByRef Num As Integer, ByRef Dat As Boolean)
        If Num > 0 And Num < MaxMuxx Then
            muxx(Num) = Dat
        Else
            MsgBox("クリティカルエラー(19)")
        End If
    End Sub
    ''' <summary>
    ''' An out-of-range index shows a message box and returns the default, False.
    ''' </summary>
    Public Function Get_MuxF(ByRef Num As Integer) As Boolean
        If Num > 0 And Num < MaxMuxx Then
            Return muxx(Num)
        Else
            MsgBox("クリティカルエラー(20)")
        End If
    End Function

End Module
