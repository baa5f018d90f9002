' Stand-in for the host library ISH.BLL: rights (a plain stand-in for the sign-in service), common
' helpers, host documents, the inventory universe, inserts, the staff dialog and object keys.
Imports ISH.XMLStructure
Imports ISH.ISH2DEngine.ISHGraphObjects

Namespace ISH.BLL

    Public Class LROOESecurityPolicy
        Public Property AllowRead As Boolean = True
        Public Property AllowWrite As Boolean = True
        Public Property GroupLevel As Integer
    End Class

    Public Class LROOEUser
        Public Property Name As String
    End Class

    Public Class LROOESecurityProvider
        Private Shared ReadOnly m_Policies As New Dictionary(Of String, LROOESecurityPolicy)
        Private Shared ReadOnly m_ProjectPolicies As New Dictionary(Of String, Dictionary(Of String, LROOESecurityPolicy))

        Public Shared ReadOnly Property CurrentUser As New LROOEUser With {.Name = Environment.UserName}

        Public Shared Function GetInheritedSecPolicy(ByVal ModuleName As String) As LROOESecurityPolicy
            Dim p As LROOESecurityPolicy = Nothing
            If m_Policies.TryGetValue(ModuleName, p) Then Return p
            Return New LROOESecurityPolicy
        End Function

        ''' <summary>The policy set for the longest prefix of RKVId, else the module's.</summary>
        Public Shared Function GetInheritedSecPolicyProjectDependend(ByVal ModuleName As String, ByVal RKVId As String) As LROOESecurityPolicy
            Dim byPrefix As Dictionary(Of String, LROOESecurityPolicy) = Nothing
            If m_ProjectPolicies.TryGetValue(ModuleName, byPrefix) Then
                For Each prefix As String In byPrefix.Keys.OrderByDescending(Function(k) k.Length)
                    If (RKVId & "").StartsWith(prefix) Then Return byPrefix(prefix)
                Next
            End If
            Return GetInheritedSecPolicy(ModuleName)
        End Function

        ''' <summary>Host side.</summary>
        Public Shared Sub SetSecPolicy(ByVal ModuleName As String, ByVal Policy As LROOESecurityPolicy)
            m_Policies(ModuleName) = Policy
            m_ProjectPolicies.Remove(ModuleName)
        End Sub

        ''' <summary>Host side.</summary>
        Public Shared Sub SetSecPolicyProjectDependend(ByVal ModuleName As String, ByVal RKVIdPrefix As String, ByVal Policy As LROOESecurityPolicy)
            If Not m_ProjectPolicies.ContainsKey(ModuleName) Then m_ProjectPolicies(ModuleName) = New Dictionary(Of String, LROOESecurityPolicy)
            m_ProjectPolicies(ModuleName)(RKVIdPrefix) = Policy
        End Sub
    End Class

    Public Class FMCommon
        Public Shared Function GetDistinctWerteAusEinerSpalte(ByVal ds As ISHDataSource, ByVal Column As String, ByVal Table As String, ByVal Where As String) As DataTable
            Dim sql As String = "select distinct " & Column & " as distinctwert from " & Table & " where " & Column & " is not null"
            If Where <> String.Empty Then sql &= " and (" & Where & ")"
            Return ds.RunQuery(sql & " order by 1")
        End Function

        Public Shared Sub InsertLeerzeileToDatatable(ByVal dt As DataTable, ByVal ValueMember As String, ByVal DisplayMember As String, ByVal Text As String)
            Dim r As DataRow = dt.NewRow
            r(ValueMember) = Text
            r(DisplayMember) = Text
            dt.Rows.InsertAt(r, 0)
        End Sub

        ''' <summary>Selects the element of the current drawing and centres the view on it.</summary>
        Public Shared Sub ZoomToElement(ByVal RKVId As String, ByVal Manager As ISH.PlugInLib.PlugInManager, ByVal Caller As String)
            Dim doc As ISH.ISH2DEngine.ISHDocuments.ISHGDocument = ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc
            For Each el As ISHGBase In doc.GraphObjects
                If el.RKVId = RKVId Then
                    doc.SelectElements({el}, False)
                    doc.CenterOn(el)
                    Return
                End If
            Next
        End Sub
    End Class

    Public Class FMDocuments
        Public Shared Sub CreateCategory(ByVal ds As ISHDataSource, ByVal CategoryId As Integer, ByVal Name As String, ByVal TableName As String, ByVal ModuleName As String)
            ds.ExcecuteNonQuery("insert into s_category (categoryid, name, tablename, module) select @id, @name, @tab, @mod where not exists (select 1 from s_category where categoryid = @id)",
                                {ds.GetNewParameter("id", CategoryId), ds.GetNewParameter("name", Name), ds.GetNewParameter("tab", TableName), ds.GetNewParameter("mod", ModuleName)})
        End Sub

        Public Shared Sub CreateWord(ByVal ds As ISHDataSource, ByVal CategoryId As Integer, ByVal WId As Integer, ByVal Name As String)
            ds.ExcecuteNonQuery("insert into s_category_word (categoryid, wid, name) select @id, @wid, @name where not exists (select 1 from s_category_word where categoryid = @id and wid = @wid)",
                                {ds.GetNewParameter("id", CategoryId), ds.GetNewParameter("wid", WId), ds.GetNewParameter("name", Name)})
        End Sub

        ''' <summary>Deletes the document and its links.</summary>
        Public Shared Sub DeleteDocument(ByVal ds As ISHDataSource, ByVal DocId As Integer)
            ds.ExcecuteNonQuery("delete from t_doc_ext where docid = @id", {ds.GetNewParameter("id", DocId)})
            ds.ExcecuteNonQuery("delete from t_doc where docid = @id", {ds.GetNewParameter("id", DocId)})
        End Sub

        ''' <summary>Host side: stores a file as a document and links it; returns its docid.</summary>
        Public Shared Function AddDocument(ByVal ds As ISHDataSource, ByVal Path As String, ByVal CategoryId As Integer, ByVal WId As Integer, ByVal Key As String) As Integer
            Dim docid As Integer = CInt(ds.GetValue("select nextval('t_doc_docid_seq')"))
            ds.ExcecuteNonQuery("insert into t_doc (docid, filename, content) values (@id, @name, @content)",
                                {ds.GetNewParameter("id", docid), ds.GetNewParameter("name", IO.Path.GetFileName(Path)), ds.GetNewParameter("content", IO.File.ReadAllBytes(Path))})
            ds.ExcecuteNonQuery("insert into t_doc_ext (docid, categoryid, wid, rkv_id) values (@id, @cat, @wid, @key)",
                                {ds.GetNewParameter("id", docid), ds.GetNewParameter("cat", CategoryId), ds.GetNewParameter("wid", WId), ds.GetNewParameter("key", Key)})
            Return docid
        End Function
    End Class

    Public Class FMKunst
        ''' <summary>DataSet "Kunst" with table "Kunst": the t_ku_inventar rows of the comma-separated ids.</summary>
        Public Shared Function GetKunstUniverse(ByVal ds As ISHDataSource, ByVal Ids As String) As DataSet
            Dim idList As Integer() = (Ids & "").Split(","c).Where(Function(s) s.Trim <> "").Select(Function(s) CInt(s)).ToArray
            Dim result As New DataSet("Kunst")
            Dim dt As DataTable = ds.RunQuery("select * from t_ku_inventar where id = any(@ids) order by id", {ds.GetNewParameter("ids", idList)})
            dt.TableName = "Kunst"
            result.Tables.Add(dt)
            Return result
        End Function
    End Class

    Public Class InsertUpateManager
        Private ReadOnly m_ds As ISHDataSource
        Private ReadOnly m_Table As String
        Private ReadOnly m_Values As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(ByVal ds As ISHDataSource, ByVal Table As String)
            m_ds = ds
            m_Table = Table
        End Sub

        Public Sub AddDataParameter(ByVal Column As String, ByVal Value As Object)
            m_Values.Add(New KeyValuePair(Of String, Object)(Column, Value))
        End Sub

        ''' <summary>One INSERT with parameters.</summary>
        Public Function PerformInsert() As Integer
            Dim names As String() = m_Values.Select(Function(kv, i) "@p" & i).ToArray
            Dim sql As String = "insert into " & m_Table & " (" & String.Join(",", m_Values.Select(Function(kv) kv.Key)) & ") values (" & String.Join(",", names) & ")"
            Return m_ds.ExcecuteNonQuery(sql, m_Values.Select(Function(kv, i) m_ds.GetNewParameter("p" & i, kv.Value)).ToArray)
        End Function
    End Class

    Public Class UniversHelper
        ''' <summary>Drops the columns listed in A and B (Nothing: none) from every table.</summary>
        Public Shared Sub RemoveTabColumnsFromTable(ByVal ds As DataSet, ByVal A As IEnumerable(Of String), ByVal B As IEnumerable(Of String))
            For Each name As String In If(A, {}).Concat(If(B, {}))
                For Each t As DataTable In ds.Tables
                    If t.Columns.Contains(name) Then t.Columns.Remove(name)
                Next
            Next
        End Sub
    End Class

    Public Class ISHHelpProvider
        Inherits HelpProvider
        Public Sub InitializeHelpNamespaceFromType(ByVal t As Type)
            HelpNamespace = IO.Path.ChangeExtension(t.Assembly.Location, ".chm")
        End Sub
    End Class

End Namespace

Namespace ISH.BLL.Documents
    Public Class DocumentHelper
        ''' <summary>Host side: the paths that OpenDocument handed to the system's viewer.</summary>
        Public Shared ReadOnly Property OpenedFiles As New List(Of String)

        Private Shared Function WriteTemp(ByVal ds As ISHDataSource, ByVal DocId As Integer) As String
            Dim dt As DataTable = ds.RunQuery("select filename, content from t_doc where docid = @id", {ds.GetNewParameter("id", DocId)})
            If dt.Rows.Count = 0 Then Return Nothing
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, DocId & "_" & dt.Rows(0)("filename").ToString)
            IO.File.WriteAllBytes(path, CType(dt.Rows(0)("content"), Byte()))
            Return path
        End Function

        ''' <summary>Mode "Bitmap": the stored document as a Bitmap; "Pfad": written to a temp file, its path.</summary>
        Public Shared Function GetImageFromDatabaseDocument(ByVal ds As ISHDataSource, ByVal DocId As Integer, ByVal Mode As String) As Object
            If Mode = "Pfad" Then Return WriteTemp(ds, DocId)
            Dim content As Object = ds.GetValue("select content from t_doc where docid = @id", {ds.GetNewParameter("id", DocId)})
            If content Is Nothing Then Return Nothing
            Using ms As New IO.MemoryStream(CType(content, Byte())), img As Image = Image.FromStream(ms)
                Return New Bitmap(img)
            End Using
        End Function

        ''' <summary>Writes the document to a temp file and opens it with the system's viewer.</summary>
        Public Shared Sub OpenDocument(ByVal DocId As Integer, ByVal ds As ISHDataSource)
            Dim path As String = WriteTemp(ds, DocId)
            If path Is Nothing Then Return
            OpenedFiles.Add(path)
            Try
                Process.Start(New ProcessStartInfo(path) With {.UseShellExecute = True})
            Catch ex As Exception
                Console.Error.WriteLine("no viewer for " & path & ": " & ex.Message)
            End Try
        End Sub
    End Class
