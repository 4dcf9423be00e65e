Imports Microsoft.Win32

Public Class ConnectTests
    Inherits AddInTest

    <Fact>
    Public Sub FirstStartBeginsTheTrialAndAddsTheButton()
        Start()
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\LANLARO\Name_Edit2\DATA628")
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
        Assert.Empty(Answering(Sub() MenuButtons()(0).Execute()))
        Assert.Single(Open(Of Form1)())
    End Sub
End Class
