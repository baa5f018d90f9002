' Shows the art inventory rows from T_KU_INVENTAR in a grid, filtered by cost centre and by
' per-row group security, next to a details panel. It also draws the first stored image of each
' selected drawing element of trade 310 onto the drawing. Load runs in a fixed order: layout, data
' source, header, rights, document category, details control, combo, data, and only then the draw
' delegate and the data provider. The bound table m_Inventar carries a local SELECTED column and
' uses row states: tick changes are accepted at once, so rows cut from the grid stay Deleted and
' mnuUncutLines can restore them. Open report windows are kept in a dictionary, refreshed on every
' selection change and closed with the container form.
Imports ISH.XMLStructure
Imports ISH.ISH2DEngine.Interfaces
Imports ISH.PlugInLib

Imports ISH.ISH2DEngine
Imports ISH.ISHGeometrics
Imports ISH.ISHCollections
Imports ISH.ISH2DEngine.ISHDocuments
Imports ISH.ISH2DEngine.ISHGraphObjects
Imports ISH.BLL
Imports ISH.BLL.FMCommon
Imports ISH.ADGV

<PlugInInfo("Kunstgütermanagement", False, "Kunstgütermanagement", False, "", True)>
<SecurityInfo(New String() {"Kunstgutermanagement"})>
Partial Public Class KUMain
    Inherits AbstractPlugInUC

