''' <summary>
''' Declares the frmSetariAplicatii class; this part adds no members or behaviour.
''' </summary>
Public Class frmSetariAplicatii

End Class
