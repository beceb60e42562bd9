''' <summary>
''' Hands the caller the name, connection string and description typed in, each read from its text
''' box when asked for.
''' </summary>
Public Class NewDatasourceForm

    Public ReadOnly Property DatasourceName() As String
        Get
            Return txtName.Text
        End Get
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            Return txtConnectionString.Text
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return txtDescription.Text
        End Get
    End Property

End Class
