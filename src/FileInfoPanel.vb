''' <summary>
''' Declares the FileInfoPanel class, which adds no members or behavior here.
''' </summary>
Public Class FileInfoPanel

End Class
