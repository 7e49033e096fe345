''' <summary>
''' Declares a public class with an empty body, defining no members.
''' </summary>
Public Class frmDispersion

End Class
