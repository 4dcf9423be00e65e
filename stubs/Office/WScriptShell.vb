' Stand-in for Windows Script Host's WScript.Shell object (RegWrite and RegRead), over
' Microsoft.Win32.Registry. CreateObject("WScript.Shell") finds it through its ProgId.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace IWshRuntimeLibrary

    <ProgId("WScript.Shell")>
    Public Class WshShell

        ''' <summary>
        ''' Writes a value; a path that ends in "\" names the key itself, whose default value is
        ''' written.
        ''' </summary>
        Public Sub RegWrite(ByVal Name As String, ByVal Value As Object, Optional ByVal Type As Object = "REG_SZ")
            Dim valueName As String = Nothing
            Using key As RegistryKey = OpenKey(Name, True, valueName)
                Select Case CStr(Type)
                    Case "REG_DWORD"
                        key.SetValue(valueName, CInt(Value), RegistryValueKind.DWord)
                    Case "REG_BINARY"
                        key.SetValue(valueName, BitConverter.GetBytes(CInt(Value)), RegistryValueKind.Binary)
                    Case Else
                        key.SetValue(valueName, CStr(Value), RegistryValueKind.String)
                End Select
            End Using
        End Sub

        ''' <summary>Reads a value; a missing key or value throws, as the real object does.</summary>
        Public Function RegRead(ByVal Name As String) As Object
            Dim valueName As String = Nothing
            Using key As RegistryKey = OpenKey(Name, False, valueName)
                Dim result As Object = If(key Is Nothing, Nothing, key.GetValue(valueName))
                If result Is Nothing Then Throw New ArgumentException("Unable to open registry key """ & Name & """ for reading.")
                Return result
            End Using
        End Function

        Private Shared Function OpenKey(ByVal path As String, ByVal write As Boolean, ByRef valueName As String) As RegistryKey
            Dim cut As Integer = path.LastIndexOf("\"c)
            Dim keyPath As String = path.Substring(0, cut)
            valueName = path.Substring(cut + 1)
            ' The add-in names only "HKCU\", the current user's hive.
            Dim subKey As String = keyPath.Substring(keyPath.IndexOf("\"c) + 1)
            Return If(write, Registry.CurrentUser.CreateSubKey(subKey), Registry.CurrentUser.OpenSubKey(subKey))
        End Function

    End Class

End Namespace
