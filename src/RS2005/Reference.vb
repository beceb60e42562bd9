Namespace RS2005

    <System.Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class CatalogItem

        Private idField As String
        Private nameField As String
        Private pathField As String
        Private virtualPathField As String
        Private typeField As ItemTypeEnum
        Private sizeField As Integer
        Private sizeFieldSpecified As Boolean
        Private descriptionField As String
        Private hiddenField As Boolean
        Private hiddenFieldSpecified As Boolean
        Private creationDateField As Date
        Private creationDateFieldSpecified As Boolean
        Private modifiedDateField As Date
        Private modifiedDateFieldSpecified As Boolean
        Private createdByField As String
        Private modifiedByField As String
        Private mimeTypeField As String
        Private executionDateField As Date
        Private executionDateFieldSpecified As Boolean

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        Public Property Path() As String
            Get
                Return Me.pathField
            End Get
            Set(ByVal value As String)
                Me.pathField = value
            End Set
        End Property

        Public Property VirtualPath() As String
            Get
                Return Me.virtualPathField
            End Get
            Set(ByVal value As String)
                Me.virtualPathField = value
            End Set
        End Property

        Public Property [Type]() As ItemTypeEnum
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As ItemTypeEnum)
                Me.typeField = value
            End Set
        End Property

        Public Property Size() As Integer
            Get
                Return Me.sizeField
            End Get
            Set(ByVal value As Integer)
                Me.sizeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property SizeSpecified() As Boolean
            Get
                Return Me.sizeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.sizeFieldSpecified = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        Public Property Hidden() As Boolean
            Get
                Return Me.hiddenField
            End Get
            Set(ByVal value As Boolean)
                Me.hiddenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property HiddenSpecified() As Boolean
            Get
                Return Me.hiddenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.hiddenFieldSpecified = value
            End Set
        End Property

        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set(ByVal value As Date)
                Me.creationDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CreationDateSpecified() As Boolean
            Get
                Return Me.creationDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.creationDateFieldSpecified = value
            End Set
        End Property

        Public Property ModifiedDate() As Date
            Get
                Return Me.modifiedDateField
            End Get
            Set(ByVal value As Date)
                Me.modifiedDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ModifiedDateSpecified() As Boolean
            Get
                Return Me.modifiedDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.modifiedDateFieldSpecified = value
            End Set
        End Property

        Public Property CreatedBy() As String
            Get
                Return Me.createdByField
            End Get
            Set(ByVal value As String)
                Me.createdByField = value
            End Set
        End Property

        Public Property ModifiedBy() As String
            Get
                Return Me.modifiedByField
            End Get
            Set(ByVal value As String)
                Me.modifiedByField = value
            End Set
        End Property

        Public Property MimeType() As String
            Get
                Return Me.mimeTypeField
            End Get
            Set(ByVal value As String)
                Me.mimeTypeField = value
            End Set
        End Property

        Public Property ExecutionDate() As Date
            Get
                Return Me.executionDateField
            End Get
            Set(ByVal value As Date)
                Me.executionDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ExecutionDateSpecified() As Boolean
            Get
                Return Me.executionDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.executionDateFieldSpecified = value
            End Set
        End Property
    End Class

    <System.Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")> _
    Public Class Warning

        Private codeField As String
        Private severityField As String
        Private objectNameField As String
        Private objectTypeField As String
        Private messageField As String

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set(ByVal value As String)
                Me.codeField = value
            End Set
        End Property

        Public Property Severity() As String
            Get
                Return Me.severityField
            End Get
            Set(ByVal value As String)
                Me.severityField = value
            End Set
        End Property

        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set(ByVal value As String)
                Me.objectNameField = value
            End Set
        End Property

        Public Property ObjectType() As String
            Get
                Return Me.objectTypeField
            End Get
            Set(ByVal value As String)
                Me.objectTypeField = value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set(ByVal value As String)
                Me.messageField = value
            End Set
        End Property
    End Class

    <System.Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class DataSource

        Private nameField As String
        Private itemField As DataSourceDefinitionOrReference

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("InvalidDataSourceReference", GetType(InvalidDataSourceReference)), _
         System.Xml.Serialization.XmlElementAttribute("DataSourceReference", GetType(DataSourceReference)), _
         System.Xml.Serialization.XmlElementAttribute("DataSourceDefinition", GetType(DataSourceDefinition))> _
        Public Property Item() As DataSourceDefinitionOrReference
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As DataSourceDefinitionOrReference)
                Me.itemField = value
            End Set
        End Property
    End Class
End Namespace
