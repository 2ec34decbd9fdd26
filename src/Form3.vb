'################################################################################
'Form3: the zoomed view of the current frame (Form1's Zoom button shows and hides it).
'################################################################################
Public Class Form3

End Class
