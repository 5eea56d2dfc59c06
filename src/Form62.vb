''' <summary>
''' Holds no code of its own; Form64 shows it and replaces its PictureBox1 image.
''' </summary>
Public Class Form62

End Class
