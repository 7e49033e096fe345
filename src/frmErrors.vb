''' <summary>
''' Shows the errors and warnings of a model run before its results. Yes goes on to the results, No
''' stops; chkSuppress asks not to show this form again in this session.
''' </summary>
Public Class frmErrors
End Class
