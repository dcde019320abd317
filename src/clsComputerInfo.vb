''' <summary>
''' Facts about this computer. FrmMain only declares a field of this type; nothing reads a member
''' of it yet, so it has none.
''' </summary>
Public Class clsComputerInfo

End Class
