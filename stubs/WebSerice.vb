''' <summary>
''' STAND-IN for the sign-in web service, which this machine cannot reach. It is compiled into the
''' program and answers from its own state with the replies that FrmLogin compares: LOGIN,
''' LOGOUT and CHECK as the user is logged in or not; ACTIVATE is always refused.
''' </summary>
Public Module WebSerice

    Private LoggedInUser As String

    Public Function GetLogin(User As String, Password As String, Type As String) As String
        Select Case Type
            Case "LOGIN"
                If User = "" OrElse Password = "" Then Return "Wrong user name or password"
                If User = LoggedInUser Then Return "Aready logged in"
                LoggedInUser = User
                Return "Successfully login"
            Case "LOGOUT"
                If LoggedInUser Is Nothing Then Return "Not logged in"
                LoggedInUser = Nothing
                Return "User disconnected"
            Case "CHECK"
                Return If(LoggedInUser IsNot Nothing AndAlso User = LoggedInUser, "Aready logged in", "Not logged in")
            Case Else
                Return "Activation refused: this copy cannot be activated here"
        End Select
    End Function

End Module
