Public Class RegisterProductForm

    ''' <summary>
    ''' The serial key that the user enters, and that the licence check activates.
    ''' </summary>
    Public Property RegistryKey() As String
        Get
            Return txtRegistryKey.Text
        End Get
        Set(ByVal value As String)
            txtRegistryKey.Text = value
        End Set
    End Property

End Class
