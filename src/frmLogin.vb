Option Compare Text
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Logs a user in or out of a web service and keeps the login fields in registry settings under
''' Queue_Terminal\StartUp. On load it restores the saved username, password and auto-login flag,
''' then sends a CHECK request to decide whether the button offers Login or Logout. Each click sends
''' LOGIN or LOGOUT through TryLogin and recolors FrmMain's login button by the reply text. Every
''' edit to a field saves it at once, with the password passed through ProtectPassword before saving
''' and through UnprotectPassword on load.
''' </summary>
Public Class FrmLogin
    Private Sub FrmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsernameTextBox.Text = GetSetting("Queue_Terminal", "StartUp", "Username", "user")
        ' Setting Text here fires PasswordTextBox_TextChanged, so the decrypted password is
        ' encrypted and saved again straight away.
        PasswordTextBox.Text = UnprotectPassword(GetSetting("Queue_Terminal", "StartUp", "Password", ""))
        ' GetSetting returns a string, so the stored "True"/"False" is converted to Boolean here.
        AutoLogin.Checked = GetSetting("Queue_Terminal", "StartUp", "AutoLogin", False)

        ' The button caption depends on the exact reply text from GetLogin, so these strings must
        ' match the service word for word.
        If TryLogin("CHECK") = "Aready logged in" Then
            Butt_login.Text = "Logout"
        Else
            Butt_login.Text = "Login"
        End If

        'Set Ap ID
        TextBoxAppID.Text = FrmMain.TextFTPFile.Text

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_login.Click
        Dim txt As String = ""
        ' Option Compare Text makes these caption checks ignore case.
        If Butt_login.Text = "Login" Then
            txt = TryLogin("LOGIN")
            ' Both replies mean a session now exists, so both switch the button to Logout.
            If txt = "Successfully login" Or txt = "Aready logged in" Then
                FrmMain.ButtonLogin.BackColor = Color.SpringGreen
                FrmMain.ButtonLogin.Text = "User logged in"
                Butt_login.Text = "Logout"
            ElseIf txt = "User disconnected" Then
                FrmMain.ButtonLogin.BackColor = Color.Red
                FrmMain.ButtonLogin.Text = "Login"
            Else
                ' Any other reply turns the button red but keeps its caption.
                FrmMain.ButtonLogin.BackColor = Color.Red

            End If
        ElseIf Butt_login.Text = "Logout" Then
            txt = TryLogin("LOGOUT")
            ' Any other reply leaves the user shown as logged in.
            If txt = "User disconnected" Then
                FrmMain.ButtonLogin.BackColor = Color.Red
                FrmMain.ButtonLogin.Text = "User Logged out"
                Butt_login.Text = "Login"
            End If
        End If
        ' Shows the raw reply; it stays empty if the caption was neither Login nor Logout.
        TextBox1.Text = txt
    End Sub
    Public Function TryLogin(ByVal type As String) As String

        ' Sends the current textbox contents, not the saved settings, with the request type CHECK,
        ' LOGIN or LOGOUT.
        Return WebSerice.GetLogin(UsernameTextBox.Text, PasswordTextBox.Text, type)

    End Function


    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub


    Private Sub UsernameTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged
        'Save Username 
        SaveSetting("Queue_Terminal", "StartUp", "Username", UsernameTextBox.Text)
    End Sub

    Private Sub PasswordTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasswordTextBox.TextChanged
        'Save Password
        SaveSetting("Queue_Terminal", "StartUp", "Password", ProtectPassword(PasswordTextBox.Text))
    End Sub

    Private Shared Function ProtectPassword(ByVal value As String) As String
        ' An empty password is stored as "", matching the default that UnprotectPassword reads
        ' back.
        If String.IsNullOrEmpty(value) Then Return ""
        ' With CurrentUser scope, only the same Windows account can decrypt the stored value.
        Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(value), Nothing, DataProtectionScope.CurrentUser)
        ' Base64 turns the encrypted bytes into text that SaveSetting can store.
        Return Convert.ToBase64String(data)
    End Function

    Private Shared Function UnprotectPassword(ByVal stored As String) As String
        If String.IsNullOrEmpty(stored) Then Return ""
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser)
            Return Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function

    Private Sub AutoLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoLogin.CheckedChanged
        'Save  AutoLogin
        SaveSetting("Queue_Terminal", "StartUp", "AutoLogin", AutoLogin.Checked)
    End Sub

    Private Sub ButtonActivate_Click(sender As Object, e As EventArgs) Handles ButtonActivate.Click
        ' The ACTIVATE reply is only displayed and does not change either login button.
        TextBox1.Text = WebSerice.GetLogin(UsernameTextBox.Text, PasswordTextBox.Text, "ACTIVATE")
    End Sub


    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        ' Opens the registration page in the default browser.
        System.Diagnostics.Process.Start("https://app.queueservice.example/register")
    End Sub
End Class
