Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RS2005

    ''' <summary>
    ''' Describes one catalog entry as returned by ListChildren. XmlSerializer fills it by matching
    ''' element names in the service namespace to these properties. Each optional value-type element
    ''' (Size, Hidden and the three dates) has a Boolean companion so that a missing element can be
    ''' told apart from a default value. DebuggerStepThrough keeps the debugger from stepping into
    ''' these accessors.
    ''' </summary>
    <System.Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class CatalogItem

        ''' <summary>
        ''' String fields stay Nothing when their element is missing. That is why only the
        ''' value-type fields carry a matching FieldSpecified flag.
        ''' </summary>
        Private idField As String
        Private nameField As String
        Private pathField As String
        Private virtualPathField As String
        ''' <summary>
        ''' Reads as ItemTypeEnum.Unknown, the enum's zero value, until a Type element is
        ''' deserialized. Type has no Specified companion, so it is always written.
        ''' </summary>
        Private typeField As ItemTypeEnum
        Private sizeField As Integer
        ''' <summary>
        ''' False after deserialization means no Size element arrived, so the 0 in sizeField is not
        ''' a real size.
        ''' </summary>
        Private sizeFieldSpecified As Boolean
        Private descriptionField As String
        Private hiddenField As Boolean
        Private hiddenFieldSpecified As Boolean
        ''' <summary>
        ''' Date fields default to Date.MinValue when their element is absent. The flag after each
        ''' date decides whether that value is real.
        ''' </summary>
        Private creationDateField As Date
        Private creationDateFieldSpecified As Boolean
        Private modifiedDateField As Date
        Private modifiedDateFieldSpecified As Boolean
        Private createdByField As String
        Private modifiedByField As String
        Private mimeTypeField As String
        Private executionDateField As Date
        Private executionDateFieldSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while it
        ''' reads a response.
        ''' </summary>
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

        ''' <summary>
        ''' Bracketed because Type is a Visual Basic keyword. The escaped name still maps to an
        ''' element named Type.
        ''' </summary>
        Public Property [Type]() As ItemTypeEnum
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As ItemTypeEnum)
                Me.typeField = value
            End Set
        End Property

        ''' <summary>
        ''' Meaningful only when SizeSpecified is True. When writing, the serializer omits Size
        ''' unless that flag is set.
        ''' </summary>
        Public Property Size() As Integer
            Get
                Return Me.sizeField
            End Get
            Set(ByVal value As Integer)
                Me.sizeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it by the Specified
        ''' suffix: it sets the flag True when it reads a Size element and writes Size only when the
        ''' flag is True.
        ''' </summary>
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

        ''' <summary>
        ''' False here can mean either a false element or no element at all; HiddenSpecified tells
        ''' the two apart.
        ''' </summary>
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

        ''' <summary>
        ''' Read this only when CreationDateSpecified is True; otherwise it holds Date.MinValue.
        ''' </summary>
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

        ''' <summary>
        ''' Follows the same pairing as CreationDate, with ModifiedDateSpecified as its flag.
        ''' </summary>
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

        ''' <summary>
        ''' Reference-typed, so Nothing already signals absence and no Specified companion is
        ''' needed.
        ''' </summary>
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

        ''' <summary>
        ''' Follows the same rule as CreatedBy: Nothing when the response carries no MimeType
        ''' element.
        ''' </summary>
        Public Property MimeType() As String
            Get
                Return Me.mimeTypeField
            End Get
            Set(ByVal value As String)
                Me.mimeTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pairing as CreationDate, with ExecutionDateSpecified as its flag.
        ''' </summary>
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

    ''' <summary>
    ''' One entry of the array returned by CreateReport. Every field is plain text, so Code and
    ''' Severity must be compared as strings, not enum values.
    ''' </summary>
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

    ''' <summary>
    ''' Pairs a data source name with exactly one of the three DataSourceDefinitionOrReference
    ''' subtypes, held in Item. GetItemDataSources returns these objects and SetItemDataSources
    ''' sends them.
    ''' </summary>
    <System.Serializable(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"), _
     System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Class DataSource

        Private nameField As String
        ''' <summary>
        ''' Declared as the base type; the runtime type of the value decides which XML element is
        ''' written.
        ''' </summary>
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

        ''' <summary>
        ''' Each attribute maps an element name to a concrete type. Reading a DataSourceReference
        ''' element creates a DataSourceReference, and writing a DataSourceDefinition produces a
        ''' DataSourceDefinition element. Only these three types are mapped for Item.
        ''' </summary>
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
    
    ''' <summary>
    ''' Generated web reference proxy code. Edits here are lost when the reference is updated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", IsNullable:=false)>  _
    Public Class ServerInfoHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' The server fills these version fields, and they are kept as strings, without parsing.
        ''' </summary>
        Private reportServerVersionNumberField As String
        
        ''' <summary>
        ''' Like the other header fields, stays Nothing until a response carrying this header has
        ''' been read.
        ''' </summary>
        Private reportServerEditionField As String
        
        Private reportServerVersionField As String
        
        ''' <summary>
        ''' Kept as text rather than Date, so no culture or time-zone conversion happens when it is
        ''' read.
        ''' </summary>
        Private reportServerDateTimeField As String
        
        ''' <summary>
        ''' Holds attributes that match no property, so they are not dropped during serialization.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' The proxy fills this header after each call whose method declares ServerInfoHeaderValue
        ''' with Direction Out. Read it from ReportingService2005.ServerInfoHeaderValue after that
        ''' call.
        ''' </summary>
        Public Property ReportServerVersionNumber() As String
            Get
                Return Me.reportServerVersionNumberField
            End Get
            Set
                Me.reportServerVersionNumberField = value
            End Set
        End Property
        
        Public Property ReportServerEdition() As String
            Get
                Return Me.reportServerEditionField
            End Get
            Set
                Me.reportServerEditionField = value
            End Set
        End Property
        
        Public Property ReportServerVersion() As String
            Get
                Return Me.reportServerVersionField
            End Get
            Set
                Me.reportServerVersionField = value
            End Set
        End Property
        
        Public Property ReportServerDateTime() As String
            Get
                Return Me.reportServerDateTimeField
            End Get
            Set
                Me.reportServerDateTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute routes unmatched attributes on this header into this array.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", IsNullable:=false)>  _
    Public Class BatchHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' BatchID tells the server which batch a call belongs to when it is sent as this SOAP
        ''' header.
        ''' </summary>
        Private batchIDField As String
        
        ''' <summary>
        ''' Receives any attributes on the batch header element that map to no property.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' Travels only when the caller has set BatchHeaderValue on the proxy and the called method
        ''' lists BatchHeaderValue as a header. If the value is Nothing, no batch header is written.
        ''' </summary>
        Public Property BatchID() As String
            Get
                Return Me.batchIDField
            End Get
            Set
                Me.batchIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute routes unmatched attributes on this header into this array.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Web service proxy for the report server's ReportService2005 endpoint. The Url starts as the
    ''' web-service URL setting and is set again by MainForm for the chosen environment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ReportingService2005Soap", [Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSourceDefinitionOrReference))>  _
    Partial Public Class ReportingService2005
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds the header from the most recent response to a method marked with the Out
        ''' direction. Every such call on this proxy instance can replace it, so read it right after
        ''' the call of interest.
        ''' </summary>
        Private serverInfoHeaderValueField As ServerInfoHeader
        
        ''' <summary>
        ''' Set by the caller before a call. It is sent on the seven methods whose SoapHeader
        ''' attribute names it without a direction (the default In): CreateFolder, CreateReport,
        ''' DeleteItem, SetItemDataSources, CreateDataSource, SetPolicies and InheritParentSecurity.
        ''' The other five methods never send it.
        ''' </summary>
        Private batchHeaderValueField As BatchHeader
        
        ''' <summary>
        ''' Invoke posts every request to Url, so Url must point at a reachable endpoint before the
        ''' first call.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Reads the setting once, at construction. Changing the setting later does not affect
            ' a proxy that already exists.
            Me.Url = Global.My.MySettings.Default.RSDeliverEase_RS2005_ReportingService2005
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attributes on the methods refer to this property by the string
        ''' "ServerInfoHeaderValue". Renaming the property without changing those strings breaks the
        ''' proxy when it reflects over its methods.
        ''' </summary>
        Public Property ServerInfoHeaderValue() As ServerInfoHeader
            Get
                Return Me.serverInfoHeaderValueField
            End Get
            Set
                Me.serverInfoHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Named by string in the SoapHeader attributes, in the same way as ServerInfoHeaderValue,
        ''' so its name must stay in step with them.
        ''' </summary>
        Public Property BatchHeaderValue() As BatchHeader
            Get
                Return Me.batchHeaderValueField
            End Get
            Set
                Me.batchHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Document/literal, wrapped style: the request element is named ListChildren and holds
        ''' Item and Recursive as children in the service namespace. The response wraps the result
        ''' array in a CatalogItems element. The first SoapDocumentMethod argument becomes the
        ''' SOAPAction of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/ListChildren", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListChildren(ByVal Item As String, ByVal Recursive As Boolean) As <System.Xml.Serialization.XmlArrayAttribute("CatalogItems")> CatalogItem()
            ' Invoke maps the Object array to the method's parameters by position, so its order
            ' must match the signature. A SOAP fault from the server is raised here as
            ' SoapException.
            Dim results() As Object = Me.Invoke("ListChildren", New Object() {Item, Recursive})
            ' results(0) is the method's return value, already deserialized; the cast requires it
            ' to be a CatalogItem array.
            Return CType(results(0),CatalogItem())
        End Function
        
        ''' <summary>
        ''' The Type element in the response is read as an ItemTypeEnum by member name. A name that
        ''' is not in the enum makes deserialization fail.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/GetItemType", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemType(ByVal Item As String) As <System.Xml.Serialization.XmlElementAttribute("Type")> ItemTypeEnum
            Dim results() As Object = Me.Invoke("GetItemType", New Object() {Item})
            Return CType(results(0),ItemTypeEnum)
        End Function
        
        ''' <summary>
        ''' Returns nothing; success is signalled only by Invoke not throwing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/CreateFolder", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CreateFolder(ByVal Folder As String, ByVal Parent As String, ByVal Properties() As [Property])
            Me.Invoke("CreateFolder", New Object() {Folder, Parent, Properties})
        End Sub
        
        ''' <summary>
        ''' The base64Binary data type makes Definition travel as base64 text inside the XML, not as
        ''' raw bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/CreateReport", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateReport(ByVal Report As String, ByVal Parent As String, ByVal Overwrite As Boolean, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Definition() As Byte, ByVal Properties() As [Property]) As <System.Xml.Serialization.XmlArrayAttribute("Warnings")> Warning()
            ' Passes five arguments in signature order; results(0) carries the Warnings array.
            Dim results() As Object = Me.Invoke("CreateReport", New Object() {Report, Parent, Overwrite, Definition, Properties})
            Return CType(results(0),Warning())
        End Function
        
        ''' <summary>
        ''' The Definition element arrives as base64 text and is decoded before Invoke returns, so
        ''' results(0) is already a Byte array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/GetReportDefinition", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReportDefinition(ByVal Report As String) As <System.Xml.Serialization.XmlElementAttribute("Definition", DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("GetReportDefinition", New Object() {Report})
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Carries no result; a server-side failure reaches the caller only as the SoapException
        ''' thrown by Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/DeleteItem", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeleteItem(ByVal Item As String)
            Me.Invoke("DeleteItem", New Object() {Item})
        End Sub
        
        ''' <summary>
        ''' Each returned DataSource has its Item set to whichever subtype matched the element name
        ''' in the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/GetItemDataSources", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetItemDataSources(ByVal Item As String) As <System.Xml.Serialization.XmlArrayAttribute("DataSources")> DataSource()
            Dim results() As Object = Me.Invoke("GetItemDataSources", New Object() {Item})
            Return CType(results(0),DataSource())
        End Function
        
        ''' <summary>
        ''' Each DataSource's Item must be one of the three subtypes mapped on DataSource.Item, or
        ''' the request cannot be serialized.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/SetItemDataSources", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetItemDataSources(ByVal Item As String, ByVal DataSources() As DataSource)
            Me.Invoke("SetItemDataSources", New Object() {Item, DataSources})
        End Sub
        
        ''' <summary>
        ''' Definition is typed as DataSourceDefinition rather than the base type, so only a full
        ''' definition can be passed here, never a reference.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/CreateDataSource", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CreateDataSource(ByVal DataSource As String, ByVal Parent As String, ByVal Overwrite As Boolean, ByVal Definition As DataSourceDefinition, ByVal Properties() As [Property])
            Me.Invoke("CreateDataSource", New Object() {DataSource, Parent, Overwrite, Definition, Properties})
        End Sub
        
        ''' <summary>
        ''' InheritParent is output only: the request array carries just Item, while the response
        ''' yields two values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/GetPolicies", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPolicies(ByVal Item As String, ByRef InheritParent As Boolean) As <System.Xml.Serialization.XmlArrayAttribute("Policies")> Policy()
            Dim results() As Object = Me.Invoke("GetPolicies", New Object() {Item})
            ' Response values arrive in order: results(0) is the Policies array and results(1) is
            ' the InheritParent flag. The flag is copied to the ByRef argument before the array is
            ' returned.
            InheritParent = CType(results(1),Boolean)
            Return CType(results(0),Policy())
        End Function
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/SetPolicies", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetPolicies(ByVal Item As String, ByVal Policies() As Policy)
            ' Sends the whole Policies array for Item in one request.
            Me.Invoke("SetPolicies", New Object() {Item, Policies})
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("BatchHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServerInfoHeaderValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.Out),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/InheritParentSecurity", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InheritParentSecurity(ByVal Item As String)
            ' Sends only the item path; like the other write methods, it carries the batch header
            ' when one is set.
            Me.Invoke("InheritParentSecurity", New Object() {Item})
        End Sub
    End Class
    
    ''' <summary>
    ''' Members take implicit values 0 to 6 in declaration order, so an unset field reads Unknown.
    ''' The XML carries the member names, so renaming a member breaks matching with the text the
    ''' server sends.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Enum ItemTypeEnum
        Unknown
        Folder
        Report
        Resource
        LinkedReport
        DataSource
        Model
    End Enum
    
    ''' <summary>
    ''' Prompt is the zero value, so a new DataSourceDefinition sends Prompt unless
    ''' CredentialRetrieval is set, because that element is always written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Enum CredentialRetrievalEnum
        Prompt
        Store
        Integrated
        None
    End Enum
    
    ''' <summary>
    ''' Has no members of its own. XmlInclude registers the three subtypes so the serializer can
    ''' write and read them wherever this base type is declared.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(InvalidDataSourceReference)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSourceReference)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataSourceDefinition)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class DataSourceDefinitionOrReference
    End Class
    
    ''' <summary>
    ''' Carries no data; only its type, and so its element name, tells it apart from the other two
    ''' subtypes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class InvalidDataSourceReference
        Inherits DataSourceDefinitionOrReference
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class DataSourceReference
        Inherits DataSourceDefinitionOrReference
        
        Private referenceField As String
        
        ''' <summary>
        ''' The only value this subtype carries; it is Nothing until set or read from a response.
        ''' </summary>
        Public Property Reference() As String
            Get
                Return Me.referenceField
            End Get
            Set
                Me.referenceField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' UseOriginalConnectString, OriginalConnectStringExpressionBased and CredentialRetrieval are
    ''' required elements of the service's schema, so they are always sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class DataSourceDefinition
        Inherits DataSourceDefinitionOrReference
        
        Private extensionField As String
        
        Private connectStringField As String
        
        ''' <summary>
        ''' Defaults to False, and a new definition sends that value because this element is always
        ''' written.
        ''' </summary>
        Private useOriginalConnectStringField As Boolean
        
        Private originalConnectStringExpressionBasedField As Boolean
        
        ''' <summary>
        ''' Defaults to Prompt, the zero value of CredentialRetrievalEnum.
        ''' </summary>
        Private credentialRetrievalField As CredentialRetrievalEnum
        
        Public Property Extension() As String
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
        
        Public Property ConnectString() As String
            Get
                Return Me.connectStringField
            End Get
            Set
                Me.connectStringField = value
            End Set
        End Property
        
        Public Property UseOriginalConnectString() As Boolean
            Get
                Return Me.useOriginalConnectStringField
            End Get
            Set
                Me.useOriginalConnectStringField = value
            End Set
        End Property
        
        Public Property OriginalConnectStringExpressionBased() As Boolean
            Get
                Return Me.originalConnectStringExpressionBasedField
            End Get
            Set
                Me.originalConnectStringExpressionBasedField = value
            End Set
        End Property
        
        Public Property CredentialRetrieval() As CredentialRetrievalEnum
            Get
                Return Me.credentialRetrievalField
            End Get
            Set
                Me.credentialRetrievalField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry of the arrays used by GetPolicies and SetPolicies: a group or user name paired
    ''' with the roles assigned to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class Policy
        
        Private groupUserNameField As String
        
        ''' <summary>
        ''' Nothing until set or deserialized. An element-less response leaves it that way.
        ''' </summary>
        Private rolesField() As Role
        
        Public Property GroupUserName() As String
            Get
                Return Me.groupUserNameField
            End Get
            Set
                Me.groupUserNameField = value
            End Set
        End Property
        
        Public Property Roles() As Role()
            Get
                Return Me.rolesField
            End Get
            Set
                Me.rolesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One role inside Policy.Roles, identified by Name; Description is plain text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class Role
        
        Private nameField As String
        
        Private descriptionField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Bracketed because Property is a Visual Basic keyword. Arrays of these name/value pairs are
    ''' passed as the Properties argument of CreateFolder, CreateReport and CreateDataSource.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")>  _
    Public Class [Property]
        
        Private nameField As String
        
        Private valueField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always a string; any conversion of the value to another type is left to the caller.
        ''' </summary>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
End Namespace
