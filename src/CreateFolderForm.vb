Public Class CreateFolderForm

    ''' <summary>
    ''' The name of the folder to create in the selected folder.
    ''' </summary>
    Public ReadOnly Property FolderName() As String
        Get
            Return txtFolderName.Text
        End Get
    End Property

End Class