#Region "Variablen- und Propertydeklarationen"
    ''' <summary>
    ''' Serves as the key for the security policy lookups, and as the name given to the document
    ''' category on load.
    ''' </summary>
    Public Const ProvidedName As String = "Kunstgutermanagement"
    ''' <summary>
    ''' Only drawing elements whose GewerkID equals this value get an image in
    ''' SelectedGraphElementsChanged.
    ''' </summary>
    Public Const KUGewerkId As Integer = 310
    ''' <summary>
    ''' Document category created on load; LoadData joins t_doc_ext on it to fill IMGAVIABLE.
    ''' </summary>
    Public Const DOC_CAT As Integer = 2075
    ''' <summary>
    ''' Word ids registered under DOC_CAT during Load.
    ''' </summary>
    Public Const Doc_WID As Integer = 1
    Public Const Doc_WID_Dokumente As Integer = 10
    Private m_SelectedGraphNode As ISHGraphNode = Nothing
    Private m_EventsEnabled As Boolean = True
    ''' <summary>
    ''' Set only by CheckDataSource, when the active project has the data source named in
    ''' My.Settings; it keeps its previous value otherwise.
    ''' </summary>
    Private m_datasource As ISHDataSource
    ''' <summary>
    ''' Fetched in the constructor, because LoadHeader and ApplyRights read it during Load.
    ''' </summary>
    Private m_SecPolicy As LROOESecurityPolicy
    Private m_Header As ucHeader
    ''' <summary>
    ''' Result of the LoadData query plus the local SELECTED column; the grid is bound to it or to a
    ''' DataView over it.
    ''' </summary>
    Private m_Inventar As DataTable
    Private m_Details As ucDetails
    Private m_Provider As GarlaRen.Kunstguertermanagement.KUProvider
    ''' <summary>
    ''' Keyed by RKVId. Holds an entry for each element in m_SelectCache, because both are only
    ''' filled together.
    ''' </summary>
    Private m_ImageCache As New Dictionary(Of String, Image)
    Private m_SelectCache As New List(Of ISHGBase)
    ''' <summary>
    ''' "" means the next click on the inventory number header sorts descending; "desc" means it
    ''' sorts ascending.
    ''' </summary>
    Private m_sort As String = "" 'Sortierrichtung der Inventarnummer
    Private m_PlugInManager As ISH.PlugInLib.PlugInManager
    ''' <summary>
    ''' Keeps each open report keyed by its ID. Entries leave through ReportFormClosing or
    ''' CloseAllReportWindows.
    ''' </summary>
    Private m_ReportWindows As New Dictionary(Of Guid, LROOE.FReports)


#End Region

#Region "Initialisieren"

    Public Sub New()
        InitializeComponent()
        ' With programmatic sort mode the grid does not sort this column by itself;
        ' dgInv_ColumnHeaderMouseClick sorts by the padded column instead.
        dgInv.Columns("colInventarnr").SortMode = DataGridViewColumnSortMode.Programmatic

        ' SelectedKunst is Shared and would otherwise keep IDs ticked in an earlier instance.
        SelectedKunst.Clear()
        m_SecPolicy = LROOESecurityProvider.GetInheritedSecPolicy(ProvidedName)
        hlp.InitializeHelpNamespaceFromType(GetType(KUMain))

    End Sub

    Public Sub KUMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Runs first because the panels must already sit in panMain before CheckDataSource shows
        ' or hides them.
        InitializeControlState()

        m_PlugInManager = PlugInManager
        AddHandler ContainerForm.FormClosing, AddressOf ContainerFormClosing
        AddHandler XMLProject.ActiveProjectChanged, AddressOf ActiveProjectChanged
        ' Must come before everything that uses m_datasource. It can call
        ' SelectedGraphElementsChanged while m_Details and m_Provider are still Nothing, and that
        ' method checks both.
        CheckDataSource()
        LoadHeader()
        ' Follows LoadHeader because it writes m_Header.ShowHelp.
        ApplyRights()
        ' Makes sure the category and its words exist before any document lookup by category.
        ISH.BLL.FMDocuments.CreateCategory(m_datasource, DOC_CAT, ProvidedName, "KUNSTGUETERMANAGEMENT", ProvidedName)
        ISH.BLL.FMDocuments.CreateWord(m_datasource, DOC_CAT, Doc_WID, "KUNSTGUETERMANAGEMENT")
        ISH.BLL.FMDocuments.CreateWord(m_datasource, DOC_CAT, Doc_WID_Dokumente, "KUNSTGUETERMANAGEMENT")

        ' Created before LoadData, because binding the grid can raise dgInv_SelectionChanged,
        ' which calls m_Details.SelectRow without a null check.
        m_Details = New ucDetails(m_datasource, m_SecPolicy, False, Nothing, m_PlugInManager)
        panKUInv.Panel2.Controls.Add(m_Details)
        m_Details.Dock = DockStyle.Fill
        LoadComboKostenstellen()
        LoadData()
        ' Attached only after the combo is bound and the data is loaded, so binding the combo's
        ' DataSource does not start a second LoadData.
        AddHandler cmbKostenstellen.SelectedIndexChanged, AddressOf cmbKostenstellen_SelectedIndexChanged
        ' The delegate and the provider come last; until then SelectedGraphElementsChanged skips
        ' publishing.
        RegisterExternalDelegate()
        RegisterProvider()
    End Sub

#Region "Toolbar"
    Private Sub LoadHeader()
        m_Header = New ucHeader
        panTop.Controls.Add(m_Header)
        m_Header.Title = "Kunstgütermanagement"
        ' The reports button appears only when the policy allows reading.
        m_Header.ShowReports = m_SecPolicy.AllowRead
        m_Header.ShowHelp = True
        AddHandler m_Header.HelpClicked, AddressOf cmdHelp_Click
        AddHandler m_Header.ReportClicked, AddressOf Reports_Click
        m_Header.Dock = DockStyle.Fill
    End Sub
#End Region

    ''' <summary>
    ''' Fills the combo with the distinct kostenstelle values and a leading placeholder row.
    ''' LoadData compares the combo text with the same placeholder string to decide whether to
    ''' filter, so the two must stay equal. On failure the error is shown and the combo stays
    ''' unbound.
    ''' </summary>
    Private Sub LoadComboKostenstellen()

        Try
            Dim DT As DataTable = FMCommon.GetDistinctWerteAusEinerSpalte(m_datasource, "kostenstelle", "t_ku_inventar", "")

            Dim valueMember As String = "distinctwert"
            Dim displayMember As String = "distinctwert"
            Dim leereZeile As String = "Bitte wählen"

            FMCommon.InsertLeerzeileToDatatable(DT, valueMember, displayMember, leereZeile)

            Me.cmbKostenstellen.ValueMember = "distinctwert"
            Me.cmbKostenstellen.DataSource = DT

        Catch ex As Exception
            ISH.LogHandler.ShowError(GetType(KUMain), "Fehler beim Befüllen der Kostenstellen " & vbNewLine & ex.Message, ex)
        End Try


    End Sub

    ''' <summary>
    ''' When there is no active project or no matching data source, nothing is changed. When there
    ''' is one, the controls are shown and the current graph selection is replayed, so the images
    ''' and details match it.
    ''' </summary>
    Private Sub CheckDataSource()

        'Check if there exists a datasource
        If XMLProject.ActiveProject IsNot Nothing AndAlso XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource) IsNot Nothing Then
            tabMain.Enabled = True
            panNoDataSource.Visible = False
            dgInv.Visible = True
            m_datasource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)
            If ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc IsNot Nothing AndAlso ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc IsNot Nothing Then
                SelectedGraphElementsChanged(ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectedObjects)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Without read rights the grid and help are hidden. A group level above 200, or no write
    ''' right, disables new, delete, delete-ticked and uncut.
    ''' </summary>
    Private Sub ApplyRights()

        'Langsam anfangen :-)
        If m_SecPolicy.AllowRead = False Then
            dgInv.Visible = False
            m_Header.ShowHelp = False
        End If

        If m_SecPolicy.GroupLevel > 200 OrElse Not m_SecPolicy.AllowWrite Then
            mnuNew.Enabled = False
            mnuDelete.Enabled = False
            cmnuDelAll.Enabled = False
            mnuUncutLines.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Layout is suspended while the panels are added to panMain. The panel size is set after
    ''' ResumeLayout, so it uses the final size of this control.
    ''' </summary>
    Private Sub InitializeControlState()
        Me.SuspendLayout()

        Me.ContainerFormMenu.Visible = False
        ' The container form gets a minimum of this control's minimum plus 10 by 30 pixels.
        Me.ContainerForm.MinimumSize = New Size(Me.MinimumSize.Width + 10, Me.MinimumSize.Height + 30)
        Me.ContainerForm.Icon = System.Drawing.Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)
        dgInv.AutoGenerateColumns = False

        ' FillList later binds the grid through the same service provider.
        ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgInv)

        tabMain.Visible = False

        panKUInv.Visible = True
        panNoDataSource.Visible = False

        panMain.Controls.Add(panKUInv)
        panMain.Controls.Add(panNoDataSource)
        Me.ResumeLayout(True)
        panMain.Width = Me.Width - panMain.Left
        panMain.Height = Me.Height - panMain.Top
        panKUInv.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Replaces a provider already registered under the same name. In both branches this instance's
    ''' provider ends up in ElementsDataProviders.
    ''' </summary>
    Private Sub RegisterProvider()
        m_Provider = New GarlaRen.Kunstguertermanagement.KUProvider(Me.PlugInManager, m_datasource)
        If Not PlugInManager.ElementsDataProviders.ContainsKey(m_Provider.Name) Then
            PlugInManager.ElementsDataProviders.Add(m_Provider.Name, m_Provider)
        Else
            PlugInManager.ElementsDataProviders(m_Provider.Name) = m_Provider
        End If
    End Sub
    ''' <summary>
    ''' Closes all report windows when the hosting form closes.
    ''' </summary>
    Private Sub ContainerFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        CloseAllReportWindows()
    End Sub

    ''' <summary>
    ''' On a project switch only the data source and graph selection are checked again; LoadData is
    ''' not run here.
    ''' </summary>
    Private Sub ActiveProjectChanged(ByVal sender As Object, ByVal e As ISH.XMLStructure.ActiveProjectChangedEventArgs)
        Me.CheckDataSource()
    End Sub

#End Region

#Region "AbstractPlugIn Overrides"
    ''' <summary>
    ''' Rebuilds both caches from the new selection. Cached images are disposed before clearing. An
    ''' element gets an entry only if its trade is 310 and ImageFromInventarNr finds a stored image
    ''' for its RKVId, so ExternalDraw never meets an element without an image.
    ''' </summary>
    Public Overrides Sub SelectedGraphElementsChanged(ByVal Elements As ISH.ISHCollections.ISHHashArrayList)


        For Each img As Image In m_ImageCache.Values
            img.Dispose()
        Next
        m_ImageCache.Clear()
        m_SelectCache.Clear()

        If Elements IsNot Nothing AndAlso Elements.Count > 0 Then


            For Each ELement As ISHGBase In Elements
                If ELement.GewerkID = KUGewerkId Then
                    Dim img As Image = ImageFromInventarNr(ELement.RKVId)

                    If img IsNot Nothing Then
                        m_ImageCache.Add(ELement.RKVId, img)
                        m_SelectCache.Add(ELement)
                    End If
                End If
            Next
        End If

        ' The details control receives the full element list, not only the elements that have
        ' images.
        If m_Details IsNot Nothing Then m_Details.SelectedGraphElementsChanged(Elements)


        ' During Load, CheckDataSource calls this before RegisterProvider has made m_Provider.
        If m_Provider IsNot Nothing AndAlso ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc IsNot Nothing _
            AndAlso ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc IsNot Nothing _
            AndAlso ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectedObjects.Count > 0 Then

            m_Provider.PublishDataSelectedRoom(ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc)

        End If
        ' Pushes the new selection into every open report window.
        UpdateReportWindows()
    End Sub
    ''' <summary>
    ''' The item's first stored image, or Nothing when it has none.
    ''' </summary>
    Private Function ImageFromInventarNr(ByVal inventarnr As String) As Image
        Dim dt As DataTable = ucDetails.GetDocumentIDByInventarnr(m_datasource, inventarnr)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing
        ' Only the first document row is used; its docid is converted with CInt.
        Return ISH.BLL.Documents.DocumentHelper.GetImageFromDatabaseDocument(m_datasource, CInt(dt.Rows(0)("docid")), "Bitmap")
    End Function

    ''' <summary>
    ''' Registers ExternalDraw on the current graph document under the key "KUM". Any exception,
    ''' including one from a missing current document, is swallowed, so no drawing hook is
    ''' registered in that case. Called on Load and again on XMLDocChanged.
    ''' </summary>
    Private Sub RegisterExternalDelegate()
        Try
            If ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc IsNot Nothing Then
                Dim DelVar As ISHGDocument.ExternalDrawObjects = AddressOf Me.ExternalDraw
                ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SetExternalDrawObjectsDelegate("KUM", DelVar, 99)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws each cached image at its element's screen position, 2.5 drawing units wide with its
    ''' aspect ratio kept, offset by 0.3 units and inside a five-step frame. For example, a 400 by
    ''' 300 pixel image gets a height of 2.5 / 400 * 300 = 1.875 units before TransformDist2d turns
    ''' both sizes into pixels.
    ''' </summary>
    Private Sub ExternalDraw(ByVal sender As Object, ByVal e As ExternalDrawObjectsEventArgs)
        If e.Graphics IsNot Nothing AndAlso m_SelectCache.Count > 0 Then

            Dim docGraph As ISHGDocument = ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc
            For Each ELement As ISHGBase In m_SelectCache
                Dim img As Image = m_ImageCache(ELement.RKVId)
                Dim position As PointF = docGraph.TransformPoint(ELement)
                ' Two copies of the current transform: one is rotated and applied, and the other
                ' restores the graphics state afterwards.
                Dim backup As Drawing2D.Matrix = e.Graphics.Transform.Clone
                Dim backupchanged As Drawing2D.Matrix = e.Graphics.Transform.Clone

                Dim desired_width As Integer = docGraph.TransformDist2d(2.5)
                Dim desired_height As Integer = docGraph.TransformDist2d(2.5 / img.Width * img.Height)
                Dim desired_randabstand As Integer = docGraph.TransformDist2d(0.3)

                position.X += desired_randabstand
                position.Y += desired_randabstand

                ' Turns the document rotation from radians into the degrees RotateAt expects, and
                ' rotates around the image corner.
                backup.RotateAt(CSng(docGraph.Rotation / 3.14 * 180), position)
                e.Graphics.Transform = backup

                Dim grenzabstand As Integer = 1
                ' Each frame rectangle is one pixel smaller per side than the one before, and the
                ' image is drawn over the centre. For a 50 pixel wide image the outer brown band
                ' is 60 pixels wide.
                e.Graphics.FillRectangle(Brushes.Brown, position.X - 5 * grenzabstand, position.Y - 5 * grenzabstand, desired_width + 10 * grenzabstand, desired_height + 10 * grenzabstand)

                e.Graphics.FillRectangle(Brushes.BurlyWood, position.X - 4 * grenzabstand, position.Y - 4 * grenzabstand, desired_width + 8 * grenzabstand, desired_height + 8 * grenzabstand)
                e.Graphics.FillRectangle(Brushes.LightYellow, position.X - 3 * grenzabstand, position.Y - 3 * grenzabstand, desired_width + 6 * grenzabstand, desired_height + 6 * grenzabstand)
                e.Graphics.FillRectangle(Brushes.BurlyWood, position.X - 2 * grenzabstand, position.Y - 2 * grenzabstand, desired_width + 4 * grenzabstand, desired_height + 4 * grenzabstand)
                e.Graphics.FillRectangle(Brushes.Brown, position.X - 1 * grenzabstand, position.Y - 1 * grenzabstand, desired_width + 2 * grenzabstand, desired_height + 2 * grenzabstand)

                e.Graphics.DrawImage(img, position.X, position.Y, desired_width, desired_height)

                ' Restores the transform, so the next element and any other drawer start without
                ' this rotation.
                e.Graphics.Transform = backupchanged
                backup.Dispose()
                backupchanged.Dispose()
            Next

        End If
    End Sub

    Private Sub KUMain_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Centres the no-data panel horizontally in panMain and vertically within the height of
        ' tpLiegList.
        panNoDataSource.Location = New Point(CInt(panMain.Width / 2 - panNoDataSource.Width / 2), CInt(tpLiegList.Height / 2 - panNoDataSource.Height / 2))
    End Sub

    Private Sub lnkDetails_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDetails.LinkClicked
        Me.panKUInv.Panel2Collapsed = Not Me.panKUInv.Panel2Collapsed
        If Not Me.panKUInv.Panel2Collapsed Then
            ' Leaves Panel2 room for the details control's minimum height plus 5 pixels; with a
            ' 600 pixel panel and a 200 pixel minimum the splitter goes to 395.
            Me.panKUInv.SplitterDistance = Me.panKUInv.Height - m_Details.MinimumSize.Height - 5
            Me.lnkDetails.Text = "Details ausblenden..."
        Else
            Me.lnkDetails.Text = "Details einblenden..."
        End If
    End Sub

