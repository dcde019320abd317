''' <summary>
''' Groups two plain field holders, Console and Display, with no logic of their own; Display has the
''' same id, category, queue, instruction, display and opendevice fields as Console, plus a main
''' flag and four text lines.
''' </summary>
Public Class ModOldClasses


    Public Class Console
        Public id As Integer
        Public category As Integer
        Public display As String
        Public queue As String
        Public instruction As String
        Public opendevice As Boolean

    End Class

    Public Class Display
        Public id As Integer
        Public main As Boolean
        Public instruction As String
        Public display As String
        Public line1 As String
        Public line2 As String
        Public line3 As String
        Public line4 As String
        Public category As Integer
        Public queue As String
        Public opendevice As Boolean
    End Class
End Class
