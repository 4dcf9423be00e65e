''' <summary>
''' Holds in TextBox4 the DSA public key (the inside of &lt;DSAKeyValue&gt;) that TryWho hands to
''' LicenseVerifier.UserCheck. No key is in this project, so the field is empty and every licence
''' check refuses.
''' </summary>
Public Class Form9
    Inherits System.Windows.Forms.Form

    Friend TextBox4 As New System.Windows.Forms.TextBox

End Class
