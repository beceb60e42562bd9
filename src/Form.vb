''' <summary>
''' The base of the program's forms.
''' </summary>
Public Class Form
    Inherits System.Windows.Forms.Form
End Class
