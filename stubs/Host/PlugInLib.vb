' Stand-in for the host library ISH.PlugInLib: the plug-in base class, its attributes, the plug-in
' manager that loads a plug-in into a container form, and the plug-in header.
Imports ISH.ISH2DEngine.ISHDocuments
Imports ISH.XMLStructure.XMLDocument

Namespace ISH.PlugInLib

    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfoAttribute
        Inherits Attribute
        Public Sub New(ByVal Name As String, ByVal A As Boolean, ByVal Caption As String, ByVal B As Boolean, ByVal C As String, ByVal D As Boolean)
            Me.Caption = Caption
        End Sub
        Public ReadOnly Property Caption As String
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class SecurityInfoAttribute
        Inherits Attribute
        Public Sub New(ByVal Modules As String())
        End Sub
    End Class

    Public Class AbstractPlugInUC
        Inherits UserControl

        Public Property PlugInManager As PlugInManager
        Public Property ContainerForm As Form
        Public Property ContainerFormMenu As MenuStrip

        Public Overridable Sub SelectedGraphElementsChanged(ByVal Elements As ISH.ISHCollections.ISHHashArrayList)
        End Sub
        Public Overridable Sub PublishInformation(ByVal Receiver As String, ByVal Sender As String, ByVal Key As String, ByVal Data As Object)
        End Sub
        Public Overridable Sub GraphDocChanged(ByVal GraphDoc As ISHGDocument)
        End Sub
        Public Overridable Sub InitializeContainerForm()
        End Sub
        Public Overridable Function InitializePlugIn(ByVal GraphDoc As ISHGDocument, ByVal CurrXMLDoc As XMLDoc) As Boolean
            Return True
        End Function
        Public Overridable Function ShutDownPlugIn() As Boolean
            Return True
        End Function
        Public Overridable Sub XMLDocChanged(ByVal CurrXMLDoc As XMLDoc)
        End Sub
    End Class

    Public Class PlugInManager
        Public Shared Property Instance As PlugInManager
        ''' <summary>The folder of report definitions.</summary>
        Public Shared Property ReportsPath As String
        ''' <summary>Host side: the topic the last ShowHelp call showed.</summary>
        Public Shared Property LastHelpTopic As String

        Public ReadOnly Property ElementsDataProviders As New Dictionary(Of String, ISH.XMLStructure.IElementsDataProvider)
        ''' <summary>Host side: the loaded plug-ins.</summary>
        Public ReadOnly Property PlugIns As New List(Of AbstractPlugInUC)

        Public Sub New()
            Instance = Me
        End Sub

        ''' <summary>No help viewer here: the topic is shown in a message box.</summary>
        Public Shared Sub ShowHelp(ByVal Owner As Object, ByVal Topic As String)
            LastHelpTopic = Topic
            MsgBox(Topic, MsgBoxStyle.Information, "Hilfe")
        End Sub

        Public Sub PublishInformation(ByVal Receiver As String, ByVal Sender As String, ByVal Key As String, ByVal Data As Object)
            For Each p As AbstractPlugInUC In PlugIns
                If p.GetType.FullName = Receiver Then
                    p.PublishInformation(Receiver, Sender, Key, Data)
                    Return
                End If
            Next
            Dim line As String = Receiver & " " & Key
            If TypeOf Data Is IDictionary Then
                For Each kv As DictionaryEntry In CType(Data, IDictionary)
                    Dim pv As ISH.PropertyValue = TryCast(kv.Value, ISH.PropertyValue)
                    line &= " " & kv.Key.ToString & "=" & If(pv IsNot Nothing, Convert.ToString(pv.Value), Convert.ToString(kv.Value))
                Next
            End If
            Console.WriteLine(line)
        End Sub

        ''' <summary>Host side: loads the plug-in into a container form, shows it and hands it the current drawing.</summary>
        Public Function LoadPlugIn(ByVal PlugIn As AbstractPlugInUC) As Form
            Dim info As PlugInInfoAttribute = CType(Attribute.GetCustomAttribute(PlugIn.GetType, GetType(PlugInInfoAttribute)), PlugInInfoAttribute)
            Dim frm As New Form With {.Text = If(info IsNot Nothing, info.Caption, PlugIn.Name), .Size = New Size(1000, 900)}
            Dim menu As New MenuStrip With {.Visible = False}
            frm.Controls.Add(menu)
            frm.MainMenuStrip = menu
            PlugIn.PlugInManager = Me
            PlugIn.ContainerForm = frm
            PlugIn.ContainerFormMenu = menu
            Dim doc As XMLDoc = XMLDoc.CurrentXMLDoc
            PlugIn.InitializePlugIn(If(doc IsNot Nothing, doc.GraphDoc, Nothing), doc)
            PlugIn.InitializeContainerForm()
            PlugIn.Dock = DockStyle.Fill
            frm.Controls.Add(PlugIn)
            PlugIns.Add(PlugIn)
            frm.Show()
            PlugIn.XMLDocChanged(doc)
            If doc IsNot Nothing AndAlso doc.GraphDoc IsNot Nothing Then
                Dim handler As EventHandler = Sub(s, e) PlugIn.SelectedGraphElementsChanged(doc.GraphDoc.SelectedObjects)
                AddHandler doc.GraphDoc.SelectionChanged, handler
                AddHandler frm.FormClosed, Sub(s, e) RemoveHandler doc.GraphDoc.SelectionChanged, handler
            End If
            AddHandler frm.FormClosed, Sub(s, e)
                                           PlugIn.ShutDownPlugIn()
                                           PlugIns.Remove(PlugIn)
                                       End Sub
            Return frm
        End Function
    End Class

    Public Class ucHeader
        Inherits UserControl

        Private ReadOnly lblTitle As New Label With {.Dock = DockStyle.Fill, .Font = New Font("Arial", 14.0!, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly cmdReports As New Button With {.Name = "cmdReports", .Text = "Berichte", .Dock = DockStyle.Right, .Width = 90}
        Private ReadOnly cmdHelp As New Button With {.Name = "cmdHelp", .Text = "Hilfe", .Dock = DockStyle.Right, .Width = 70}

        Public Event ReportClicked As EventHandler
        Public Event HelpClicked As EventHandler

        Public Sub New()
            Controls.Add(lblTitle)
            Controls.Add(cmdReports)
            Controls.Add(cmdHelp)
            AddHandler cmdReports.Click, Sub(s, e) RaiseEvent ReportClicked(Me, e)
            AddHandler cmdHelp.Click, Sub(s, e) RaiseEvent HelpClicked(Me, e)
        End Sub

        Public Property Title As String
            Get
                Return lblTitle.Text
            End Get
            Set(value As String)
                lblTitle.Text = value
            End Set
        End Property

        Private m_ShowReports As Boolean = True
        Public Property ShowReports As Boolean
            Get
                Return m_ShowReports
            End Get
            Set(value As Boolean)
                m_ShowReports = value
                cmdReports.Visible = value
            End Set
        End Property

        Private m_ShowHelp As Boolean = True
        Public Property ShowHelp As Boolean
            Get
                Return m_ShowHelp
            End Get
            Set(value As Boolean)
                m_ShowHelp = value
                cmdHelp.Visible = value
            End Set
        End Property
    End Class

End Namespace
