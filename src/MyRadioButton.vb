''' <summary>
''' RadioButton subclass that adds no behaviour of its own.
''' </summary>
Public Class MyRadioButton
    Inherits RadioButton

End Class
