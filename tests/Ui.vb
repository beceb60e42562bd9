Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as its user does: opens MainForm, answers its modal dialogs as they come
''' up, and reaches its controls and handlers by name.
''' </summary>
Public Module Ui

    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    <ThreadStatic> Private t_Answers As Queue(Of KeyValuePair(Of String, Action(Of System.Windows.Forms.Form)))
    <ThreadStatic> Private t_Answered As HashSet(Of System.Windows.Forms.Form)
    <ThreadStatic> Private t_Ticker As Timer
    <ThreadStatic> Private t_Waiting As Integer

    ''' <summary>Dialogs that came up unanswered, by caption; each was closed after a while.</summary>
    Public Unexpected As New List(Of String)

    Private s_Port As Integer = 18090
    Private ReadOnly s_DataHome As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "catalog-tool-tests-" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' Answers the next modal dialog of the given type name, in the order the answers are given.
    ''' </summary>
    Public Sub Answer(ByVal typeName As String, ByVal action As Action(Of System.Windows.Forms.Form))
        If t_Ticker Is Nothing Then
            t_Answers = New Queue(Of KeyValuePair(Of String, Action(Of System.Windows.Forms.Form)))
            t_Answered = New HashSet(Of System.Windows.Forms.Form)
            t_Ticker = New Timer With {.Interval = 50}
            AddHandler t_Ticker.Tick, AddressOf Tick
            t_Ticker.Start()
        End If
        t_Answers.Enqueue(New KeyValuePair(Of String, Action(Of System.Windows.Forms.Form))(typeName, action))
    End Sub

    Public ReadOnly Property Pending() As Integer
        Get
            Return If(t_Answers Is Nothing, 0, t_Answers.Count)
        End Get
    End Property

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialogs As List(Of System.Windows.Forms.Form) = Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not t_Answered.Contains(f)).ToList()
        If dialogs.Count = 0 Then
            t_Waiting = 0
            Return
        End If
        Dim dialog As System.Windows.Forms.Form = dialogs.Last()
        If t_Answers.Count > 0 AndAlso dialog.GetType().Name = t_Answers.Peek().Key Then
            t_Answered.Add(dialog)
            ' A closed dialog may be shown again: MainForm keeps its Change Environment dialog.
            AddHandler dialog.FormClosed, Sub(closed, args) t_Answered.Remove(CType(closed, System.Windows.Forms.Form))
            t_Waiting = 0
            ' Run from the dialog's queue, not inside this tick, so that the ticks go on answering
            ' the dialogs that the answer itself opens.
            dialog.BeginInvoke(t_Answers.Dequeue().Value, dialog)
        Else
            t_Waiting += 1
            If t_Waiting > 100 Then
                Unexpected.Add(dialog.GetType().Name & ": " & dialog.Text & " " & Text(dialog, "lblPrompt") & " " & Text(dialog, "txtDetail"))
                t_Answered.Add(dialog)
                dialog.DialogResult = DialogResult.Cancel
            End If
        End If
    End Sub

    ''' <summary>A non-public field or property, found by name on the object or its bases.</summary>
    Public Function [Get](ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        While type IsNot Nothing
            Dim prop As PropertyInfo = type.GetProperty(name, Hidden Or BindingFlags.DeclaredOnly)
            If prop IsNot Nothing AndAlso prop.GetIndexParameters().Length = 0 Then
                Return prop.GetValue(target, Nothing)
            End If
            Dim field As FieldInfo = type.GetField(name, Hidden Or BindingFlags.DeclaredOnly)
            If field IsNot Nothing Then
                Return field.GetValue(target)
            End If
            type = type.BaseType
        End While
        Throw New MissingMemberException(name)
    End Function

    Public Function Text(ByVal target As Object, ByVal controlName As String) As String
        Try
            Return CType([Get](target, controlName), Control).Text
        Catch ex As MissingMemberException
            Return ""
        End Try
    End Function

    ''' <summary>Runs a non-public method of the object, or a shared one of a type.</summary>
    Public Function [Call](ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim type As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim method As MethodInfo = type.GetMethods(Hidden).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length AndAlso
            m.GetParameters().Select(Function(p, i) args(i) Is Nothing OrElse p.ParameterType.IsInstanceOfType(args(i)) OrElse p.ParameterType.IsByRef).All(Function(fits) fits))
        Try
            Return method.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Sub Click(ByVal form As Object, ByVal buttonName As String)
        CType([Get](form, buttonName), Button).PerformClick()
    End Sub

    ''' <summary>Answers the next MessageBox with the given button, handing back its text.</summary>
    Public Sub AnswerMessage(ByVal result As DialogResult, Optional ByVal seen As List(Of String) = Nothing)
        Answer("MessageBox", Sub(box)
                                 If seen IsNot Nothing Then
                                     seen.Add(box.Text & "|" & Text(box, "lblPrompt") & "|" & Text(box, "txtDetail"))
                                 End If
                                 box.DialogResult = result
                             End Sub)
    End Sub

    ''' <summary>Answers the next file dialog with the path, as typed into its file name box.</summary>
    Public Sub AnswerFile(ByVal path As String)
        Answer("DialogForm", Sub(dialog)
                                 Dim controls As List(Of Control) = dialog.Controls.Cast(Of Control)().ToList()
                                 controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                 controls.OfType(Of Button)().First(Function(button) button.Text = "Open" OrElse button.Text = "Save").PerformClick()
                             End Sub)
    End Sub

    ''' <summary>
    ''' MainForm as its user sees it once the licence check has passed: the check runs in Load, and
    ''' has its own test, so these tests begin behind it.
    ''' </summary>
    Public Function OpenMainForm() As MainForm
        ' The URL list is kept in local application data: a folder of the tests' own.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", s_DataHome)
        Dim form As New MainForm()
        Dim load As EventInfo = GetType(System.Windows.Forms.Form).GetEvent("Load")
        load.RemoveEventHandler(form, [Delegate].CreateDelegate(GetType(EventHandler), form, "MainForm_Load"))
        form.Show()
        Return form
    End Function

    ''' <summary>Answers the next Change Environment dialog with the URL, as the user types it.</summary>
    Public Sub AnswerEnvironment(ByVal url As String)
        Answer("ChangeEnvironmentForm", Sub(dialog)
                                            CType([Get](dialog, "cbURL"), Control).Text = url
                                            Click(dialog, "btnOK")
                                        End Sub)
    End Sub

    ''' <summary>Loads the environment at the URL through Change Environment.</summary>
    Public Sub ChangeEnvironment(ByVal form As MainForm, ByVal url As String)
        AnswerEnvironment(url)
        Click(form, "btnChangeEnv")
        AssertAllAnswered()
    End Sub

    ''' <summary>Every answer given was used, and no dialog came up unasked.</summary>
    Public Sub AssertAllAnswered()
        Dim unasked As String() = Unexpected.ToArray()
        Unexpected.Clear()
        Assert.Empty(unasked)
        Assert.Equal(0, Pending)
    End Sub

    ''' <summary>A report server stand-in of its own, on a port of its own.</summary>
    Public Function StartServer() As String
        s_Port += 1
        Dim server As New ReportServer(s_Port)
        server.Start()
        Return "http://localhost:" & s_Port & "/ReportServer"
    End Function

    ''' <summary>The program's own proxy, pointed at the server's URL as MainForm points it.</summary>
    Public Function Proxy(ByVal url As String) As RS2005.ReportingService2005
        Return New RS2005.ReportingService2005 With {.Url = url & "/ReportService2005.asmx"}
    End Function

    ''' <summary>A report definition with one data source: a shared reference or a connection.</summary>
    Public Function Rdl(ByVal dataSource As String, Optional ByVal reference As String = Nothing) As Byte()
        Dim source As String = If(reference Is Nothing,
            "<ConnectionProperties><DataProvider>SQL</DataProvider><ConnectString>Data Source=db;Initial Catalog=" & dataSource & "</ConnectString><IntegratedSecurity>true</IntegratedSecurity></ConnectionProperties>",
            "<DataSourceReference>" & reference & "</DataSourceReference>")
        Return System.Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><Report xmlns=""http://schemas.microsoft.com/sqlserver/reporting/2005/01/reportdefinition""><DataSources><DataSource Name=""" & dataSource & """>" & source & "</DataSource></DataSources><Width>6in</Width></Report>")
    End Function

    ''' <summary>The tree node at the path of names below "/", as MainForm shows it.</summary>
    Public Function Node(ByVal form As MainForm, ByVal ParamArray names As String()) As TreeNode
        Dim current As TreeNode = CType([Get](form, "m_TopNode"), TreeNode)
        For Each name As String In names
            current = current.Nodes.Cast(Of TreeNode)().Single(Function(child) child.Text = name)
        Next
        Return current
    End Function

End Module