#End Region

#Region "Binden des Inventars"

    ''' <summary>
    ''' Reloads the whole inventory from the database, applies the group filter, adds the local
    ''' selection column, rebuilds the filter menu and binds the grid unfiltered.
    ''' </summary>
    Private Sub LoadData()

        Try

            Dim Qry As String = "SELECT distinct KU.*,lieg.wirtschaftskoerper + ', ' + obj.bez as Objekt_Bez, " & vbNewLine
            ' raum_bez is tuersnr if set, otherwise raumbuchnummer, and rkv_id only when both are
            ' empty. A room with empty tuersnr and raumbuchnummer R12 shows R12.
            Qry &= "qrr_raum.tuersnr + " & vbNewLine
            Qry &= "case when len(qrr_raum.tuersnr)=0 then qrr_raum.raumbuchnummer else '' end + " & vbNewLine
            Qry &= "case when len(qrr_raum.tuersnr + qrr_raum.raumbuchnummer)=0 then qrr_raum.rkv_id else '' end as raum_bez," & vbNewLine
            ' Left-pads inventarnr with zeros to 30 characters, so a text sort follows numeric
            ' order; 42 becomes 28 zeros followed by 42.
            Qry &= "right('00000000000000000000000000000'+inventarnr,30) as inventarGefuellt" & vbNewLine
            ' Ja when at least one document of category DOC_CAT is stored under the inventory
            ' number, otherwise Nein.
            Qry &= ",case when ext.DocID is null then 'Nein' else 'Ja' end as IMGAVIABLE" & vbNewLine
            Qry &= "FROM T_KU_INVENTAR AS KU" & vbNewLine
            ' The property is matched on the first six characters of rkv_id, and the object on
            ' liegid and objid joined by a dash.
            Qry &= "left join t_liegenschaft as lieg on left(ku.rkv_id,6)=lieg.liegid" & vbNewLine
            Qry &= "left join t_objekt as obj on ku.rkv_id=obj.liegid + '-' + obj.objid" & vbNewLine
            Qry &= "left join qrr_raum on ku.raum_id=qrr_raum.rkv_id" & vbNewLine
            Qry &= "left join t_doc_ext ext on ext.RKV_ID = ku.InventarNr and ext.CategoryID=" & DOC_CAT & vbNewLine
            ' Filters only when a real cost centre is chosen; single quotes are doubled for the
            ' SQL literal.
            If Me.cmbKostenstellen.Text <> "Bitte wählen" Then
                Qry &= "where kostenstelle ='" & Me.cmbKostenstellen.Text.Replace("'", "''") & "'"
            End If
            Me.m_Inventar = m_datasource.RunQuery(Qry)

            'Gruppenzugriff: Ausfiltern, wenn kein Zugriff
            If m_SecPolicy.GroupLevel > 100 Then
                Dim lstEraseRow As New ArrayList
                Dim d As DataRow
                For Each d In Me.m_Inventar.Rows
                    Try
                        Dim temp As LROOESecurityPolicy = LROOESecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, d("RKV_ID"))
                        If temp.AllowRead = False Then lstEraseRow.Add(d)
                    Catch ex As Exception

                    End Try
                Next

                For Each AE As DataRow In lstEraseRow
                    Me.m_Inventar.Rows.Remove(AE)
                Next

            End If


            If Not m_Inventar Is Nothing Then
                ' Lets rows added in mnuNew_Click get an ID value from the table.
                m_Inventar.Columns("ID").AutoIncrement = True
                m_Inventar.Columns.Add("SELECTED", GetType(Boolean)).Prefix = "ISH"

                ' The two computed columns get the same prefix as SELECTED.
                m_Inventar.Columns("RAUM_BEZ").Prefix = "ISH"
                m_Inventar.Columns("OBJEKT_BEZ").Prefix = "ISH"

                For Each d As DataRow In m_Inventar.Rows
                    d("selected") = False
                Next
                ' The following AcceptChanges turns these initial flag values into the original
                ' state, so SelectRows finds no pending change just from loading.
                SelectedKunst.Clear()

                'Handelt sich um eine Temporäre Spalte
                'Muss beim Speichern unterdrückt werden

                m_Inventar.AcceptChanges()
            End If

            For Each c As DataGridViewColumn In dgInv.Columns
                ' Each column gets its entry once; a reload keeps the entries and their ticks.
                If cmnuFilter.Items.ContainsKey(c.Name) Then Continue For
                Dim mnu As ToolStripMenuItem = cmnuFilter.Items.Add(c.HeaderText)
                mnu.Name = c.Name
                mnu.CheckOnClick = True
                mnu.Checked = True
            Next

            ' Binds the full table with no text filter; the like or equals mode comes from
            ' mnuOpLike.
            FillList("", mnuOpLike.Checked)
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Kunstgutdaten!" & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try


    End Sub

    ''' <summary>
    ''' Builds a RowFilter that ORs one condition per column: string columns are compared with Like
    ''' '*text*' or with equality, and other columns only when the text is numeric. For example,
    ''' with Like mode the text Öl gives BEZEICHNUNG Like '*Öl*' OR ... for every string column. The
    ''' filter-box placeholder text counts as no filter.
    ''' </summary>
    Private Sub FillList(Optional ByVal Filter As String = "", Optional ByVal CompareLike As Boolean = True)

        Try


            If Filter <> String.Empty AndAlso Filter <> My.Resources.strFilterBox Then

                Dim Where As String = ""

                For Each c As DataColumn In Me.m_Inventar.Columns
                    If c.DataType.FullName = GetType(String).FullName Then
                        If CompareLike Then
                            Where &= c.ColumnName & " Like '*" & Filter & "*' OR "
                        Else
                            Where &= c.ColumnName & " ='" & Filter & "' OR "
                        End If
                    ElseIf IsNumeric(Filter) Then
                        Where &= c.ColumnName & " =" & Filter.Replace(",", ".") & " OR "
                    End If
                Next

                If Where <> String.Empty AndAlso Not Me.m_Inventar Is Nothing Then
                    ' Drops the trailing "OR " left by the last condition.
                    Where = Where.Substring(0, Where.Length - 3)
                    Dim dv As New DataView(Me.m_Inventar, Where, "", DataViewRowState.CurrentRows)
                    ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgInv, dv)
                    lblFilter.Text = "Anzahl: " & dv.Count
                Else

                    ' Reached when no column produced a condition.
                    lblFilter.Text = "keine Daten gefunden!"

                End If
            Else

                ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Fill(dgInv, Me.m_Inventar)
                lblFilter.Text = "Anzahl: " & Me.m_Inventar.Rows.Count

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub dgInv_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgInv.RowHeaderMouseClick

    End Sub


