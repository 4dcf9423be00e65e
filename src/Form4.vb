Public Class Form4

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'バージョンはアセンブリから
        Label2.Text = "バージョン " & GetType(Form4).Assembly.GetName().Version.ToString()
    End Sub

End Class
