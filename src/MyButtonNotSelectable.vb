''' <summary>
''' Button subclass that adds no behaviour of its own.
''' </summary>
Public Class MyButtonNotSelectable
    Inherits Button

End Class
