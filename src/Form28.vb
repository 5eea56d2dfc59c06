''' <summary>
''' Shown by Button6 of Form23, Form33 and Form43; the class body is empty.
''' </summary>
Public Class Form28

End Class
