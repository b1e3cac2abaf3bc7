''' <summary>
''' Movie window: frmLD keeps it under itself at its own place and size, and clsMCI draws the
''' movie into it.
''' </summary>
Public Class frmMV
End Class
