Option Strict Off
Option Explicit On

Imports Microsoft.Office.Core
Imports Extensibility
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Convert
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.CompilerServices


<GuidAttribute("07004289-065E-4DC3-ADFB-BC5B9CAF8703"), ProgIdAttribute("Name_Edit2.Connect")> _
Partial Public Class Connect
    Implements Extensibility.IDTExtensibility2
    ''' <summary>
    ''' Temporary worksheet-menu button created by menuw and deleted in OnBeginShutdown; its Click
    ''' event is handled by MyCmdBar_Click.
    ''' </summary>
    Dim WithEvents MyCmdBar As Microsoft.Office.Core.CommandBarButton
    Dim addInInstance As Object
    ''' <summary>
    ''' When False, the first button click shows Form4 modally once and then sets this to True, so
    ''' later clicks skip it.
    ''' </summary>
    Dim FirstOpen As Boolean
    ''' <summary>
    ''' Holds the result of TryWho; MyCmdBar_Click compares it with "tryover" and "tryuser" to
    ''' choose the Form1 name limit.
    ''' </summary>
    Dim TUName As String
    '-------------------------------------
    Private Const EmptyStr = "empty"
    Private Const ProjectName = "Name_Edit2"
    Private Const pSection = "DATA628"
    Private Const pKey1 = "DOC949"
    Private Const pKey2 = "DOC948"
    Private Const TryUserStr = "PXDW&ES"
    Private Const CompanyNameR = "HKCU\Software\LANLARO\"

    ''' <summary>
    ''' True only when TryWho returned a value other than its three fixed markers; it decides
    ''' whether window settings are read at startup and saved at shutdown.
    ''' </summary>
    Dim vis As Boolean
    '-------------------------------------------
    Public Sub New()
        MyBase.New()
    End Sub
    '-------------------------------------------
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
        ' Saves the settings only when OnStartupComplete loaded them from the registry path.
        If vis = True Then
            SetRegiPoint(xyPoint, XSize, SavedGdValues, XAveCheck, XWindowState)
        End If
        ' Errors are swallowed so that shutdown still completes if the button was already removed
        ' or never created.
        Try
            MyCmdBar.Delete()
            MyCmdBar = Nothing
        Catch ex As Exception
        End Try
    End Sub
    '------------------------------------------
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub
    '------------------------------------------
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
        Dim xi As Integer
        Dim pp As New Point
        Dim ss As New Size
        ' Flag slots 2 to 5 are reset first; slot 4 is then set to True on every path that leaves
        ' vis False.
        Set_MuxF(2, False)
        Set_MuxF(3, False)
        Set_MuxF(4, False)
        Set_MuxF(5, False)
        FirstOpen = True
        TUName = ""
        ' RegiIni returns True on a first run, after writing the trial marker and today's encoded
        ' date, so no licence check is made on that run.
        If RegiIni() = True Then


            If Get_MuxF(4) = False Then
                Set_MuxF(4, True)
            End If
            vis = False
            FirstOpen = False
        Else
            TUName = TryWho()
            If TUName = "tryover" Then
                If Get_MuxF(4) = False Then
                    Set_MuxF(4, True)
                End If
                vis = False
                FirstOpen = False
            Else
                If TUName = "tryuser" Then
                    vis = False
                    FirstOpen = False
                Else
                    If TUName = "ErrorUser" Then
                        vis = False
                        FirstOpen = False
                    Else
                        vis = True
                        FirstOpen = True
                    End If
                End If
            End If
        End If


        ' The empty branch means nothing happens when vis is True; the tryuser and ErrorUser paths
        ' reach slot 4 only through this Else.
        If vis Then
        Else
            If Get_MuxF(4) = False Then
                Set_MuxF(4, True)
            End If
        End If
        ' The menu button is added whatever the licence outcome.
        menuw()
        ' Sentinel defaults stay in place unless the registry reads below replace them.
        pp.X = -32000
        pp.Y = -32000
        xyPoint = pp
        ss.Width = -1
        ss.Height = -1
        XSize = ss
        For xi = 1 To 4
            SavedGdValues(xi) = -1
        Next xi
        XAveCheck = True
        XWindowState = FormWindowState.Normal
        If vis Then
            ' Size, GD values, average check and window state are read only when the stored point
            ' could be read.
            If GetRegiPoint(xyPoint) Then


                GetRegiSize(XSize)
                GetRegiGD(SavedGdValues)
                GetRegiAveCheck(XAveCheck)
                GetRegiWindowState(XWindowState)
            End If
        End If

    End Sub
    '-------------------------------------------
    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        On Error Resume Next
        ' On host shutdown the host has already called OnBeginShutdown, so it is called here only
        ' for other removal modes, so that the button is not deleted twice.
        If RemoveMode <> Extensibility.ext_DisconnectMode.ext_dm_HostShutdown Then
            OnBeginShutdown(custom)
        End If
        applicationObject = Nothing
    End Sub
    '------------------------------------------
    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        applicationObject = application
        addInInstance = addInInst
        ' When loaded after host startup the host does not raise OnStartupComplete, so it is run
        ' here to build the menu and read the licence state.
        If connectMode <> Extensibility.ext_ConnectMode.ext_cm_Startup Then
            OnStartupComplete(custom)
        End If
    End Sub
    '------------------------------------------
    Private Function TryWho() As String
        '判断用户为Tryover,用户,或不合法
        Dim cc As String
        ' Reads the two stored values, then classifies the user: with the trial marker the decoded
        ' date decides between trial and expired, and otherwise the stored string is rearranged by
        ' MidDX and checked as a DSA signature against the key text in Form9's TextBox4.
        Dim myRegistryKey As RegistryKey
        Dim bb As String
        Dim myDate As Date
        Dim UserStr As Object
        Dim UserDateStr As String
        '-------------------------
        Dim sec As New LicenseVerifier
        Dim f2 As New Form9
        cc = f2.TextBox4.Text
        UserStr = EmptyStr
        UserDateStr = EmptyStr
        ' Only ApplicationException is caught, so other failures while opening or reading the key
        ' propagate to OnStartupComplete.
        Try
            myRegistryKey = Registry.CurrentUser
            '转到注册表的位置
            myRegistryKey = myRegistryKey.OpenSubKey("Software\LANLARO\Name_Edit2\DATA628", False)
            '指定键
            UserStr = CType(myRegistryKey.GetValue(pKey1), String)
            UserDateStr = CType(myRegistryKey.GetValue(pKey2), String)
            myRegistryKey.Close()
        Catch ex As ApplicationException
            MsgBox(ex.ToString)
        End Try
        If UserStr = TryUserStr Then
            '是试用用户
            bb = CType(UserDateStr, String)
            myDate = DecodeABCDate(bb)
            UserDateStr = bb
            ' With the stored day as day 0, days 0 to 14 give "tryuser" and day 15 onward gives
            ' "tryover".
            If myDate.Date.AddDays(14) < Now.Date Then
                '已到期
                TryWho = "tryover"

            Else
                TryWho = "tryuser"


            End If
        Else
            ' MidDX returns "" for strings that are too short, and that case becomes ErrorUser
            ' below.
            bb = CType(UserDateStr, String)
            cc = MidDX(bb)
            UserDateStr = bb

            If cc.Length > 0 Then
                ' On a valid signature the stored user name itself is returned and later used as
                ' TUName.
                If sec.UserCheck(CType(UserStr, String), cc, f2.TextBox4.Text) = True Then
                    TryWho = CType(UserStr, String)
                Else
                    TryWho = "ErrorUser"
                End If
            Else
                TryWho = "ErrorUser"
            End If

        End If
    End Function

    ''' <summary>
    ''' Creates the key chain with WScript.Shell, where a path ending in a backslash names a key,
    ''' then reads both values; RegRead throws when a value is missing, and the empty Catch leaves
    ''' it as EmptyStr.
    ''' </summary>
    Private Function RegiIni() As Boolean
        '如果注册表内容为空,首次使用软件,保存这次日期
        Dim newkey1 As Object
        Dim newkey2 As Object
        newkey1 = EmptyStr
        newkey2 = EmptyStr
        Dim WshShell As Object

        WshShell = VB.CreateObject("WScript.Shell")
        Try
            WshShell.RegWrite(CompanyNameR, 1, "REG_BINARY")
            WshShell.RegWrite("HKCU\Software\LANLARO\" & "Name_Edit2" & "\", 1, "REG_BINARY")
            WshShell.RegWrite("HKCU\Software\LANLARO\" & "Name_Edit2" & "\" & "DATA628" & "\", 1, "REG_BINARY")
            newkey1 = WshShell.RegRead("HKCU\Software\LANLARO\" & "Name_Edit2" & "\" & "DATA628" & "\" & "DOC949")
            newkey2 = WshShell.RegRead("HKCU\Software\LANLARO\" & "Name_Edit2" & "\" & "DATA628" & "\" & "DOC948")
        Catch ex As Exception
        End Try
        ' Both values must be missing (or hold EmptyStr) for this to count as a first run; one
        ' value alone sends the caller to TryWho.
        If newkey1 = EmptyStr AndAlso newkey2 = EmptyStr Then
            '保存Tryover和日期
            Try
                WshShell.RegWrite("HKCU\Software\LANLARO\" & "Name_Edit2" & "\" & "DATA628" & "\" & "DOC949", TryUserStr, "REG_SZ")

                WshShell.RegWrite("HKCU\Software\LANLARO\" & "Name_Edit2" & "\" & "DATA628" & "\" & "DOC948", _
                      EncodeDateABC(CType(Now.Date, String)), "REG_SZ")
            Catch ex As Exception
            End Try

            ' True is returned even when the writes above fail, because their errors are
            ' swallowed.
            RegiIni = True
        Else
            RegiIni = False
        End If
        WshShell = Nothing
    End Function

    ''' <summary>
    ''' Flag slot 1 is tested and set before Form1 opens, so further clicks open no more instances
    ''' while it stays True.
    ''' </summary>
    Private Sub MyCmdBar_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles MyCmdBar.Click
        If FirstOpen = False Then
            Dim f4 As New Form4
            f4.ShowDialog()
            f4 = Nothing
            FirstOpen = True
        End If
        If Get_MuxF(1) = False Then
            Set_MuxF(1, True)

            Dim f1 As New Form1


            ' Trial and expired users get a limit of 50 names, and any other TUName gets 150.
            If TUName = "tryover" Then
                f1.LimitNameNumber = 50
            Else
                If TUName = "tryuser" Then
                    f1.LimitNameNumber = 50
                Else
                    f1.LimitNameNumber = 150
                End If

            End If


            f1.Show()
        End If
    End Sub

    ''' <summary>
    ''' Temporary:=True means the host does not keep the button after it closes, and OnBeginShutdown
    ''' also deletes it explicitly.
    ''' </summary>
    Private Sub menuw()
        'ワークシートのメニューに一時的なボタンを追加（OnBeginShutdownで削除）
        MyCmdBar = applicationObject.CommandBars("Worksheet Menu Bar").Controls.Add(Type:=MsoControlType.msoControlButton, Temporary:=True)
        MyCmdBar.Caption = "名前の編集"
    End Sub

    ''' <summary>
    ''' Swaps the 5th and 24th characters of the stored string, keeping the rest in place; input
    ''' must be longer than 29 characters, otherwise "" is returned.
    ''' </summary>
    Private Function MidDX(ByRef str5 As String) As String
        '提取字符串第5个字符和第24个字符的
        Dim xx As Integer
        xx = str5.Length - 5
        If xx > 24 Then
            Dim str1 As String
            Dim str2 As String
            str1 = Mid(str5, 5, 1)
            str2 = Mid(str5, 24, 1)
            MidDX = Mid(str5, 1, 4) & str2 & _
                    Mid(str5, 6, 18) & str1 & _
                    Mid(str5, 25, xx - 24)
        Else
            MidDX = ""
        End If
    End Function

End Class
Partial Public Class ExcelSelectionWatcher
    ''' <summary>
    ''' Excel application whose SheetSelectionChange event is handled below; mform must be assigned
    ''' before the event fires, because the handler writes to its TextBox4.
    ''' </summary>
    Public WithEvents myApp As Microsoft.Office.Interop.Excel.Application
    Public mform As Form3
    Private Sub myApp_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Microsoft.Office.Interop.Excel.Range) Handles myApp.SheetSelectionChange
        Dim st As String
        Dim tip As Object
        ' Range.Address returns A1 style by default, so in R1C1 mode it is converted with
        ' ConvertFormula to match what the user sees.
        tip = myApp.Selection.address
        Try
            If myApp.Application.ReferenceStyle = Microsoft.Office.Interop.Excel.XlReferenceStyle.xlR1C1 Then
                st = myApp.Application.ConvertFormula(tip, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlR1C1)
            Else
                st = tip
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' If conversion fails, the A1 address is still used after the message.
            st = tip
        End Try

        ' Builds a reference such as "=Sheet1!$A$1:$B$3" for the form.
        mform.TextBox4.Text = "=" & myApp.ActiveSheet.name & "!" & st
    End Sub
End Class

Public Class LicenseVerifier


    ''' <summary>
    ''' Turns a hex string into bytes two characters at a time: digits use Asc minus Asc("0"), and
    ''' characters above "9" use Asc minus Asc("7"), so "3F" gives 3*16 + 15 = 63.
    ''' </summary>
    Private Function StrToArray(ByVal text1 As String) As System.Array


        Dim i, j As Integer
        Dim c As Byte
        Dim tarray As Array
        Dim bik As String
        Dim s1 As String


        Dim V(200) As Byte
        j = CInt(Len(text1) / 2 - 1)
        s1 = ""
        ' V holds 201 bytes (indices 0 to 200), so longer input returns Nothing.
        If j > 200 Then
            Return Nothing
        End If
        '------------------------------------------
        For i = 0 To j
            '字符串的高4位转置
            bik = Mid$(text1, i + i + 1, 1)
            If bik > "9" Then
                ' 转成数值类型
                c = (Asc(bik) - Asc("7")) * 16
            Else
                c = (Asc(bik) - Asc("0")) * 16
            End If

            bik = Mid$(text1, i + i + 2, 1)
            If bik > "9" Then
                ' 转成数值类型
                c = c + (Asc(bik) - Asc("7"))
            Else
                c = c + (Asc(bik) - Asc("0"))
            End If

            V(i) = c

            s1 = s1 + Chr(c)
        Next

        '返回一个byte数组
        tarray = Array.CreateInstance(GetType(Byte), Len(s1))
        For i = 0 To Len(s1) - 1
            tarray.SetValue(V(i), i)
        Next

        Return tarray


    End Function
    ''' <summary>
    ''' Wraps DSAKey in DSAKeyValue tags, prefixes "E" to the user name, encodes it as UTF-16 and
    ''' verifies PassWd, decoded from hex, as a DSA signature over those bytes.
    ''' </summary>
    Public Function UserCheck(ByVal UserName2 As String, ByVal PassWd As String, ByVal DSAKey As String)
        '用户名,口令,KEY
        Dim secobj As New System.Security.Cryptography.DESCryptoServiceProvider

        Dim DSA As New System.Security.Cryptography.DSACryptoServiceProvider
        Dim ByteConverter As New System.Text.UnicodeEncoding
        Dim KeyDSA As String
        Dim DSAKeyInfo As System.Security.Cryptography.DSAParameters
        KeyDSA = "<DSAKeyValue>" & DSAKey & "</DSAKeyValue>"

        Dim SignData As Byte()
        Dim UserName3 As String
        UserName3 = "E" & UserName2
        If PassWd.Length > 0 Then
            SignData = StrToArray(PassWd)
            Try
                DSA.FromXmlString(KeyDSA)
                ' Only the public parameters are exported, which is all that verification needs.
                DSAKeyInfo = DSA.ExportParameters(False)
                If DSAVerifyData(ByteConverter.GetBytes(UserName3), SignData, DSAKeyInfo) Then
                    Return True
                Else
                    Return False
                End If
            Catch e As System.Security.Cryptography.CryptographicException
                MsgBox(e.ToString(), , "Button2")
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Imports the parameters into a new provider, whose VerifyData hashes Data with SHA-1 and
    ''' checks SignedData against that hash; a CryptographicException yields False.
    ''' </summary>
    Private Function DSAVerifyData(ByVal Data As Byte(), ByVal SignedData As Byte(), ByVal DSAKeyInfo As System.Security.Cryptography.DSAParameters) As Boolean
        Try
            Dim DSA As New System.Security.Cryptography.DSACryptoServiceProvider
            DSA.ImportParameters(DSAKeyInfo)
            ' 实现DSA.VerifyData,检验用公钥运算的数据是否合法,返回True or False
            Return DSA.VerifyData(Data, SignedData)
        Catch e As System.Security.Cryptography.CryptographicException
            Console.WriteLine(e.Message)
            Return False
        End Try
    End Function


End Class