End Namespace

Namespace ISH.BLL.Common
    Public Class ObjectKeyProvider
        Private Shared Function Selected() As IEnumerable(Of ISHGBase)
            Dim doc As ISH.XMLStructure.XMLDocument.XMLDoc = ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc
            If doc Is Nothing OrElse doc.GraphDoc Is Nothing Then Return New ISHGBase() {}
            Return doc.GraphDoc.SelectedObjects.Cast(Of ISHGBase)()
        End Function

        ''' <summary>The floor ids (a room's rkv_id up to its last "-") of the selected rooms, quoted and comma-joined.</summary>
        Public Shared Function GetFloorIds_FromROOMs_SQLIn() As String
            Return String.Join(",", Selected.Where(Function(e) e.GewerkID = 49 AndAlso e.RKVId.Contains("-")).Select(Function(e) "'" & e.RKVId.Substring(0, e.RKVId.LastIndexOf("-"c)) & "'").Distinct)
        End Function

        ''' <summary>The selected elements' RKVIds, quoted and comma-joined.</summary>
        Public Shared Function GetRKVIds_FromCurrentSel_SQLIn(ByVal Layer As String) As String
            Return String.Join(",", Selected.Select(Function(e) "'" & e.RKVId & "'"))
        End Function
    End Class
End Namespace
