' SCAFFOLD (throwaway, owner "tools"): delete each piece when the real one is written.
Public Class frmAddScenario
    Inherits Form
End Class
Public Class frmDefaults
    Inherits Form
    Public CompareProjects As Boolean
    Friend DefaultProject As clsProject
End Class
Public Class frmJoinModels
    Inherits Form
    Friend WithEvents txtFileName As New TextBox
    Friend WithEvents lstSegment As New ListBox
End Class
Public Class frmDensify
    Inherits Form
    Friend WithEvents chkAutomaticallyCreateNewModelVersion As New CheckBox
    Friend WithEvents optSegmentNumberMultiplier As New RadioButton
    Friend WithEvents txtMinLength As New TextBox
    Friend WithEvents txtMultiplier As New TextBox
End Class
Public Class frmCalculator
    Inherits Form
End Class
Public Class frmResTime
    Inherits Form
End Class
