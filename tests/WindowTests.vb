''' <summary>
''' The window itself: the login dialog and the language.
''' </summary>
<Collection("Program")>
Public Class WindowTests
    Private ReadOnly Program As RunningProgram

    Public Sub New(program As RunningProgram)
        Me.Program = program
        program.Reset()
    End Sub

    <Fact>
    Public Sub TheLoginDialogLogsInAndOutAndActivationIsRefused()
        ' BeginInvoke returns at once, so the test thread is not held up by whatever the click
        ' opens; the dialog is then found among the open forms.
        Program.Form.BeginInvoke(New MethodInvoker(Sub() Program.Form.ButtonLogin.PerformClick()))
        RunningProgram.WaitUntil(Function() Application.OpenForms.OfType(Of FrmLogin).Any)
        Dim login As FrmLogin = Application.OpenForms.OfType(Of FrmLogin).First
        Try
            ' A single Ui call reads the status text and both button captions together.
            Dim state As Func(Of String) = Function() Program.Ui(Function() login.TextBox1.Text & "; " & Program.Form.ButtonLogin.Text & "; " & login.Butt_login.Text)
            Program.Ui(Sub()
                           login.PasswordTextBox.Text = "secret"
                           login.Butt_login.PerformClick()
                       End Sub)
            Assert.Equal("Successfully login; User logged in; Logout", state())
            Assert.Equal(Color.SpringGreen, Program.Ui(Function() Program.Form.ButtonLogin.BackColor))
            Program.Ui(Sub() login.Butt_login.PerformClick())
            Assert.Equal("User disconnected; User Logged out; Login", state())
            Program.Ui(Sub() login.ButtonActivate.PerformClick())
            ' Only the opening words of the refusal are checked.
            Assert.StartsWith("Activation refused", Program.Ui(Function() login.TextBox1.Text))
        Finally
            ' Closing the dialog in Finally means later tests never find it still open.
            Program.Ui(Sub() login.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TheGreekMenuTurnsTheCaptionsGreekAndEnglishBack()
        Program.Ui(Sub() Program.Form.GreekToolStripMenuItem.PerformClick())
        Assert.Equal({"Ουρά", "Μηδένισε όλα", "Greek"}, Program.Ui(Function() {Program.Form.TabQueue.Text, Program.Form.ButClearAll.Text, Mainlanguage}))
        Assert.True(Program.Ui(Function() Program.Form.RadGreek.Checked))
        Program.Ui(Sub() Program.Form.EnglishToolStripMenuItem.PerformClick())
        ' GetSetting reads the stored language, showing that switching back to English also saved
        ' it.
        Assert.Equal({"Queue", "Clear all", "English"}, Program.Ui(Function() {Program.Form.TabQueue.Text, Program.Form.ButClearAll.Text, GetSetting("Queue_Terminal", "StartUp", "MainLanguage")}))
    End Sub
End Class