#End Region

#Region "Details"

    Private Sub dgInv_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgInv.SelectionChanged
        If dgInv.SelectedRows.Count > 0 Then
            ' Only the first selected row is passed to the details control.
            Dim drv As DataRowView = CType(dgInv.SelectedRows(0).DataBoundItem, DataRowView)
            m_Details.SelectRow(drv.Row)
        Else
            m_Details.SelectRow(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the first selected row in the database by ID, clears the details control and then
    ''' removes the row from the table. Accepting the whole table afterwards commits all other
    ''' pending changes too.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If dgInv.SelectedRows.Count > 0 Then
            If MsgBox("Wollen Sie diesen Kunstgegenstand wirklich löschen?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Löschen...") = MsgBoxResult.Yes Then
                Dim drv As DataRowView = CType(dgInv.SelectedRows(0).DataBoundItem, DataRowView)
                m_datasource.ExcecuteNonQuery("DELETE FROM T_KU_INVENTAR WHERE ID=" & drv("ID"))
                m_Details.SelectRow(Nothing)
                m_Inventar.Rows.Remove(drv.Row)
                m_Inventar.AcceptChanges()
                MsgBox("Kunstgegenstand wurde erfolgreich gelöscht!", MsgBoxStyle.Information, "Löschen...")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Deletes every row whose tick box is set; the grid selection only needs to be non-empty for
    ''' the prompt to appear. If one delete fails, rows deleted in the database before it stay
    ''' deleted while m_Inventar still holds them until the next LoadData.
    ''' </summary>
    Private Sub cmnuDelAll_Click(sender As Object, e As EventArgs) Handles cmnuDelAll.Click
        Try
            Dim deletedRows As New ArrayList
            If dgInv.SelectedRows.Count > 0 Then
                If MsgBox("Wollen Sie diesen Kunstgegenstand wirklich löschen?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Löschen...") = MsgBoxResult.Yes Then

                    'Iteration durch alle Zeilen, und Inventarnummer sichern
                    For Each row As DataGridViewRow In dgInv.Rows
                        If row.Cells(colSelected.Name).Value = True Then
                            Dim sql As String = "DELETE FROM T_KU_INVENTAR WHERE ID=" & CType(row.DataBoundItem, DataRowView)("ID")
                            m_datasource.ExcecuteNonQuery(sql)
                            m_Details.SelectRow(Nothing)

                            ' DataRows are collected and removed only after the grid loop, so the
                            ' bound rows do not change while the grid is being walked.
                            Dim d As DataRow = CType(row.DataBoundItem, DataRowView).Row
                            deletedRows.Add(d)
                        End If
                    Next


                    For Each d As DataRow In deletedRows
                        m_Inventar.Rows.Remove(d)
                    Next
                    m_Inventar.AcceptChanges()

                    MsgBox("Kunstgegenstände wurde erfolgreich gelöscht!", MsgBoxStyle.Information, "Löschen...")
                End If

            End If

        Catch ex As Exception
            ISH.LogHandler.ShowError(GetType(KUMain), "Fehler beim Löschen der Kunstgegenstände " & vbNewLine & ex.Message, ex)
        End Try

    End Sub


#End Region

#Region "Neuer Kunstgegenstand"
    ''' <summary>
    ''' Opens a fixed-size dialog hosting a ucDetails in new-item mode. The row that ucDetails
    ''' exposes as NewRow is added to the table while the dialog is open and removed again unless
    ''' the dialog returns OK.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Dim frm As New System.Windows.Forms.Form
        Dim subkuDetails As New ucDetails(m_datasource, m_SecPolicy, True, Me.m_Inventar.NewRow, m_PlugInManager)
        frm.Size = New System.Drawing.Size(930, 480)
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ControlBox = False
        frm.Controls.Add(subkuDetails)
        frm.AutoScroll = True


        m_Inventar.Rows.Add(subkuDetails.NewRow)

        If frm.ShowDialog(Me) <> DialogResult.OK Then
            m_Inventar.Rows.Remove(subkuDetails.NewRow)
        End If
        frm.Dispose()

        ' Reloads from the database whichever way the dialog closed.
        LoadData()
    End Sub
#End Region
    Private Sub mnuSelectAll_Click(sender As Object, e As EventArgs) Handles mnuSelectAll.Click
        SelectRows(1)
    End Sub

    Private Sub mnuDeselectAll_Click(sender As Object, e As EventArgs) Handles mnuDeselectAll.Click
        SelectRows(0)
    End Sub

    Private Sub mnuInvert_Click(sender As Object, e As EventArgs) Handles mnuInvert.Click
        SelectRows(2)
    End Sub

    ''' <summary>
    ''' Sets the tick flags on all grid rows: 0 clears them, 1 sets them and 2 inverts them.
    ''' SelectedKunst is then rebuilt from the table.
    ''' </summary>
    Private Sub SelectRows(ByVal Selected As Integer)

        ' When the table holds changes, the details control is cleared and given the current grid
        ' selection again before the flags are written.
        If Me.m_Inventar.GetChanges IsNot Nothing Then
            Me.m_Details.SelectRow(Nothing)
            dgInv_SelectionChanged(Me, EventArgs.Empty)
        End If

        For Each r As DataGridViewRow In dgInv.Rows
            Dim drv As DataRowView = CType(r.DataBoundItem, DataRowView)
            Dim pending As Boolean = drv.Row.HasVersion(DataRowVersion.Proposed)
            'Auf False setzen
            If Selected = 0 Then
                drv("SELECTED") = False
                'Auf True setzen
            ElseIf Selected = 1 Then
                drv("SELECTED") = True
                'Umkehren
            ElseIf Selected = 2 Then
                drv("SELECTED") = Not drv("SELECTED")
            End If
            ' Accepting each changed row keeps the selection flags from counting as edits and
            ' leaves rows cut by mnuFirstLine or mnuLastLine restorable. A row with an edit pending
            ' in ucDetails before the flag changed is left as it is, so that the edit is not taken
            ' as saved; an edit that the grid began is ended and accepted with the flag.
            If Not pending Then drv.Row.AcceptChanges()
        Next
        SelectedKunst.Clear()
        ' Select skips Deleted rows, so rows cut from the grid are not added.
        For Each d As DataRow In m_Inventar.Select("SELECTED = True")
            SelectedKunst.Add(d("ID"))
        Next
    End Sub

#Region "Einige Overrides, nicht notwendig"
    Public Overrides Sub GraphDocChanged(ByVal GraphDoc As ISH.ISH2DEngine.ISHDocuments.ISHGDocument)

    End Sub

    Public Overrides Sub InitializeContainerForm()

    End Sub

    Public Overrides Function InitializePlugIn(ByVal GraphDoc As ISH.ISH2DEngine.ISHDocuments.ISHGDocument, ByVal CurrXMLDoc As ISH.XMLStructure.XMLDocument.XMLDoc) As Boolean


    End Function

    ''' <summary>
    ''' Always allows the host to shut the plug-in down.
    ''' </summary>
    Public Overrides Function ShutDownPlugIn() As Boolean
        Return True
    End Function


    Public Overrides Sub XMLDocChanged(ByVal CurrXMLDoc As ISH.XMLStructure.XMLDocument.XMLDoc)
        ' Both caches are cleared together so that ExternalDraw never looks up an element without
        ' a cached image. The images hold GDI resources and are disposed first.
        For Each img As Image In m_ImageCache.Values
            img.Dispose()
        Next
        m_SelectCache.Clear()
        m_ImageCache.Clear()
        ' The new document needs its own draw hook, and the provider publishes data for it.
        RegisterExternalDelegate()
        m_Provider.PublishData(ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc)
    End Sub

    Private Sub Reports_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            'Filterparameter
            Dim strFloorIDS() As String = {"000000-000-000"}
            Dim objects As String = ""
            Dim strKunst As String = GetSelectedKunstIDs()
            If strKunst <> String.Empty Then

                Dim path As String = ISH.PlugInLib.PlugInManager.ReportsPath
                Dim r As New LROOE.FReports(path, "KUNST", strFloorIDS, m_datasource.Connection, objects, LROOESecurityProvider.CurrentUser.Name, LROOE.ReportWindowStyle.ISHTabWindow, LROOE.EnumReportAusgabe.Word)
                'Filterzwang bei TAbbrechen durchsetzen
                r.Filter = LROOE.FReports.FilterScope.FILTER_DATASELECTION
                ' The window's arrange, minimize, restore, data and closing events are routed back
                ' to this control.
                AddHandler r.ArrangeReportWindows, AddressOf ArrangeReportWindows
                AddHandler r.MinimizeReportWindows, AddressOf MinimizeWindows
                AddHandler r.RestoreReportWindows, AddressOf RestoreWindows
                AddHandler r.UpdateReportDataSetEvent, AddressOf Me.UpdateReportDataset
                AddHandler r.FormClosing, AddressOf ReportFormClosing

                'Einen zweiten Filterparameter anfügen, der diemal aber eine Liste übergeben Adressen
                r.SQLParameters.Add("@ids", strKunst)

                'r has to be added to the list to omitt a garbage collector-clean-up
                m_ReportWindows.Add(r.ID, r)
                r.Show()
            Else
                MsgBox("Bitte wählen sie zuerst die Kunstgegenstände aus, über welche Sie Informationen erhalten wollen!", MsgBoxStyle.Information, "Liegenschaftskurzinfo...")
            End If

        Catch ex As Exception
            ISH.LogHandler.ShowError(GetType(KUMain), "Fehler beim Öffnen der Berichte " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the closed report from the dictionary. Windows tagged IGNORE stay, because
    ''' CloseAllReportWindows is still enumerating the dictionary and removing an entry then would
    ''' make the enumeration throw.
    ''' </summary>
    Private Sub ReportFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            Dim report As LROOE.FReports = CType(sender, LROOE.FReports)
            Dim id As Guid = report.ID
            If m_ReportWindows.ContainsKey(id) Then
                If report.Tag <> "IGNORE" Then m_ReportWindows.Remove(id)
            End If
        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Tags each report so that its closing handler leaves the dictionary alone, closes and
    ''' disposes it, and clears the dictionary afterwards. Any exception ends the loop silently.
    ''' </summary>
    Private Sub CloseAllReportWindows()
        Try
            'Diese Liste verwende ich, da Referenzen gehalten werden und eine Bereinigung nur über Garbarge Colletcor möglich wäre
            'Die Referenzen in er Liste dienen nur dazu! Der Gabrbage Collector darf NIE auf die Reports angewendet werden (somit treten bereits erstellte Instanzen auf, die scheibar geschlossen wurden
            'So kann dieses mit Dispose endgültig vermieden werden!
            For Each r As LROOE.FReports In m_ReportWindows.Values
                'Enables Closing...
                r.Tag = "IGNORE"
                r.Close()
                r.Dispose()
            Next
            m_ReportWindows.Clear()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives every open report the floor IDs and the keys of the current selection.
    ''' </summary>
    Private Sub UpdateReportWindows()
        Dim values() As String = ISH.BLL.Common.ObjectKeyProvider.GetFloorIds_FromROOMs_SQLIn.Split(","c)
        Dim keys As String = ISH.BLL.Common.ObjectKeyProvider.GetRKVIds_FromCurrentSel_SQLIn("NETTOFLAECHE")

        For Each r As LROOE.FReports In m_ReportWindows.Values
            r.SelectedObjects = keys
            r.ObjectList = values
        Next
    End Sub

    ''' <summary>
    ''' Splits the screen's working area evenly among the open reports; with three reports on a 1920
    ''' pixel wide area each is 640 wide, at x = 0, 640 and 1280.
    ''' </summary>
    Private Sub ArrangeReportWindows(ByVal sender As Object, ByVal e As EventArgs)
        'Alles auf dem Bildschirm unterbringen
        Dim currentScreen As Screen = Screen.FromHandle(CType(sender, LROOE.FReports).Handle)
        'Width berechnen
        Dim reportWidth As Integer = CInt(currentScreen.WorkingArea.Width / m_ReportWindows.Count)

        Dim counter As Integer = 0
        For Each f As Form In m_ReportWindows.Values
            f.WindowState = FormWindowState.Normal
            f.Location = New Point(reportWidth * counter, 0)
            f.Size = New Size(reportWidth, currentScreen.WorkingArea.Height)
            counter += 1
        Next
    End Sub

    ''' <summary>
    ''' Minimize and restore act on every open report window together.
    ''' </summary>
    Private Sub MinimizeWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In m_ReportWindows.Values
            f.WindowState = FormWindowState.Minimized
        Next
    End Sub

    Private Sub RestoreWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In m_ReportWindows.Values
            f.WindowState = FormWindowState.Normal
        Next
    End Sub

    ''' <summary>
    ''' Joins the IDs of the ticked grid rows with commas, for example 4,9. Returns an empty string
    ''' when none is ticked. Rows cut from the grid are not counted.
    ''' </summary>
    Private Function GetSelectedKunstIDs() As String
        Dim id As String = ""
        For Each r As DataGridViewRow In dgInv.Rows
            If r.Cells(colSelected.Name).Value = True Then
                id &= CType(r.DataBoundItem, DataRowView)("ID") & ","
            End If
        Next
        id = id.TrimEnd(","c)

        Return id
    End Function
    ''' <summary>
    ''' Word and Excel requests build a file from the data for the ticked IDs and return. The two
    ''' named reports get their data table extended in place instead.
    ''' </summary>
    Private Sub UpdateReportDataset(ByVal sender As Object, ByVal e As LROOE.UpdateReportDataSetEventArgs)
        Dim strID As String = GetSelectedKunstIDs()

        Try
            If e.ReportType = LROOE.UpdateReportDataSetEventArgs.ReportTypes.WordReport Then
                Using ds As DataSet = ISH.BLL.FMKunst.GetKunstUniverse(m_datasource, strID)
                    If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                        If ds.Tables.Contains("Kunst") Then

                            ' The file goes to My Documents as the report name, an underscore and
                            ' a 14-digit timestamp, so repeated runs do not overwrite each other.
                            Dim FullPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), e.ReportName & "_" & Date.Now.ToString("yyyyMMddHHmmss") & ".docx")
                            Report.Word.NewWordFromTemplate(m_datasource, e.ReportPath, FullPath, ds.Tables("Kunst"))

                            If IO.File.Exists(FullPath) AndAlso MsgBox("Möchten Sie den Bericht öffnen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Bericht...") = MsgBoxResult.Yes Then
                                Process.Start(FullPath)
                            End If
                        End If
                    End If
                End Using
                Return
            ElseIf e.ReportType = LROOE.UpdateReportDataSetEventArgs.ReportTypes.ExcelReport Then
                Using ds As DataSet = ISH.BLL.FMKunst.GetKunstUniverse(m_datasource, strID)
                    If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then

                        Dim config As New Report.ExcelReportConfig(e.ReportName, e.ReportPath)
                        ' Stored display names replace the column captions where a column name
                        ' matches.
                        Dim lstC As Dictionary(Of String, String) = ISH.BLL.Report.Word.GetColumnDisplayNames(m_datasource, 0, ds.DataSetName)

                        UniversHelper.RemoveTabColumnsFromTable(ds, Nothing, Nothing)

                        If lstC IsNot Nothing AndAlso lstC.Count > 0 Then
                            For Each t As DataTable In ds.Tables
                                For Each c As DataColumn In t.Columns
                                    If lstC.ContainsKey(c.ColumnName) Then
                                        c.Caption = lstC(c.ColumnName)
                                    End If
                                Next
                                t.AcceptChanges()
                            Next
                        End If

                        ISH.BLL.Report.Excel.WriteExcel(m_datasource, ds, config, True)

                        If IO.File.Exists(config.OutPutPath) Then
                            If MsgBox("Möchten Sie den Bericht öffnen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Bericht...") = MsgBoxResult.Yes Then
                                Process.Start(config.OutPutPath)
                            End If
                        End If

                    End If
                End Using
                Return

            ElseIf e.ReportName = "Inventarliste mit Photos" Then
                ' UpdatedData refers to the same table as Data, so the loop changes that table.
                e.UpdatedData = e.Data

                For Each r As DataRow In e.UpdatedData.Rows
                    ' Writes the path of each document found for the row into pfadfoto; with
                    ' several documents the last one wins, and a docid of 0 or less clears the
                    ' value.
                    Dim dtDocs As DataTable = ucDetails.GetDocumentIDByInventarnr(m_datasource, r("inventarnr"))
                    For Each tr As DataRow In dtDocs.Rows
                        Dim docid As Integer = CInt(tr("docid"))
                        If docid > 0 Then
                            Dim P As String = ISH.BLL.Documents.DocumentHelper.GetImageFromDatabaseDocument(m_datasource, docid, "Pfad")
                            r("pfadfoto") = "File:///" & P
                        Else
                            r("pfadfoto") = Nothing
                        End If
                    Next
                Next

                Return

            ElseIf e.ReportName = "Inventarschild" Then
                e.UpdatedData = e.Data
                If e.UpdatedData.Columns.Contains("QRcode") Then
                    e.UpdatedData.Columns.Remove("QRcode")
                End If
                ' The column is removed and added again, so it always has the byte-array type.
                e.UpdatedData.Columns.Add("QRcode", GetType(Byte()))
                For Each r As DataRow In e.UpdatedData.Rows
                    ' The QR code holds the inventory number, artist and title on separate lines.
                    ' It is cloned to 1 bit per pixel and saved as a BMP into the byte array.
                    Dim QRImage As Bitmap = DirectCast(ISH.QRCode.QRCode.GetQRCode(r("Inventarnr").ToString + vbNewLine + r("kuenstler").ToString + vbNewLine + r("bezeichnung").ToString, 220, ISH.QRCode.QRCode.BorderSize.EigthSize), Bitmap)
                    Dim imgNew As Bitmap = QRImage.Clone(New Rectangle(0, 0, QRImage.Width, QRImage.Height), Drawing.Imaging.PixelFormat.Format1bppIndexed)
                    QRImage.Dispose()
                    Dim m As New IO.MemoryStream
                    imgNew.Save(m, Drawing.Imaging.ImageFormat.Bmp)
                    ' Dim bytes(n) declares n + 1 elements, so Read fills m.Length bytes and the
                    ' last byte stays zero.
                    Dim bytes(CInt(m.Length)) As Byte
                    m.Position = 0
                    m.Read(bytes, 0, bytes.Length)
                    m.Dispose()
                    r("QRcode") = bytes
                    imgNew.Dispose()

                Next

                ' Accepting the table leaves the added QR data as unchanged rows.
                e.UpdatedData.AcceptChanges()
            End If
        Catch ex As Exception
            ISH.LogHandler.ShowError(GetType(KUMain), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens this plug-in's help topic through PlugInManager.
        ISH.PlugInLib.PlugInManager.ShowHelp(Me, "ms-its:hilfesystem.chm::/Kunstguetermanagement.chm::/Kunstguetermanagement.htm#KunstUeberschrift")
    End Sub

#End Region

    ''' <summary>
    ''' Shared across all instances. Holds the IDs of ticked rows as strings and is kept in step by
    ''' dgInv_CellClick, SelectRows and LoadData.
    ''' </summary>
    Public Shared SelectedKunst As New List(Of String)

    Private Sub dgInv_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgInv.CellClick
        ' Only clicks on the tick column of a data row count; a RowIndex of -1 is the header.
        If e.ColumnIndex = colSelected.Index AndAlso e.RowIndex >= 0 Then

            ' The toggle writes into the bound SELECTED column. Accepting the row right after keeps
            ' the tick out of the pending changes, unless an edit in ucDetails was pending before
            ' the tick; an edit that the grid began for the tick is ended and accepted with it.
            Dim DRV As DataRowView = CType(dgInv.Rows(e.RowIndex).DataBoundItem, DataRowView)
            Dim pending As Boolean = DRV.Row.HasVersion(DataRowVersion.Proposed)
            dgInv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not (dgInv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            If Not pending Then DRV.Row.AcceptChanges()

            ' The ID goes into or out of SelectedKunst together with the tick; Remove drops only
            ' the first matching entry.
            If dgInv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                SelectedKunst.Add(DRV.Item("ID"))
            Else
                SelectedKunst.Remove(DRV.Item("ID"))
            End If

        End If
    End Sub


    Public Overrides Sub PublishInformation(ByVal Receiver As String, ByVal Sender As String, ByVal Key As String, ByVal Data As Object)

    End Sub

#Region "Zeilen ausschneiden"
    ''' <summary>
    ''' Removes every grid row above the first selected one. The loop runs backwards, so removing a
    ''' row does not shift the rows still to be checked; with row 3 selected, rows 2, 1 and 0 go.
    ''' </summary>
    Private Sub mnuFirstLine_Click(sender As Object, e As EventArgs) Handles mnuFirstLine.Click

        If dgInv.SelectedRows.Count > 0 Then
            Dim PosOldIndex As Integer = dgInv.SelectedRows(0).Index
            For index As Integer = dgInv.Rows.Count - 1 To 0 Step -1
                If dgInv.Rows(index).Index < PosOldIndex Then
                    dgInv.Rows.RemoveAt(index)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Mirror of mnuFirstLine_Click: removes every grid row below the first selected one, walking
    ''' backwards.
    ''' </summary>
    Private Sub mnuLastLine_Click(sender As Object, e As EventArgs) Handles mnuLastLine.Click

        If dgInv.SelectedRows.Count > 0 Then
            Dim PosOldIndex As Integer = dgInv.SelectedRows(0).Index
            For index As Integer = dgInv.Rows.Count - 1 To 0 Step -1
                If dgInv.Rows(index).Index > PosOldIndex Then
                    dgInv.Rows.RemoveAt(index)
                End If
            Next

        End If
    End Sub

    Private Sub mnuUncutLines_Click(sender As Object, e As EventArgs) Handles mnuUncutLines.Click
        For Each r As DataRow In m_Inventar.Rows
            ' Rows hidden by mnuFirstLine or mnuLastLine are in the Deleted state, and
            ' RejectChanges brings them back. An earlier AcceptChanges of the whole table, for
            ' example from a delete, removes such rows for good, and they can then no longer be
            ' restored here.
            If r.RowState = DataRowState.Deleted Then
                r.RejectChanges()
            End If
        Next
        ' Accepting afterwards commits every other pending change in the table as well.
        m_Inventar.AcceptChanges()
    End Sub
#End Region

#Region "import"
    ''' <summary>
    ''' Copies each row of T_UM_INVENTAR_KUNST into T_KU_INVENTAR, mapping source columns to target
    ''' columns one by one. An insert that throws stops the loop; rows inserted before it stay, and
    ''' the error message is shown.
    ''' </summary>
    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click
        Try
            Dim sql As String = ""

            sql = "select  * from T_UM_INVENTAR_KUNST where INVNR like 'K20/68/1/82%'"
            sql = "select  * from T_UM_INVENTAR_KUNST"

            Dim dt As DataTable = m_datasource.RunQuery(sql)


            For Each row As DataRow In dt.Rows


                Dim iup As New InsertUpateManager(m_datasource, "T_KU_INVENTAR")

                iup.AddDataParameter("anlage", row("anlkl").ToString)


                ' An eight-character value in year, month, day order is rewritten as
                ' day.month.year; other lengths leave datumaktivierung unset.
                If (row("aktiv").ToString <> String.Empty) AndAlso row("aktiv").ToString.Length = 8 Then
                    Dim datum As String = row("aktiv").ToString.Substring(6, 2) & "." & row("aktiv").ToString.Substring(4, 2) & "." & row("aktiv").ToString.Substring(0, 4)

                    iup.AddDataParameter("datumaktivierung", datum)

                End If
                ' art takes the description found for the ord42 code in T_UM_KUNST_ORD42, or the
                ' raw code when there is no match.
                Dim sqlOrd42 As String = "select * from T_UM_KUNST_ORD42 where ord42='" & row("ord42").ToString.Replace("'", "''") & "'"
                Dim dt2 As DataTable = m_datasource.RunQuery(sqlOrd42)
                If dt2.Rows.Count > 0 Then
                    iup.AddDataParameter("art", dt2.Rows(0)("ord42_bezeichnung").ToString)
                Else
                    iup.AddDataParameter("art", row("ord42").ToString)
                End If

                iup.AddDataParameter("Lieferant", row("Liefe").ToString)
                iup.AddDataParameter("abmessung", row("typbz").ToString)
                iup.AddDataParameter("inventarnr", row("invnr").ToString)
                iup.AddDataParameter("bezeichnung", row("txt50").ToString)
                iup.AddDataParameter("kostenstelle", row("kostl").ToString)
                iup.AddDataParameter("saport", row("stort").ToString)
                iup.AddDataParameter("raumnr", row("raumn").ToString)
                ' Math.Round rounds midpoints to even by default, so 0.125 becomes 0.12. A row
                ' without a value leaves wert_ansch empty.
                If Not IsDBNull(row("kansw01")) Then iup.AddDataParameter("wert_ansch", Math.Round(row("kansw01"), 2))
                iup.AddDataParameter("rkv_id", row("rkvid").ToString)
                iup.AddDataParameter("bemerkung", row("bemerkungen").ToString)

                iup.AddDataParameter("kuenstler", row("herst").ToString)
                iup.AddDataParameter("pnr", row("ipa_pnr").ToString)
                ' One insert for each source row, with no check for existing inventory numbers.
                iup.PerformInsert()
            Next

            MsgBox("import erfolgreich")

        Catch ex As Exception
            MsgBox("Fehler beim Import " & ex.Message)

        End Try


    End Sub
#End Region

    Private Sub dgInv_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgInv.CellValidating

    End Sub

    ''' <summary>
    ''' Cancels grid data errors without throwing, so bad cell values raise neither a dialog nor an
    ''' exception.
    ''' </summary>
    Private Sub dgInv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgInv.DataError
        e.Cancel = True
        e.ThrowException = False

    End Sub

    Private Sub dgInv_Sorted(sender As Object, e As EventArgs) Handles dgInv.Sorted

    End Sub

    ''' <summary>
    ''' Sorts by the zero-padded inventory column, so 9 sorts before 10 when ascending. The grid may
    ''' be bound to a DataView from a filtered FillList or to the table itself, so both cases are
    ''' handled. The first click sorts descending and the next ascending.
    ''' </summary>
    Private Sub dgInv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgInv.ColumnHeaderMouseClick
        If dgInv.Columns(e.ColumnIndex).Name = "colInventarnr" Then
            Dim view As DataView
            If dgInv.DataSource.GetType.ToString = "System.Data.DataView" Then
                view = dgInv.DataSource
            Else
                view = CType(dgInv.DataSource, DataTable).DefaultView
            End If


            If m_sort = "" Then
                view.Sort = "inventarGefuellt desc"
                m_sort = "desc"
            Else
                view.Sort = "inventarGefuellt asc"
                m_sort = ""
            End If

        End If
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        LoadData()
    End Sub

    ''' <summary>
    ''' A cost-centre change reloads from the database with the new filter; the text filter is not
    ''' applied again.
    ''' </summary>
    Private Sub cmbKostenstellen_SelectedIndexChanged(sender As Object, e As EventArgs)
        LoadData()
    End Sub
End Class
