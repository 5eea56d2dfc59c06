''' <summary>
''' Drill 5's record sheet. It takes Form62's layout, a 750×600 picture box sized in
''' InitializeComponent, since Form51 reads that size while it is being built.
''' </summary>
Public Class Form52
    Inherits Form62

End Class
