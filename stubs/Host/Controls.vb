' Stand-in for the host's common parts (namespace ISH and below, CefSharpBrowserControls,
' DocServerLib): error log, property values, the grid filter box, grids, list view, theme, grid
' service, folders, the browser control (plain text) and the document server's settings.
Namespace ISH

    Public NotInheritable Class LogHandler
        Public Shared Sub ShowError(ByVal Source As Type, ByVal Message As String, ByVal ex As Exception)
            Console.Error.WriteLine(Source.FullName & ": " & Message & If(ex IsNot Nothing, vbNewLine & ex.ToString, ""))
            MsgBox(Message, MsgBoxStyle.Critical, "Fehler...")
        End Sub
    End Class

    Public Class PropertyValue
        Public Sub New(ByVal Name As String, ByVal Value As Object, ByVal Caption As String, ByVal Category As String, ByVal Description As String, ByVal TypeName As String)
            Me.Name = Name
            Me.Value = Value
            Me.Caption = Caption
            Me.Category = Category
            Me.Description = Description
            Me.TypeName = TypeName
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As Object
        Public ReadOnly Property Caption As String
        Public ReadOnly Property Category As String
        Public ReadOnly Property Description As String
        Public ReadOnly Property TypeName As String
    End Class

    ''' <summary>A text box that, FilterDelay ms after typing, filters the grid's rows to those where a bound, visible column contains the text.</summary>
    Public Class DataGridFilterBox
        Inherits TextBox

        Private WithEvents m_Timer As New Timer With {.Interval = 250}

        Public Property Datagrid As DataGridView
        Public Property ExcludeColumns As String() = {}
        Public Property FilterLabel As Label
        Public Property FilterPrefix As String
        Public Property FilterPrefixOr As Boolean
        Public Property ManualFilter As String
        Public Property ManualFilterOr As Boolean

        Public Property FilterDelay As Integer
            Get
                Return m_Timer.Interval
            End Get
            Set(value As Integer)
                m_Timer.Interval = value
            End Set
        End Property

        Public Property SetFiltertext As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            m_Timer.Stop()
            m_Timer.Start()
        End Sub

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            m_Timer.Stop()
            ApplyFilter()
        End Sub

        Private Sub ApplyFilter()
            If Datagrid Is Nothing Then Return
            Dim view As DataView = TryCast(Datagrid.DataSource, DataView)
            If view Is Nothing AndAlso TypeOf Datagrid.DataSource Is DataTable Then view = CType(Datagrid.DataSource, DataTable).DefaultView
            If view Is Nothing Then Return
            Dim conditions As New List(Of String)
            If Text <> String.Empty Then
                Dim pattern As String = Text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
                For Each c As DataGridViewColumn In Datagrid.Columns
                    If c.Visible AndAlso c.DataPropertyName <> "" AndAlso view.Table.Columns.Contains(c.DataPropertyName) AndAlso Not ExcludeColumns.Contains(c.DataPropertyName) Then
                        conditions.Add("Convert([" & c.DataPropertyName.Replace("]", "\]") & "], 'System.String') LIKE '*" & pattern & "*'")
                    End If
                Next
            End If
            view.RowFilter = String.Join(" OR ", conditions)
            If FilterLabel IsNot Nothing Then FilterLabel.Text = "Anzahl: " & view.Count
        End Sub
    End Class

    Public Class ISH_ListView
        Inherits ListView
    End Class

End Namespace

Namespace ISH.ADGV
    Public Enum ADGVColumnHeaderCellBehavior
        SortingFiltering
        Sorting
        Filtering
        DisableFilterAndSort
    End Enum

    Public Enum ADGVFilterMenuDateTimeGrouping
        Year
        Month
        Day
    End Enum

    Public Class AdvancedDataGridView
        Inherits DataGridView
        Public Property DefaultCellBehavior As ADGVColumnHeaderCellBehavior
        Public Property DefaultDateTimeGrouping As ADGVFilterMenuDateTimeGrouping
        Public Property SortDescription As Dictionary(Of String, String)

        ''' <summary>
        ''' Raises SelectionChanged only while every grid row stands for an item of the bound list. Mono's grid
        ''' moves the selection while it still holds the row of an item already deleted from the list, so
        ''' that a selected row may be bound to no item or to another; .NET's grid removes the row first.
        ''' A change held back is raised once rows are removed and the counts match again, and only when the
        ''' selected item then differs from the one last passed on: .NET's grid raises it only when the selection changes.
        ''' </summary>
        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            m_HeldSelectionChange = DataSource IsNot Nothing AndAlso Rows.Count <> BindingContext(DataSource, DataMember).Count
            If m_HeldSelectionChange Then Return
            m_PassedItem = SelectedItem()
            MyBase.OnSelectionChanged(e)
        End Sub

        Private m_HeldSelectionChange As Boolean
        ''' <summary>The item of the selected row when SelectionChanged was last raised; Nothing for no row.</summary>
        Private m_PassedItem As Object

        Private Function SelectedItem() As Object
            Return If(SelectedRows.Count = 0, Nothing, SelectedRows(0).DataBoundItem)
        End Function

        Protected Overrides Sub OnRowsRemoved(ByVal e As DataGridViewRowsRemovedEventArgs)
            MyBase.OnRowsRemoved(e)
            If m_HeldSelectionChange AndAlso SelectedItem() IsNot m_PassedItem Then OnSelectionChanged(EventArgs.Empty)
        End Sub

        Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
            Return New BoundRowCollection(Me)
        End Function

        ''' <summary>Removing a bound row deletes its item from the bound list, as .NET's grid does (Mono's grid only drops the row).</summary>
        Private Class BoundRowCollection
            Inherits DataGridViewRowCollection
            Public Sub New(ByVal Grid As DataGridView)
                MyBase.New(Grid)
            End Sub
            Public Overrides Sub RemoveAt(ByVal Index As Integer)
                Dim item As DataRowView = TryCast(Me(Index).DataBoundItem, DataRowView)
                If item Is Nothing Then
                    MyBase.RemoveAt(Index)
                Else
                    item.Delete()
                End If
            End Sub
        End Class
    End Class
