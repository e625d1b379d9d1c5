' Empty forms that the build needs until each one is written.
Public Class frmWatch
    Inherits Form
    Friend WithEvents Timer1 As New Timer
End Class
Public Class frmConfig
    Inherits Form
End Class
Public Class frmAdjust
    Inherits Form
End Class
Public Class InPW
    Inherits Form
End Class
Public Class OperateSet
    Inherits Form
End Class
Public Class frmAbout
    Inherits Form
End Class
