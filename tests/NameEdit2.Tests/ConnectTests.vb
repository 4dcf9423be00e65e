Imports Microsoft.Win32

''' <summary>
''' Each test starts from the registry keys that AddInTest deleted and a book with Sheet1!A1 = 5,
''' then connects the add-in with Start.
''' </summary>
Public Class ConnectTests
    Inherits AddInTest

    <Fact>
    Public Sub FirstStartBeginsTheTrialAndAddsTheButton()
        Start()
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\LANLARO\Name_Edit2\DATA628")
        ' The first start writes DOC949 as this fixed trial text and DOC948 as today's date in the
        ' form that DecodeABCDate reads back.
        Assert.Equal("PXDW&ES", key.GetValue("DOC949"))
        Assert.Equal(Today, DecodeABCDate(key.GetValue("DOC948")))
        Assert.Equal("名前の編集", MenuButtons().Single().Caption)
    End Sub

    <Fact>
    Public Sub FirstClickShowsTheVersionDialogThenOneList()
        Start()
        Dim seen = Answering(Sub() MenuButtons()(0).Execute())
        Assert.StartsWith("バージョン情報:", seen.Single())
        Assert.Single(Open(Of Form1)())
        ' Once the version dialog has been closed, a second click opens no dialog and adds no
        ' second Form1.
        Assert.Empty(Answering(Sub() MenuButtons()(0).Execute()))
        Assert.Single(Open(Of Form1)())
    End Sub

    ''' <summary>A later start, the trial begun the given number of days ago, on a book of 60 names.</summary>
    <Theory>
    <InlineData(0)>
    <InlineData(15)>
    Public Sub LaterStartInOrPastTheTrialListsAtMost50Names(ByVal daysAgo As Integer)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\LANLARO\Name_Edit2\DATA628")
        key.SetValue("DOC949", "PXDW&ES")
        key.SetValue("DOC948", EncodeDateABC(CStr(Today.AddDays(-daysAgo))))
        For i As Integer = 1 To 60
            Define("n_" & i, "=" & i)
        Next
        Start()
        Dim f1 As Form1 = OpenList()
        ' Whether the trial began today or 15 days ago, the 60 numeric names give only 50 rows in
        ' DataGrid3, the limit that LimitNameNumber reports.
        Assert.Equal(50, f1.LimitNameNumber)
        Assert.Equal(50, Rows(f1.DataGrid3).Count)
    End Sub

    <Fact>
    Public Sub UserWithAMadeUpPasswordIsRefusedTheLicence()
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\LANLARO\Name_Edit2\DATA628")
        key.SetValue("DOC949", "someone")
        key.SetValue("DOC948", New String("A"c, 40))
        ' A DOC949 other than the trial text, with a DOC948 of 40 A's, makes Start show exactly
        ' one dialog titled Button2, and the menu still leads to the version dialog.
        Assert.StartsWith("Button2:", Answering(Sub() Start()).Single())
        Assert.StartsWith("バージョン情報:", Answering(Sub() MenuButtons()(0).Execute()).Single())
    End Sub

    <Fact>
    Public Sub ShutdownRemovesTheButtonAndKeepsNoWindowSettingsForATrialUser()
        Start()
        OpenList().Close()
        AddIn.OnBeginShutdown(Custom)
        AddIn.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, Custom)
        Assert.Empty(MenuButtons())
        ' After shutdown, a trial user's closed list leaves no Software\ORI\Name_Edit2 key.
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\ORI\Name_Edit2"))
    End Sub
End Class
