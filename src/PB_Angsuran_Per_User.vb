''' <summary>
''' Prints the instalments received by the user in txtUserID between dtDari and dtSampai as
''' "PB Angsuran Per User"; the report also names the user from txtUsername. The screen is
''' Kredit_Per_User's.
''' </summary>
Public Class PB_Angsuran_Per_User
    Inherits Kredit_Per_User

    Public Sub New()
        MyBase.New("PB Angsuran Per User")
        Me.Name = "PB_Angsuran_Per_User"
        Me.Text = "Angsuran Per User"
    End Sub
End Class
