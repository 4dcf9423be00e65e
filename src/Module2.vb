' Persists the add-in window's position, size, a checkbox state, window state and four integer
' values under one per-user registry key, and converts dates to and from a ten-character text
' form. A single ExcelSelectionWatcher is wired to the Excel Application held in Module1 and to a
' caller-supplied form, which then receives the watcher's workbook activate and deactivate
' notifications. Every registry value is stored as a string. Each reader returns False and leaves
' its ByRef target unchanged when the key or a value is missing, so callers keep their defaults.
Imports Microsoft.Win32
Imports Extensibility
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Friend Module Module2

#Region "Module2 用レジストリ関連変数"
    ''' <summary>
    ''' This path is relative to HKEY_CURRENT_USER, and every reader and SetRegiPoint use this same
    ''' subkey.
    ''' </summary>
    Private Const ProjectRegStr As String = "Software\ORI\Name_Edit2" 'レジストリに書き込む文字列(Key)
    '*********************************************************************************************************************
    '機能:このプロジェクト用のレジストリhKey定数
    '*********************************************************************************************************************
#End Region
    ''' <summary>
    ''' One watcher for the module; its handlers stay attached until Remove_App_XEvent clears
    ''' myApp.
    ''' </summary>
    Private myWatcher As New ExcelSelectionWatcher    'ExcelSelectionWatcherのインスタンス化
    ''' <summary>
    ''' These are module-level copies of the saved window settings. SetRegiPoint's parameter of the
    ''' same name shadows xyPoint, so it writes only what the caller passes.
    ''' </summary>
    Public xyPoint As System.Drawing.Point
    Public XSize As System.Drawing.Size
    Public XAveCheck As Boolean
    Public XWindowState As System.Windows.Forms.FormWindowState

    ''' <summary>
    ''' Indexes 1 to 4 hold the four GD values; neither GetRegiGD nor SetRegiPoint uses index 0.
    ''' </summary>
    Public SavedGdValues(4) As Integer

    Public Sub Setup_App_XEvent(ByRef mmform As Object)
        ' Assigning the WithEvents field attaches the workbook handlers, so applicationObject
        ' must already hold the Excel Application.
        myWatcher.myApp = applicationObject 'myAppにExcelアプリケーションを設定します。
        ' The watcher's handlers pass each activated or deactivated workbook to this form's openwb
        ' and closewb.
        myWatcher.mform = mmform
    End Sub
    Public Sub Remove_App_XEvent()
        ' Clearing the WithEvents field detaches both workbook handlers, while the form reference
        ' is kept.
        myWatcher.myApp = Nothing
    End Sub
    '*********************************************************************************************************************
    '機能 入力された日付文字列をXML用暗号化する
    '入力     変数(indata)    日付文字列
    '返り値    暗号化データ
    '
    '*********************************************************************************************************************
    Public Function EncodeDateABC(ByRef indata As String) As String
        Dim chanenArry(10) As Integer
        Dim Inxx(10) As String
        Dim loop1 As Integer
        Dim adder As String
        Dim adder2 As String
        ' Expects yyyy/mm/dd-style input: digits at positions 1-4, 6-7 and 9-10, with the
        ' separators at 5 and 8 ignored.
        For loop1 = 1 To 4
            Inxx(loop1) = Mid(indata, loop1, 1)
        Next
        Inxx(5) = Mid(indata, 6, 1)
        Inxx(6) = Mid(indata, 7, 1)
        Inxx(7) = Mid(indata, 9, 1)
        Inxx(8) = Mid(indata, 10, 1)
        ' Random filler letters A through W take the separator positions. DecodeABCDate skips
        ' them, so the same date can encode to different strings.
        adder = Chr(CInt(65 + Int(Rnd() * 23)))
        adder2 = Chr(CInt(65 + Int(Rnd() * 23)))
        For loop1 = 1 To 8
            ' Each digit d becomes character 89 - 2d, so '0' to '9' map to 'Y' down to 'G'; for
            ' example '2' (code 50) gives 89 - 4 = 85, which is 'U'.
            chanenArry(loop1) = 89 - (Asc(Inxx(loop1)) - 48) * 2
        Next
        Dim sHH As String
        sHH = Chr(chanenArry(1)) & Chr(chanenArry(2)) & Chr(chanenArry(3)) & Chr(chanenArry(4)) & adder & Chr(chanenArry(5)) & Chr(chanenArry(6)) & adder2 & Chr(chanenArry(7)) & Chr(chanenArry(8))
        Return sHH
    End Function
    '*********************************************************************************************************************
    '機能 入力された日付文字列をXML用復号化する
    '入力     変数(indata)    暗号化データ 
    '返り値    日付データ   
    '
    '*********************************************************************************************************************
    Public Function DecodeABCDate(ByRef indata As String) As Date
        Dim chanenArry(10) As Integer
        Dim Inxx(10) As String
        Dim loop1 As Integer
        Dim sHH As String
        For loop1 = 1 To 4
            Inxx(loop1) = Mid(indata, loop1, 1)
        Next
        Inxx(5) = Mid(indata, 6, 1)
        Inxx(6) = Mid(indata, 7, 1)
        Inxx(7) = Mid(indata, 9, 1)
        Inxx(8) = Mid(indata, 10, 1)
        For loop1 = 1 To 8
            ' Inverts the encoding: 'U' (85) gives (89 - 85) / 2 + 48 = 50, which is '2'. The
            ' filler at positions 5 and 8 is never read.
            chanenArry(loop1) = (89 - Asc(Inxx(loop1))) / 2 + 48
        Next
        sHH = Chr(chanenArry(1)) & Chr(chanenArry(2)) & Chr(chanenArry(3)) & Chr(chanenArry(4)) & "/" & Chr(chanenArry(5)) & Chr(chanenArry(6)) & "/" & Chr(chanenArry(7)) & Chr(chanenArry(8))
        ' Rebuilds the digits with slashes and parses them with CDate, which follows the current
        ' culture's date rules.
        Return CDate(sHH)
    End Function

    '*********************************************************************************************************************
    '機能 レジストリからpoint(x,y)を取り込む  RegKey= posx,posy
    '入力　　変数(xyPoint) ByRef ポインタ
    '返り値    True  取り込み成功.    False    取り込み失敗
    '*********************************************************************************************************************
    Public Function GetRegiPoint(ByRef PPos As System.Drawing.Point) As Boolean
        Dim reg As RegistryKey
        reg = Registry.CurrentUser
        ' OpenSubKey returns Nothing when the key does not exist. The GetValue and Close calls
        ' then throw and are swallowed, leaving both strings empty.
        reg = reg.OpenSubKey(ProjectRegStr)
        Dim strPos As String = ""
        Dim strPos2 As String = ""
        Try
            ' A missing value comes back as Nothing, which VB compares equal to an empty string,
            ' so the check below fails.
            strPos = CType(reg.GetValue("posx"), String)
            strPos2 = CType(reg.GetValue("posy"), String)
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        Try
            reg.Close()
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        If strPos <> "" And strPos2 <> "" Then
            ' Val reads the leading number of each string and yields 0 for non-numeric text.
            PPos = New System.Drawing.Point(Val(strPos), Val(strPos2))
            Return True
        Else
            Return False
        End If
    End Function

    '*********************************************************************************************************************
    '機能 レジストリからsize(w,h)を取り込む  RegKey= wx,wy
    '入力　　変数(xySize) ByRef ポインタ
    '返り値    True  取り込み成功.    False    取り込み失敗
    '*********************************************************************************************************************
    Public Function GetRegiSize(ByRef PSize As System.Drawing.Size) As Boolean
        Dim reg As RegistryKey
        reg = Registry.CurrentUser
        reg = reg.OpenSubKey(ProjectRegStr)
        Dim strPos As String = ""
        Dim strPos2 As String = ""
        Try
            ' Width and height are stored under wx and wy, written by SetRegiPoint from the size's
            ' Width and Height.
            strPos = CType(reg.GetValue("wx"), String)
            strPos2 = CType(reg.GetValue("wy"), String)
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        Try
            reg.Close()
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        If strPos <> "" And strPos2 <> "" Then
            PSize = New System.Drawing.Size(Val(strPos), Val(strPos2))
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetRegiAveCheck(ByRef BBool As Boolean) As Boolean
        Dim reg As RegistryKey
        reg = Registry.CurrentUser
        reg = reg.OpenSubKey(ProjectRegStr)
        Dim xcheck As String = ""
        Try
            xcheck = CType(reg.GetValue("avecheck"), String)
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        Try
            reg.Close()
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        If xcheck <> "" Then
            ' SetRegiPoint stores the flag via CStr, giving "True" or "False", which CBool reads
            ' back.
            BBool = CBool(xcheck)
            Return True
        Else
            Return False
        End If
    End Function
    Public Function GetRegiWindowState(ByRef tInt As Integer) As Boolean
        Dim reg As RegistryKey
        reg = Registry.CurrentUser
        reg = reg.OpenSubKey(ProjectRegStr)
        Dim xcheck As String = ""
        Try
            xcheck = CType(reg.GetValue("windowstate"), String)
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        Try
            reg.Close()
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        If xcheck <> "" Then
            ' The integer written by SetRegiPoint is parsed back with CInt, outside the Try
            ' blocks.
            tInt = CInt(xcheck)
            Return True
        Else
            Return False
        End If
    End Function

    '*********************************************************************************************************************
    '機能    レジストリから音符データをgetする  Regkey=　GD1 ...GDn (n= 1,2,3,4 音符データ)
    '入力    変数(GD)  ポインタ
    '返り値    真   読み込み成功     偽  読み込み不成功
    '*********************************************************************************************************************
    Public Function GetRegiGD(ByRef GD() As Integer) As Boolean
        ' Slot 0 is unused, matching GD's 1-based use. The caller's array needs an upper bound of
        ' at least 4, like SavedGdValues.
        Dim strbuf(4) As String
        Dim loop1 As Integer
        Dim reg As RegistryKey
        reg = Registry.CurrentUser
        reg = reg.OpenSubKey(ProjectRegStr)
        For loop1 = 1 To 4
            strbuf(loop1) = ""
        Next
        Try
            For loop1 = 1 To 4
                strbuf(loop1) = CType(reg.GetValue("GD" & CStr(loop1)), String)
            Next
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        Try
            reg.Close()
        Catch ex As Exception
            'データがない場合の処理（省略可）()
        End Try
        ' All four values must be present; if any is missing, GD is left entirely unchanged rather
        ' than partly filled.
        If strbuf(1) <> "" And strbuf(2) <> "" And strbuf(3) <> "" And strbuf(4) <> "" Then
            For loop1 = 1 To 4
                GD(loop1) = CInt(strbuf(loop1))
            Next
            Return True
        End If

        Return False
    End Function

    '*********************************************************************************************************************
    '機能    位置・サイズ・音符データ（4種）・チェック状態・ウィンドウ状態をレジストリに書き込む
    '入力    変数    xyPoint, YSize, GD, avecheck, WindowState
    '        戻り値  True        書込成功   False          書込失敗
    '*********************************************************************************************************************
    Public Function SetRegiPoint(ByRef xyPoint As System.Drawing.Point, ByRef YSize As System.Drawing.Size, ByVal GD() As Integer, ByRef avecheck As Boolean, ByRef WindowState As Integer) As Boolean
        Dim reg As RegistryKey
        Dim bResult As Boolean = True
        Try
            reg = Registry.CurrentUser
            ' CreateSubKey opens the key or creates it on the first save, so the readers find it
            ' on the next load.
            reg = reg.CreateSubKey(ProjectRegStr)
            ' Values are written as strings because every reader converts them back from String.
            reg.SetValue("posx", CStr(xyPoint.X))
            reg.SetValue("posy", CStr(xyPoint.Y))
            reg.SetValue("wx", CStr(YSize.Width))
            reg.SetValue("wy", CStr(YSize.Height))
            reg.SetValue("GD1", CStr(GD(1)))
            reg.SetValue("GD2", CStr(GD(2)))
            reg.SetValue("GD3", CStr(GD(3)))
            reg.SetValue("GD4", CStr(GD(4)))
            reg.SetValue("avecheck", CStr(avecheck))
            reg.SetValue("windowstate", CStr(WindowState))
        Catch ex As Exception
            bResult = False
            MsgBox(ex.ToString())
        End Try
        Try
            ' If the key could not be opened, reg is still Nothing here, so a second message box
            ' reports the failed Close.
            reg.Close()
        Catch ex As Exception
            bResult = False
            MsgBox(ex.ToString())
        End Try
        Return bResult
    End Function

End Module
