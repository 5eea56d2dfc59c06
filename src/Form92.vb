''' <summary>
''' Drill 9's record sheet. It takes Form62's layout, a 750×600 picture box sized in
''' InitializeComponent, since Form91 reads that size while it is being built.
''' </summary>
Public Class Form92
    Inherits Form62

End Class
