''' <summary>
''' Edits the update location and whether updates are checked at start-up; the caller
''' (Help > Configure Updates) fills the controls and stores them after OK.
''' </summary>
Public Class frmUpdateOptions
End Class
