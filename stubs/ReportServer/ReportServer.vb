' Stand-in for the report server's ReportService2005 SOAP web service, which cannot be had here.
' It answers the methods that the program calls, over HTTP on this machine, working on a catalog
' kept in memory that starts with the empty root folder "/". Errors go back as SOAP faults.

''' <summary>
''' One item of the catalog: a folder, a report or a shared data source.
''' </summary>
Public Class CatalogEntry
    Public ID As String = Guid.NewGuid().ToString()
    Public Path As String
    Public Type As String
    Public Description As String
    Public CreationDate As Date = Date.Now
    Public ModifiedDate As Date = Date.Now
    ''' <summary>A report's definition, as uploaded.</summary>
    Public Definition As Byte()
    ''' <summary>A report's DataSource elements, as the service sends them.</summary>
    Public DataSources As New List(Of XElement)
    ''' <summary>A shared data source's DataSourceDefinition element.</summary>
    Public DataSourceDefinition As XElement
    ''' <summary>The item's own Policy elements; Nothing while it inherits its parent's.</summary>
    Public Policies As List(Of XElement)
End Class

Public Class ReportServer

    Public Const DefaultPort As Integer = 8090

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Rs As XNamespace = "http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices"

    Private ReadOnly m_Listener As New Net.HttpListener
    Private ReadOnly m_Catalog As New Dictionary(Of String, CatalogEntry)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Serves http://localhost:port/ReportServer/ReportService2005.asmx once started.
    ''' </summary>
    Public Sub New(ByVal port As Integer)
        m_Listener.Prefixes.Add("http://localhost:" & port & "/ReportServer/")
        m_Listener.Prefixes.Add("http://127.0.0.1:" & port & "/ReportServer/")
        Dim root As New CatalogEntry With {.Path = "/", .Type = "Folder"}
        root.Policies = New List(Of XElement) From {PolicyElement("BUILTIN\Administrators", "Content Manager")}
        m_Catalog.Add(root.Path, root)
    End Sub

    Public Sub Start()
        m_Listener.Start()
        Dim serving As New Threading.Thread(AddressOf Serve)
        serving.IsBackground = True
        serving.Start()
    End Sub

    ''' <summary>
    ''' Usage: ReportServer.exe [port]
    ''' </summary>
    Public Shared Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), DefaultPort)
        Dim server As New ReportServer(port)
        server.Start()
        Console.WriteLine("Report server stand-in: http://localhost:" & port & "/ReportServer")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ' Requests are answered one at a time, so the catalog needs no lock.
    Private Sub Serve()
        While m_Listener.IsListening
            Dim context As Net.HttpListenerContext
            Try
                context = m_Listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Dim status As Integer = 200
            Dim body As XElement
            Try
                Dim request As XElement = XDocument.Load(context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
                Console.WriteLine(request.Name.LocalName & " " & CStr(request.Elements().FirstOrDefault()))
                body = New XElement(Rs + (request.Name.LocalName & "Response"), Answer(request))
            Catch ex As Exception
                status = 500
                ' The fault carries only faultcode and faultstring, unlike the real
                ' ReportService2005, whose faults also hold a detail element with an error code,
                ' so a caller reading that code finds none.
                body = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Dim envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", body))
            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
            context.Response.StatusCode = status
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    ' The content of the method's response element.
    Private Function Answer(ByVal request As XElement) As Object
        Select Case request.Name.LocalName
            Case "ListChildren"
                Dim folder As CatalogEntry = Find(Arg(request, "Item"))
                Dim recursive As Boolean = Boolean.Parse(Arg(request, "Recursive"))
                Return New XElement(Rs + "CatalogItems",
                    From entry In m_Catalog.Values
                    Where entry.Path <> "/" AndAlso (If(recursive, entry.Path.StartsWith(Child(folder.Path, ""), StringComparison.OrdinalIgnoreCase), ParentOf(entry.Path).Equals(folder.Path, StringComparison.OrdinalIgnoreCase)))
                    Order By entry.Path
                    Select CatalogItem(entry))
            Case "GetItemType"
                Dim entry As CatalogEntry = Nothing
                m_Catalog.TryGetValue(Arg(request, "Item"), entry)
                Return New XElement(Rs + "Type", If(entry Is Nothing, "Unknown", entry.Type))
            Case "CreateFolder"
                Add(Arg(request, "Folder"), Arg(request, "Parent"), "Folder", False, request)
            ' The response holds no warnings, so the caller always sees none, whereas the real
            ' service returns warnings, for instance when a data source reference points to a data
            ' source that is not published.
            Case "CreateReport"
                Dim definition As Byte() = Convert.FromBase64String(Arg(request, "Definition"))
                Dim dataSources As List(Of XElement) = ReadDataSources(definition, Arg(request, "Parent"))
                Dim report As CatalogEntry = Add(Arg(request, "Report"), Arg(request, "Parent"), "Report", Boolean.Parse(Arg(request, "Overwrite")), request)
                report.Definition = definition
                report.DataSources = dataSources
            Case "GetReportDefinition"
                Return New XElement(Rs + "Definition", Convert.ToBase64String(Find(Arg(request, "Report"), "Report").Definition))
            Case "DeleteItem"
                Dim entry As CatalogEntry = Find(Arg(request, "Item"))
                If entry.Path = "/" Then
                    Throw New InvalidOperationException("The root folder cannot be deleted.")
                End If
                For Each path As String In m_Catalog.Keys.ToList()
                    If path.Equals(entry.Path, StringComparison.OrdinalIgnoreCase) OrElse path.StartsWith(entry.Path & "/", StringComparison.OrdinalIgnoreCase) Then
                        m_Catalog.Remove(path)
                    End If
                Next
            Case "GetItemDataSources"
                Return New XElement(Rs + "DataSources", Find(Arg(request, "Item")).DataSources)
            Case "SetItemDataSources"
                Dim report As CatalogEntry = Find(Arg(request, "Item"), "Report")
                For Each dataSource As XElement In request.Element(Rs + "DataSources").Elements(Rs + "DataSource")
                    Dim index As Integer = report.DataSources.FindIndex(Function(known) known.Element(Rs + "Name").Value = dataSource.Element(Rs + "Name").Value)
                    If index < 0 Then
                        Throw New InvalidOperationException("The data source '" & dataSource.Element(Rs + "Name").Value & "' cannot be found in the report '" & report.Path & "'.")
                    End If
                    report.DataSources(index) = New XElement(dataSource)
                Next
                report.ModifiedDate = Date.Now
            Case "CreateDataSource"
                Dim dataSource As CatalogEntry = Add(Arg(request, "DataSource"), Arg(request, "Parent"), "DataSource", Boolean.Parse(Arg(request, "Overwrite")), request)
                dataSource.DataSourceDefinition = New XElement(Rs + "DataSourceDefinition", request.Element(Rs + "Definition").Elements())
            Case "GetPolicies"
                Dim entry As CatalogEntry = Find(Arg(request, "Item"))
                Dim owner As CatalogEntry = entry
                While owner.Policies Is Nothing
                    owner = m_Catalog(ParentOf(owner.Path))
                End While
                Return {New XElement(Rs + "Policies", owner.Policies), New XElement(Rs + "InheritParent", entry.Policies Is Nothing)}
            ' Policies are stored as sent, without resolving any user or group name, and no
            ' request ever checks them. The real service rejects unknown names and refuses calls
            ' that the caller's roles do not permit.
            Case "SetPolicies"
                Dim policies As XElement = request.Element(Rs + "Policies")
                Find(Arg(request, "Item")).Policies = If(policies Is Nothing, New List(Of XElement), policies.Elements(Rs + "Policy").Select(Function(policy) New XElement(policy)).ToList())
            Case "InheritParentSecurity"
                Dim entry As CatalogEntry = Find(Arg(request, "Item"))
                If entry.Path = "/" Then
                    Throw New InvalidOperationException("The root folder cannot inherit security from a parent.")
                End If
                entry.Policies = Nothing
            Case Else
                Throw New NotSupportedException("The method " & request.Name.LocalName & " is not served.")
        End Select
        Return Nothing
    End Function

    ' Adds a new item to an existing folder, or replaces an item of the same type when overwrite is
    ' allowed. Its description comes from the request's Description property.
    Private Function Add(ByVal name As String, ByVal parent As String, ByVal type As String, ByVal overwrite As Boolean, ByVal request As XElement) As CatalogEntry
        Find(parent, "Folder")
        Dim path As String = Child(parent, name)
        Dim existing As CatalogEntry = Nothing
        If m_Catalog.TryGetValue(path, existing) AndAlso Not (overwrite AndAlso existing.Type = type) Then
            Throw New InvalidOperationException("The item '" & path & "' already exists.")
        End If
        Dim entry As New CatalogEntry With {.Path = path, .Type = type}
        For Each [property] As XElement In request.Descendants(Rs + "Property")
            If [property].Element(Rs + "Name").Value = "Description" Then
                entry.Description = [property].Element(Rs + "Value").Value
            End If
        Next
        m_Catalog(path) = entry
        Return entry
    End Function

    ' The item at the path, of the given type when one is given.
    Private Function Find(ByVal path As String, Optional ByVal type As String = Nothing) As CatalogEntry
        Dim entry As CatalogEntry = Nothing
        If path Is Nothing OrElse Not m_Catalog.TryGetValue(path, entry) OrElse (type IsNot Nothing AndAlso entry.Type <> type) Then
            Throw New InvalidOperationException("The item '" & path & "' cannot be found.")
        End If
        Return entry
    End Function

    ' A report's data sources, read from its definition: a reference to a shared data source,
    ' resolved against the catalog from the report's folder, or connection properties.
    Private Function ReadDataSources(ByVal definition As Byte(), ByVal folder As String) As List(Of XElement)
        Dim report As XDocument
        Try
            report = XDocument.Load(New IO.MemoryStream(definition))
        Catch ex As Xml.XmlException
            Throw New InvalidOperationException("The report definition is not valid: " & ex.Message)
        End Try
        Dim dataSources As New List(Of XElement)
        For Each dataSource As XElement In report.Descendants().Where(Function(e) e.Name.LocalName = "DataSource" AndAlso e.Parent.Name.LocalName = "DataSources")
            Dim item As XElement
            Dim reference As XElement = dataSource.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "DataSourceReference")
            Dim connection As XElement = dataSource.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "ConnectionProperties")
            If reference IsNot Nothing Then
                Dim path As String = If(reference.Value.StartsWith("/"), reference.Value, Child(folder, reference.Value))
                Dim sharedSource As CatalogEntry = Nothing
                If m_Catalog.TryGetValue(path, sharedSource) AndAlso sharedSource.Type = "DataSource" Then
                    item = New XElement(Rs + "DataSourceReference", New XElement(Rs + "Reference", sharedSource.Path))
                Else
                    item = New XElement(Rs + "InvalidDataSourceReference")
                End If
            ElseIf connection IsNot Nothing Then
                Dim integrated As Boolean = (Value(connection, "IntegratedSecurity") = "true")
                item = New XElement(Rs + "DataSourceDefinition",
                    New XElement(Rs + "Extension", Value(connection, "DataProvider")),
                    New XElement(Rs + "ConnectString", Value(connection, "ConnectString")),
                    New XElement(Rs + "UseOriginalConnectString", "false"),
                    New XElement(Rs + "OriginalConnectStringExpressionBased", "false"),
                    New XElement(Rs + "CredentialRetrieval", If(integrated, "Integrated", "Prompt")))
            Else
                item = New XElement(Rs + "InvalidDataSourceReference")
            End If
            dataSources.Add(New XElement(Rs + "DataSource", New XElement(Rs + "Name", CStr(dataSource.Attribute("Name"))), item))
        Next
        Return dataSources
    End Function

    Private Function CatalogItem(ByVal entry As CatalogEntry) As XElement
        Return New XElement(Rs + "CatalogItem",
            New XElement(Rs + "ID", entry.ID),
            New XElement(Rs + "Name", LeafName(entry.Path)),
            New XElement(Rs + "Path", entry.Path),
            New XElement(Rs + "Type", entry.Type),
            If(entry.Definition Is Nothing, Nothing, New XElement(Rs + "Size", entry.Definition.Length)),
            If(entry.Description Is Nothing, Nothing, New XElement(Rs + "Description", entry.Description)),
            New XElement(Rs + "CreationDate", entry.CreationDate),
            New XElement(Rs + "ModifiedDate", entry.ModifiedDate),
            New XElement(Rs + "CreatedBy", Environment.UserName),
            New XElement(Rs + "ModifiedBy", Environment.UserName))
    End Function

    Private Shared Function PolicyElement(ByVal groupUserName As String, ByVal roleName As String) As XElement
        Return New XElement(Rs + "Policy", New XElement(Rs + "GroupUserName", groupUserName),
            New XElement(Rs + "Roles", New XElement(Rs + "Role", New XElement(Rs + "Name", roleName))))
    End Function

    Private Shared Function Arg(ByVal request As XElement, ByVal name As String) As String
        Return CStr(request.Element(Rs + name))
    End Function

    ' The text of the first child element with the local name, or Nothing.
    Private Shared Function Value(ByVal parent As XElement, ByVal localName As String) As String
        Return CStr(parent.Elements().FirstOrDefault(Function(e) e.Name.LocalName = localName))
    End Function

    Private Shared Function Child(ByVal folder As String, ByVal name As String) As String
        Return If(folder.EndsWith("/"), folder, folder & "/") & name
    End Function

    Private Shared Function ParentOf(ByVal path As String) As String
        Dim slash As Integer = path.LastIndexOf("/"c)
        Return If(slash <= 0, "/", path.Substring(0, slash))
    End Function

    Private Shared Function LeafName(ByVal path As String) As String
        Return path.Substring(path.LastIndexOf("/"c) + 1)
    End Function

End Class
