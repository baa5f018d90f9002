' Stand-in for the host's dialogs in ISH.BLL.Forms and ISH.BLL.LROOE: staff selection, object
' selection and the documents of a key. Plain list dialogs over the host's tables.
Imports ISH.XMLStructure

Namespace ISH.BLL

    ''' <summary>Host side: a dialog with a list and OK / Cancel, the base of the stand-in dialogs.</summary>
    Public Class ListDialog
        Inherits Form
        Public ReadOnly List As New ListView With {.Name = "List", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False}
        Protected ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        Public ReadOnly OK As New Button With {.Name = "OK", .Text = "OK", .DialogResult = DialogResult.OK}
        Public ReadOnly Cancel As New Button With {.Name = "Cancel", .Text = "Abbrechen", .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal Caption As String, ByVal ParamArray Columns As String())
            Text = Caption
            Size = New Size(520, 420)
            StartPosition = FormStartPosition.CenterParent
            For Each c As String In Columns
                List.Columns.Add(c, 220)
            Next
            Buttons.Controls.Add(Cancel)
            Buttons.Controls.Add(OK)
            Controls.Add(List)
            Controls.Add(Buttons)
            AcceptButton = OK
            CancelButton = Cancel
        End Sub

        Protected Sub Fill(ByVal dt As DataTable, ByVal Selected As String)
            For Each r As DataRow In dt.Rows
                Dim item As ListViewItem = List.Items.Add(r(0).ToString)
                For i As Integer = 1 To dt.Columns.Count - 1
                    item.SubItems.Add(r(i).ToString)
                Next
                item.Selected = (r(0).ToString = Selected)
            Next
        End Sub
    End Class

End Namespace

Namespace ISH.BLL.Forms

    Public Class FIPASelect
        Inherits ISH.BLL.ListDialog

        Public Enum FormContent
            MitarbeiterBM
        End Enum
        Public Enum FormInitialState
            MitarbeiterSeletieren
        End Enum
        Public Enum ExternalActions
            ButtonsOKCancel
        End Enum

        Public Property PNRs As String = ""
        Public Property Names As String = ""

        ''' <summary>Lists the host's staff; the first pnr of PNRList is preselected.</summary>
        Public Sub New(ByVal PNRList As String, ByVal Count As Integer, ByVal ds As ISHDataSource, ByVal Content As FormContent, ByVal State As FormInitialState, ByVal Actions As ExternalActions)
            MyBase.New("Mitarbeiter auswählen", "PNR", "Name")
            Fill(ds.RunQuery("select pnr, name from t_personal order by name"), PNRList.Split(";"c)(0))
            AddHandler OK.Click, Sub()
                                     If List.SelectedItems.Count > 0 Then
                                         PNRs = List.SelectedItems(0).Text & ";"
                                         Names = List.SelectedItems(0).SubItems(1).Text
                                     End If
                                 End Sub
        End Sub

        ''' <summary>The names of the ";"-separated pnrs, joined by "; ".</summary>
        Public Shared Function PNRs2Names(ByVal PNRList As String, ByVal ds As ISHDataSource) As String
            Dim names As New List(Of String)
            For Each pnr As String In PNRList.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim n As Object = ds.GetValue("select name from t_personal where pnr = @pnr", {ds.GetNewParameter("pnr", pnr)})
                If n IsNot Nothing Then names.Add(n.ToString)
            Next
            Return String.Join("; ", names)
        End Function
    End Class

End Namespace

Namespace ISH.BLL.LROOE

    Public Class FObjektSelect
        Inherits ISH.BLL.ListDialog

        Public Property ObjektId As String = ""

        ''' <summary>Lists the objects (liegid-objid) that the policy may read.</summary>
        Public Sub New(ByVal ds As ISHDataSource, ByVal Policy As ISH.BLL.LROOESecurityPolicy)
            MyBase.New("Objekt auswählen", "Objekt", "Bezeichnung")
            Dim dt As DataTable = ds.RunQuery("select obj.liegid + '-' + obj.objid as objid, lieg.wirtschaftskoerper + ', ' + obj.bez as objekt from t_objekt obj join t_liegenschaft lieg on lieg.liegid = obj.liegid order by 1")
            If Policy.GroupLevel > 100 Then
                For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                    If Not ISH.BLL.LROOESecurityProvider.GetInheritedSecPolicyProjectDependend("Kunstgutermanagement", dt.Rows(i)("objid").ToString).AllowRead Then dt.Rows.RemoveAt(i)
                Next
            End If
            Fill(dt, "")
            AddHandler OK.Click, Sub()
                                     If List.SelectedItems.Count > 0 Then ObjektId = List.SelectedItems(0).Text
                                 End Sub
        End Sub
    End Class

    ''' <summary>The documents linked under (category, word, key): add a file, remove a link.</summary>
    Public Class FDoc
        Inherits ISH.BLL.ListDialog

        Private ReadOnly m_ds As ISHDataSource
        Private ReadOnly m_Category As Integer
        Private ReadOnly m_WId As Integer
        Private ReadOnly m_Key As String
        Public ReadOnly AddLink As New Button With {.Name = "AddLink", .Text = "Hinzufügen...", .Width = 100}
        Public ReadOnly RemoveLink As New Button With {.Name = "RemoveLink", .Text = "Entfernen", .Width = 100}
        ''' <summary>Host side: the file that AddLink stores without asking, for a test.</summary>
        Public Shared Property FileToAdd As String

        Public Property ShowAddLink As Boolean
            Get
                Return AddLink.Visible
            End Get
            Set(value As Boolean)
                AddLink.Visible = value
            End Set
        End Property
        Public Property ShowEntfernenColumn As Boolean
            Get
                Return RemoveLink.Visible
            End Get
            Set(value As Boolean)
                RemoveLink.Visible = value
            End Set
        End Property
        Public Property UseDatabaseForDocuments As Boolean

        Public Sub New(ByVal ds As ISHDataSource, ByVal Manager As ISH.PlugInLib.PlugInManager, ByVal CategoryId As Integer, ByVal WId As Integer, ByVal Key As String, ByVal Modal As Boolean)
            MyBase.New("Dokumente", "DocID", "Datei")
            m_ds = ds
            m_Category = CategoryId
            m_WId = WId
            m_Key = Key
            Buttons.Controls.Add(RemoveLink)
            Buttons.Controls.Add(AddLink)
            AddHandler AddLink.Click, AddressOf AddLink_Click
            AddHandler RemoveLink.Click, AddressOf RemoveLink_Click
            Reload()
        End Sub

        Private Sub Reload()
            List.Items.Clear()
            Fill(m_ds.RunQuery("select d.docid, d.filename from t_doc_ext e join t_doc d on d.docid = e.docid where e.categoryid = @cat and e.wid = @wid and e.rkv_id = @key order by d.docid",
                               {m_ds.GetNewParameter("cat", m_Category), m_ds.GetNewParameter("wid", m_WId), m_ds.GetNewParameter("key", m_Key)}), "")
        End Sub

        Private Sub AddLink_Click(sender As Object, e As EventArgs)
            Dim path As String = FileToAdd
            If path Is Nothing Then
                Using dlg As New OpenFileDialog
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    path = dlg.FileName
                End Using
            End If
            ISH.BLL.FMDocuments.AddDocument(m_ds, path, m_Category, m_WId, m_Key)
            Reload()
        End Sub

        Private Sub RemoveLink_Click(sender As Object, e As EventArgs)
            If List.SelectedItems.Count = 0 Then Return
            m_ds.ExcecuteNonQuery("delete from t_doc_ext where docid = @id and categoryid = @cat and wid = @wid and rkv_id = @key",
                                  {m_ds.GetNewParameter("id", CInt(List.SelectedItems(0).Text)), m_ds.GetNewParameter("cat", m_Category), m_ds.GetNewParameter("wid", m_WId), m_ds.GetNewParameter("key", m_Key)})
            Reload()
        End Sub
    End Class

End Namespace
