''' <summary>
''' Empty class with no members, holding no state and no behaviour.
''' </summary>
Public Class Printing

End Class