End Namespace

Namespace ISH.ISH_Theming
    Public Class Theme
        Public Property TextColor As Color = Color.FromArgb(40, 40, 40)
        Public Property AccentColor As Color = Color.FromArgb(0, 102, 153)
        Public Property InfoColor As Color = Color.FromArgb(255, 255, 225)
    End Class

    Public Class Theming
        Public Shared Property CurrentTheme As New Theme
    End Class
End Namespace

Namespace ISH.RKVView.CommonUIControls.Tools
    Public Class DataGridViewServiceProvider
        ''' <summary>The host adds its grid services here; the stand-in has none.</summary>
        Public Shared Sub Register(ByVal Grid As DataGridView)
        End Sub

        ''' <summary>Binds the source to the grid.</summary>
        Public Shared Sub Fill(ByVal Grid As DataGridView, ByVal Source As Object)
            Grid.DataSource = Source
        End Sub
    End Class
End Namespace

Namespace ISH.Utilites
    Public Class Info
        Public Shared ReadOnly Property MyDocuments As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End Get
        End Property
    End Class
End Namespace

Namespace CefSharpBrowserControls
    ''' <summary>Plain stand-in for the browser control: shows the document as plain text.</summary>
    Public Class CefSharpBrowserWinForms
        Inherits TextBox
        Private m_DocumentText As String = ""

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            Dock = DockStyle.Fill
        End Sub

        Public Property DocumentText As String
            Get
                Return m_DocumentText
            End Get
            Set(value As String)
                m_DocumentText = value
                Text = System.Net.WebUtility.HtmlDecode(value)
            End Set
        End Property
    End Class
End Namespace

Namespace DocServerLib
    Public Class DocServer
        Public Shared Property SettingDocServerPath As String = IO.Path.GetTempPath
        Public Shared Property SettingDocServerVerifyPath As String = IO.Path.GetTempPath
    End Class

    Public Class DocJob
        Public Property JobFileName As String
        Public Property JobWorkingFileName As String
        Public Property JobStatus As String
        Public Property OriginalFileName As String

        Public Shared Function FromXML(ByVal Path As String) As DocJob
            Using s As IO.Stream = IO.File.OpenRead(Path)
                Return CType(New Xml.Serialization.XmlSerializer(GetType(DocJob)).Deserialize(s), DocJob)
            End Using
        End Function
    End Class
End Namespace
