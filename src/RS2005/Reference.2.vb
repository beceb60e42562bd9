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
        
        Private reportServerEditionField As String
        
        Private reportServerVersionField As String
        
        Private reportServerDateTimeField As String
        
        ''' <summary>
        ''' Holds attributes that match no property, so they are not dropped during serialization.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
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
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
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
    
End Namespace
