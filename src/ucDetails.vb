' Shows one inventory record (a row of T_KU_INVENTAR) in a WinForms control, lets the user edit
' it, and saves it back with a parameterized INSERT or UPDATE. The constructor collects the
' Tag-bound TextBoxes and ComboBoxes into m_BoundControls, fills the lookup combos and applies the
' security policy. SelectRow copies a DataRow into those controls, and the TextChanged and
' SelectedValueChanged handlers write edits back into m_Row after opening an edit with
' BeginRowEdit. m_EnableEvents is shared state that turns off this write-back while the control
' fills its own fields. Picture previews are loaded on a BackgroundWorker that OpenDocument
' cancels and restarts on every record change, with images handed to the UI thread through Invoke.
Imports CefSharpBrowserControls
Imports ISH
Imports ISH.BLL
Imports System.IO
Imports System.Data.Common
Imports ISH.ISH2DEngine.ISHGraphObjects
Imports ISH.BLL.Documents
Imports System.Threading
Imports ISH.LogHandler
Imports DocServerLib
Imports ISH.BLL.LROOE

''' <summary>
''' ParentForm is the hosting form: in new mode a successful save closes it with DialogResult OK,
''' and Cancel closes it with DialogResult Cancel.
''' </summary>
Public Class ucDetails

    ''' <summary>
    ''' Source for every lookup query, room lookup, save statement and document query, and it is
    ''' passed on to the selection dialogs.
    ''' </summary>
    Private m_ds As ISH.XMLStructure.ISHDataSource
    ''' <summary>
    ''' Speichert für jedes Control welches DB Feld es beinhaltet z.B. txtName -> Name, die Objekt Id wird nicht erfasst
    ''' Gefüllt wird die Liste über den Tag text in der designeransicht
    ''' </summary>
    ''' <remarks></remarks>
    Private m_BoundControls As New Dictionary(Of String, Control)
    ''' <summary>
    ''' While False, the write-back handlers leave m_Row alone, and SelectRow ignores calls made
    ''' during its own run, including the save it may trigger.
    ''' </summary>
    Private m_EnableEvents As Boolean = True
    ''' <summary>
    ''' The record on display, or Nothing when none is selected; the handlers that check it do
    ''' nothing without a record.
    ''' </summary>
    Private m_Row As DataRow
    ''' <summary>
    ''' AllowWrite decides whether Save and the room and image buttons are available; GroupLevel is
    ''' compared against 100 and 200 further down.
    ''' </summary>
    Private m_SecPol As LROOESecurityPolicy
    ''' <summary>
    ''' True when a new record is being created: Save inserts instead of updating, and txtInventarNr
    ''' and txtBezeichnung become required fields.
    ''' </summary>
    Private m_ModeNew As Boolean = False
    Private m_PlugInManager As ISH.PlugInLib.PlugInManager
    Private m_Browser As CefSharpBrowserControls.CefSharpBrowserWinForms
    ''' <summary>
    ''' Loads the preview images off the UI thread; OpenDocument is the only place in this control
    ''' that starts it.
    ''' </summary>
    Private m_bg As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Exposes cmdSave to the hosting form.
    ''' </summary>
    Public ReadOnly Property OKButton As Button
        Get
            Return cmdSave
        End Get
    End Property

    Public ReadOnly Property CancelButton As Button
        Get
            Return cmdCancel
        End Get
    End Property
    ''' <summary>
    ''' Returns m_Row, which in new mode is the template row that the user's edits fill in.
    ''' </summary>
    Public ReadOnly Property NewRow As DataRow
        Get
            Return m_Row
        End Get
    End Property

    ''' <summary>
    ''' Event wiring and data source assignment must come before InitFields and FillCombos, because
    ''' the fill methods query m_ds.
    ''' </summary>
    Public Sub New(ds As ISH.XMLStructure.ISHDataSource, SecPol As LROOESecurityPolicy, ModeNew As Boolean, RowTemplate As DataRow, PluginManager As ISH.PlugInLib.PlugInManager)

        ' Dieser Aufruf ist für den Designer erforderlich.
        Me.InitializeComponent()

        ' CancelAsync throws InvalidOperationException unless WorkerSupportsCancellation is True,
        ' and OpenDocument calls it while a load is running.
        m_bg.WorkerReportsProgress = True
        m_bg.WorkerSupportsCancellation = True

        AddHandler Me.m_bg.DoWork, AddressOf DocumentOpenAsync
        AddHandler m_bg.RunWorkerCompleted, AddressOf DocumentOpenCompleted
        AddHandler m_bg.ProgressChanged, AddressOf DocumentReportProgress

        m_ds = ds
        m_SecPol = SecPol
        m_PlugInManager = PluginManager


        ' Run on the whole control tree, so m_BoundControls is complete before any row is shown.
        InitFields(Me)
        FillCombos()
        ' Image buttons need both write permission and a group level of 200 or lower; with write
        ' permission, level 150 sees them and level 250 does not.
        cmdSetRoom.Visible = m_SecPol.AllowWrite
        dtAktivierung.Visible = m_SecPol.AllowWrite
        cmdNewImage.Visible = (m_SecPol.AllowWrite And m_SecPol.GroupLevel <= 200)
        cmdDeleteImage.Visible = (m_SecPol.AllowWrite And m_SecPol.GroupLevel <= 200)
        FillSAPStandort()
        m_ModeNew = ModeNew
        ' In new mode the template row becomes m_Row directly instead of going through SelectRow,
        ' so the fields keep their designer contents and edits go into the template.
        If ModeNew Then
            Me.TabControl1.TabPages.Remove(Me.tpImage)
            m_Row = RowTemplate
            txtInventarNr.ReadOnly = False
            txtInventarNr.BackColor = Color.LightGreen
            txtBezeichnung.BackColor = Color.LightGreen
            cmdCancel.Visible = True

        End If

        ' The browser is created in code and placed on TabPage1; SelectRow writes the Bemerkung
        ' text into it.
        m_Browser = New CefSharpBrowserWinForms()
        Me.TabPage1.Controls.Add(m_Browser)
        ' Runs after the new-mode block, so for a group level above 100 it sets txtInventarNr back
        ' to read-only, even in new mode.
        LoadBerechtigung()
    End Sub
    ''' <summary>
    ''' Depth-first: the children of a container are registered before the container itself is
    ''' tested. The key is the lowercased Tag, so "Name" and "name" map to the same column, and the
    ''' first control found with a given tag wins. A missing Tag compares equal to an empty string
    ''' here, so untagged controls are skipped.
    ''' </summary>
    Private Sub InitFields(ctrl As Control)

        For Each c As Control In ctrl.Controls
            If c.Controls.Count > 0 Then InitFields(c)

            If TypeOf (c) Is TextBox OrElse TypeOf (c) Is ComboBox Then
                If c.Tag <> String.Empty AndAlso Not m_BoundControls.ContainsKey(c.Tag.ToString.ToLower) Then
                    m_BoundControls.Add(c.Tag.ToString.ToLower, c)
                End If
            End If

        Next

    End Sub

    Private Sub FillCombos()
        ' All fills share one Try, so a failing query also skips the combos filled after it; the
        ' error is shown.
        Try

            Dim sql As String = String.Empty
            ' The value is a composite key of property id, a hyphen and object id (property "A1"
            ' with object "07" gives "A1-07"), shown as "wirtschaftskoerper, bez".
            sql = "select obj.liegid + '-' + obj.objid as objid , lieg.wirtschaftskoerper + ', ' + obj.bez as objekt from t_liegenschaft as lieg" & vbCrLf
            sql += "inner join t_objekt as obj on lieg.liegid = obj.liegid" & vbCrLf
            sql += "order by wirtschaftskoerper,bez" & vbCrLf

            Dim objdtb As DataTable = m_ds.RunQuery(sql)
            Dim dr As DataRow
            ' Above group level 100, each location is checked against the inherited policy for its
            ' composite id. The loop runs from the last row down, so RemoveAt never shifts rows
            ' that are still to be visited. Level 100 and below see every location.
            If m_SecPol.GroupLevel > 100 Then
                For i As Integer = objdtb.Rows.Count - 1 To 0 Step -1
                    dr = objdtb.Rows(i)
                    Dim secpol As LROOESecurityPolicy = LROOESecurityProvider.GetInheritedSecPolicyProjectDependend("Kunstgutermanagement", dr("objid").ToString)
                    If Not secpol.AllowRead Then
                        objdtb.Rows.RemoveAt(i)
                    End If

                Next
            End If
            ' Placeholder at index 0 with an empty value: selecting "" means no location, which
            ' SelectRow and cmdDeleteStandort rely on.
            dr = objdtb.NewRow
            dr("objid") = ""
            dr("objekt") = "kein Standort zugewiesen!"
            objdtb.Rows.InsertAt(dr, 0)
            cmbStandort.DisplayMember = "objekt"
            cmbStandort.ValueMember = "objid"
            cmbStandort.DataSource = objdtb

            FillArt()
            FillKategorie()
            FillSujet()
            FillZustand()

            FillVergleichsobjekt()

            ' Cost centres are shown as "ID - name" and bound by ID, with an empty-ID placeholder
            ' first, in the same way as the location list.
            objdtb = m_ds.RunQuery("SELECT t_kosten.*, ID + ' - ' + name AS KOSTNAME from t_kosten order by [name]")
            dr = objdtb.NewRow
            dr("ID") = ""
            dr("KOSTNAME") = "keine Kostenstelle zugewiesen!"
            objdtb.Rows.InsertAt(dr, 0)
            cmbKost.DisplayMember = "KOSTNAME"
            cmbKost.ValueMember = "id"
            cmbKost.DataSource = objdtb

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Befüllen der Auswahllisten " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Art is a free-text combo filled with the distinct values already in use. The DataView drops
    ''' empty entries and sorts them. Items are cleared first so the refill after a save adds no
    ''' duplicates, and any query error leaves the list empty without a message.
    ''' </summary>
    Private Sub FillArt()
        Try
            Dim objdtb As DataTable = m_ds.RunQuery("SELECT DISTINCT ART FROM T_KU_INVENTAR")
            Dim objdtv As New System.Data.DataView(objdtb, "Len(ART)>0", "ART", DataViewRowState.CurrentRows)
            Dim dr As DataRowView

            cmbArt.Items.Clear()
            For Each dr In objdtv
                cmbArt.Items.Add(dr("ART"))
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as FillArt, but the empty values are filtered in SQL and no sort order is set.
    ''' </summary>
    Private Sub FillKategorie()
        Try
            Dim objdtb As DataTable = m_ds.RunQuery("SELECT DISTINCT Kategorie FROM T_KU_INVENTAR where len(kategorie) >0")
            Dim objdtv As New System.Data.DataView(objdtb)
            Dim dr As DataRowView
            cmbKategorie.Items.Clear()
            For Each dr In objdtv
                cmbKategorie.Items.Add(dr("Kategorie"))
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Distinct non-empty sujet values used so far, offered as suggestions.
    ''' </summary>
    Private Sub FillSujet()
        Try
            Dim objdtb As DataTable = m_ds.RunQuery("SELECT DISTINCT sujet FROM T_KU_INVENTAR where len(sujet) >0")
            Dim objdtv As New System.Data.DataView(objdtb)
            Dim dr As DataRowView
            cmbSujet.Items.Clear()
            For Each dr In objdtv
                cmbSujet.Items.Add(dr("sujet"))
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Distinct non-empty condition values used so far, offered as suggestions.
    ''' </summary>
    Private Sub FillZustand()
        Try
            Dim objdtb As DataTable = m_ds.RunQuery("SELECT DISTINCT zustand FROM T_KU_INVENTAR where len(zustand) >0")
            Dim objdtv As New System.Data.DataView(objdtb)
            Dim dr As DataRowView
            cmbZustand.Items.Clear()
            For Each dr In objdtv
                cmbZustand.Items.Add(dr("zustand"))
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Data-bound SAP location list: the value is standort and the display is "bezeichnung
    ''' (standort)", e.g. "Lager (S01)". There is no placeholder row.
    ''' </summary>
    Private Sub FillSAPStandort()
        Try
            Dim objdtb As DataTable = m_ds.RunQuery("SELECT standort,bezeichnung + ' (' + standort + ')' as standort_name FROM T_UM_STANDORTE order by bezeichnung")
            cmbSAPStandort.DisplayMember = "standort_name"
            cmbSAPStandort.ValueMember = "standort"
            cmbSAPStandort.DataSource = objdtb
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Distinct comparison objects in alphabetical order. Empty values are not filtered here.
    ''' </summary>
    Private Sub FillVergleichsobjekt()
        Try
            Dim objdtb As DataTable = m_ds.RunQuery("SELECT distinct Vergleichsobjekt from T_KU_INVENTAR order by Vergleichsobjekt")
            Dim objdtv As New System.Data.DataView(objdtb)
            Dim dr As DataRowView
            cmbVerobj.Items.Clear()
            For Each dr In objdtv
                cmbVerobj.Items.Add(dr("Vergleichsobjekt"))
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only group level 100 or lower may edit the inventory number.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            If m_SecPol.GroupLevel <= 100 Then
                txtInventarNr.ReadOnly = False
            Else
                txtInventarNr.ReadOnly = True
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler bei der Berechtigung " & vbCrLf & ex.Message, ex)
        End Try
    End Sub
    Public Sub SelectRow(dr As DataRow)
        If m_EnableEvents = True Then
            Try

                ' Turned off before the fields are filled, so that filling them does not count as
                ' an edit: no write-back into the newly selected row and no Save button.
                m_EnableEvents = False
                ' An edit begun by BeginRowEdit leaves the row Unchanged until EndEdit, so a pending
                ' edit also asks when another record is selected.
                If Not m_Row Is Nothing AndAlso (m_Row.RowState <> DataRowState.Unchanged OrElse (dr IsNot Nothing AndAlso m_Row.HasVersion(DataRowVersion.Proposed))) Then
                    ' Yes runs cmdSave_Click, which still validates first and may save nothing. No
                    ' leaves the changes pending in the old row; they are neither rejected nor
                    ' cancelled.
                    If MsgBox("Sie haben Daten verändert die noch nicht gespeichert wurden! Wollen Sie die Daten jetzt speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Speichern...") = MsgBoxResult.Yes Then
                        cmdSave_Click(Me, Nothing)
                    End If
                End If

                ' txtMitarbeiter has no Tag, so it is emptied here rather than with the bound fields.
                txtMitarbeiter.Text = ""
                ' Nothing clears every bound field, and SelectedValue "" picks the placeholder
                ' entry in the data-bound combos.
                If dr Is Nothing Then
                    m_Row = Nothing
                    Dim c As Control
                    For Each c In m_BoundControls.Values
                        c.Text = ""
                        If TypeOf (c) Is ComboBox Then
                            CType(c, ComboBox).SelectedValue = ""
                        End If
                    Next

                    ImagePreviewNothing()
                    lblNoImFound.Visible = False

                    ' Without a record there is nothing to edit, so the room picker and all tabs
                    ' are disabled.
                    cmdRoomSelect.Enabled = False
                    TabControl1.Enabled = False
                Else
                    m_Row = dr
                    TabControl1.Enabled = True

                    Dim dc As DataColumn
                    ' Only columns that have a control with a matching Tag are shown. For
                    ' data-bound combos a DBNull becomes "", which selects the placeholder; a null
                    ' RKV_ID therefore displays "kein Standort zugewiesen!". Unbound combos get
                    ' the value as text.
                    For Each dc In dr.Table.Columns
                        If m_BoundControls.ContainsKey(dc.ColumnName.ToLower) Then
                            Dim c As Control = m_BoundControls.Item(dc.ColumnName.ToLower)
                            If TypeOf (c) Is TextBox Then
                                c.Text = dr(dc.ColumnName).ToString
                            ElseIf TypeOf (c) Is ComboBox Then
                                With CType(c, ComboBox)
                                    If Not .DataSource Is Nothing Then
                                        .SelectedValue = IIf(IsDBNull(dr(dc.ColumnName)), "", dr(dc.ColumnName))
                                    Else
                                        .Text = IIf(IsDBNull(dr(dc.ColumnName)), "", dr(dc.ColumnName))
                                    End If
                                End With
                            End If
                        End If
                    Next
                    ' HTML-encoded so the note is shown as literal text; "<b>" in the note appears
                    ' as the characters "<b>", not as bold.
                    m_Browser.DocumentText = System.Net.WebUtility.HtmlEncode(dr("Bemerkung").ToString)

                    ' Needs m_Row set first; the worker is handed m_Row("inventarnr").
                    OpenDocument()

                    ' The room id is turned into a readable label through GetRaumBez, but only
                    ' when the id is non-empty.
                    If dr("raum_id").ToString <> String.Empty Then
                        txtRaumId.Text = GetRaumBez(dr("raum_id").ToString)
                    End If
                    ' The trailing ";" matches the semicolon-separated number list that the
                    ' FIPASelect dialog also works with in cmdSelectMitarbeiter.
                    If IsNumeric(dr("pnr").ToString) Then
                        txtMitarbeiter.Text = BLL.Forms.FIPASelect.PNRs2Names(dr("pnr") & ";", m_ds)
                    End If
                End If
                ' A freshly loaded record has no edits yet. Errors in this block are swallowed,
                ' and events are turned back on after the Try, so even a failed load does not
                ' leave them off.
                cmdSave.Enabled = False
            Catch ex As Exception

            End Try
            m_EnableEvents = True
        End If
    End Sub
    ''' <summary>
    ''' Setting the room from the plan works only when exactly one graph element is selected, its
    ''' GewerkID is 49, and the user may write.
    ''' </summary>
    Public Sub SelectedGraphElementsChanged(Elements As ISH.ISHCollections.ISHHashArrayList)
        If Elements.Count() = 1 Then
            If CType(Elements.Item(0), ISH.ISH2DEngine.ISHGraphObjects.ISHGBase).GewerkID() = 49 Then
                cmdSetRoom.Enabled = m_SecPol.AllowWrite
            Else
                cmdSetRoom.Enabled = False
            End If
        Else
            cmdSetRoom.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Checks the text against the column named by the Tag through CheckData; a non-empty message
    ''' cancels validation, so focus stays and ValidateChildren in cmdSave_Click fails. In new mode
    ''' the inventory number and the name must not be empty.
    ''' </summary>
    Private Sub txt_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtAnlage.Validating, txtUNr.Validating, txtDatumAktivierung.Validating, txtBezeichnung.Validating, txtAbmessung.Validating, txtZuschlag.Validating, txtSchaetzwert.Validating, txtAngebot.Validating, txtTextDatierung.Validating, txtDatumDatierung.Validating, txtVersicherung.Validating, txtWertAnsch.Validating, txtWertAfA.Validating, txtBuchwert.Validating, txtKommentar.Validating, txtPapierformat.Validating, txtGerahmt.Validating, txtPublikation.Validating, tbDatumAngebot.Validating, tbDatumVW.Validating, txtRaumId.Validating, txtInventarNr.Validating, txtKuenstler.Validating
        If TypeOf (sender) Is Control Then
            Dim ctrl As System.Windows.Forms.Control = CType(sender, Control)

            If m_BoundControls.ContainsKey(ctrl.Tag.ToString.ToLower) Then
                ' DataColumnCollection.Contains ignores case, matching the lowercased keys in
                ' m_BoundControls.
                If Not m_Row Is Nothing AndAlso m_Row.Table.Columns.Contains(ctrl.Tag) Then
                    Dim err As String = CheckData(ctrl.Text, m_Row.Table.Columns(ctrl.Tag))
                    errPro.SetError(sender, err)
                    e.Cancel = (err <> String.Empty)
                End If
            End If
            If m_ModeNew Then
                If ctrl.Name = txtInventarNr.Name OrElse ctrl.Name = txtBezeichnung.Name Then
                    If ctrl.Text = String.Empty Then
                        errPro.SetError(ctrl, "Feld muß ausgefüllt werden!")
                        e.Cancel = True
                        Exit Sub
                    Else
                        errPro.SetError(ctrl, String.Empty)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmb_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmbStandort.Validating
        If TypeOf (sender) Is Control Then
            Dim ctrl As System.Windows.Forms.Control = CType(sender, Control)

            If m_BoundControls.ContainsKey(ctrl.Tag.ToString.ToLower) Then
                Dim s As ComboBox = CType(sender, ComboBox)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when the value fits the column, otherwise a German message for the error
    ''' provider. Only String, Integer and Double columns are checked; any other type, Boolean
    ''' included, passes.
    ''' </summary>
    Private Function CheckData(Value As String, dc As DataColumn) As String
        'Gültigkeit bezogen auf die Spalten definition
        'z.B. lenght und Datentye, Not Null aber nicht auf DB constraint eingehen
        Try

            ' An empty entry in a nullable column passes before any type check, so an empty
            ' Integer field is accepted when AllowDBNull is True. In a non-nullable Integer
            ' column, "" fails Integer.Parse.
            If dc.AllowDBNull = True AndAlso Value = String.Empty Then
                Return String.Empty
            End If

            Dim t As String = dc.DataType.FullName
            Select Case t
                Case GetType(String).FullName
                    Try
                        ' MaxLength -1 means unlimited; with MaxLength 50, a 51-character entry
                        ' returns "Eingabe zu lang.".
                        If Value.Length > dc.MaxLength AndAlso dc.MaxLength > -1 Then
                            Return "Eingabe zu lang."
                        End If
                    Catch ex As Exception

                    End Try
                Case GetType(Integer).FullName
                    Try
                        ' Integer.Parse and Double.Parse use the current culture, so the accepted
                        ' decimal and group separators follow the user's settings.
                        Integer.Parse(Value)
                    Catch ex As Exception
                        Return "Eingabe ist keine gültige Zahl!"
                    End Try
                Case GetType(Double).FullName
                    Try
                        Double.Parse(Value)
                    Catch ex As Exception
                        Return "Eingabe ist keine gültige Kommazahl!"
                    End Try
                Case GetType(Boolean).FullName

            End Select
        Catch ex As Exception

        End Try

        Return String.Empty
    End Function

    ''' <summary>
    ''' In a data-bound list, typed text that matches no item leaves SelectedValue Nothing, so focus
    ''' is pulled back and an error is shown. The placeholder's value is "" rather than Nothing, so
    ''' choosing it passes.
    ''' </summary>
    Private Sub cmbKost_Leave(sender As Object, e As System.EventArgs) Handles cmbKost.Leave
        If cmbKost.DataSource IsNot Nothing AndAlso cmbKost.SelectedValue Is Nothing Then
            cmbKost.Focus()
            errPro.SetError(sender, "Bitte eine gültige Kostenstelle eingeben!")
        Else
            errPro.SetError(sender, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cmbKost_Leave, applied to cmbVerobj, and only while it has a DataSource.
    ''' </summary>
    Private Sub cmbVerobj_Leave(sender As Object, e As System.EventArgs) Handles cmbVerobj.Leave
        If cmbVerobj.DataSource IsNot Nothing AndAlso cmbVerobj.SelectedValue Is Nothing Then
            cmbVerobj.Focus()
            errPro.SetError(sender, "Bitte ein gültiges Vergleichsobjekt eingeben!")
        Else
            errPro.SetError(sender, String.Empty)
        End If
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles cmbArt.TextChanged, cmbKost.TextChanged, cmbSAPStandort.TextChanged, cmbVerobj.TextChanged,
                                                                          txtAnlage.TextChanged, txtAngebot.TextChanged, txtBezeichnung.TextChanged,
                                                                          txtDatumDatierung.TextChanged, txtDatumAktivierung.TextChanged, txtGerahmt.TextChanged,
                                                                          txtInventarNr.TextChanged, txtKommentar.TextChanged, txtKuenstler.TextChanged,
                                                                          txtPapierformat.TextChanged, txtPublikation.TextChanged, txtRaumId.TextChanged,
                                                                          txtSchaetzwert.TextChanged, txtTextDatierung.TextChanged, txtZuschlag.TextChanged,
                                                                          txtWertAnsch.TextChanged, txtWertAfA.TextChanged, txtVersicherung.TextChanged,
                                                                          txtUNr.TextChanged, tbDatumAngebot.TextChanged, tbDatumVW.TextChanged, tbVerkehrswert.TextChanged,
                                                                          txtBuchwert.TextChanged, txtAbmessung.TextChanged,
                                                                          tbBemerkung.TextChanged, tbraumnr.TextChanged, tbHersteller.TextChanged, tbLieferant.TextChanged, cmbStandort.TextChanged,
                                                                          cmbKategorie.TextChanged, cmbSujet.TextChanged, cmbZustand.TextChanged, txtMitarbeiter.TextChanged
        ' With write permission, Save is enabled before the Tag is looked up, so a change in any
        ' listed control enables it, whether or not that control is bound to a column.
        Try
            If m_EnableEvents AndAlso m_SecPol.AllowWrite Then
                cmdSave.Enabled = True
                Dim c As Control = CType(sender, Control)
                Dim s As String = c.Tag.ToString.ToLower

                If m_BoundControls.ContainsKey(s) AndAlso Not m_Row Is Nothing Then
                    ' Opens an edit before the first change, so SelectRow can detect pending edits
                    ' through the Proposed version.
                    BeginRowEdit()
                    If s = "kostenstelle" Then
                        ' The cost-centre column gets the selected ID, not the "ID - name" display
                        ' text.
                        m_Row(s) = cmbKost.SelectedValue
                    ElseIf s = "Vergleichsobjekt" Then
                        m_Row(s) = cmbVerobj.SelectedValue
                    Else
                        ' If the column type cannot take the text, the assignment throws, the
                        ' Catch below swallows it, and the column keeps its old value;
                        ' txt_Validating reports such input when focus leaves.
                        m_Row(s) = c.Text
                    End If

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#Region "Speichern"
    ''' <summary>
    ''' ValidateChildren raises Validating on every child control; if any handler cancels, nothing
    ''' is written.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Me.ValidateChildren Then
            Try
                If m_ModeNew Then
                    Dim sql As String = "INSERT INTO T_KU_INVENTAR "

                    Dim SQLFields As String = ""
                    Dim SQLValue As String = ""
                    Dim lstParam As New List(Of DbParameter)

                    ' Auto-increment columns, prefixed lookup columns and the two named columns
                    ' are left out. With Id (auto), InventarNr and Bezeichnung, the statement is
                    ' "INSERT INTO T_KU_INVENTAR (InventarNr,Bezeichnung) VALUES
                    ' (@InventarNr,@Bezeichnung)".
                    For Each dc As DataColumn In m_Row.Table.Columns

                        If dc.AutoIncrement Then Continue For
                        If dc.Prefix <> String.Empty Then Continue For 'Lookuptable felder
                        If dc.ColumnName.ToLower = "inventargefuellt" Then Continue For
                        If dc.ColumnName.ToLower = "imgaviable" Then Continue For

                        SQLFields &= dc.ColumnName & ","
                        SQLValue &= "@" & dc.ColumnName & ","
                        lstParam.Add(m_ds.GetNewParameter(dc.ColumnName, m_Row(dc.ColumnName)))

                    Next

                    sql &= "(" & SQLFields.TrimEnd(",") & ") VALUES (" & SQLValue.TrimEnd(",") & ")"
                    m_ds.ExcecuteNonQuery(sql, lstParam.ToArray)
                    ' EndEdit followed by AcceptChanges marks the row Unchanged, so no later
                    ' SelectRow asks to save it again.
                    m_Row.EndEdit()
                    m_Row.AcceptChanges()
                    MsgBox("Kunstgegenstand wurde erfolgreich angelegt!", MsgBoxStyle.Information, "Speichern...")
                    Me.ParentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                    If ParentForm IsNot Nothing Then
                        ParentForm.Close()
                    End If

                Else
                    ' Unlike the insert, unique columns are skipped too. The key goes in a
                    ' separate parameter named where_id so it cannot clash with a column parameter
                    ' called @id.
                    Dim sql As String = "UPDATE T_KU_INVENTAR SET "
                    Dim lstParam As New List(Of DbParameter)
                    For Each dc As DataColumn In m_Row.Table.Columns
                        If dc.Unique Then Continue For
                        If dc.AutoIncrement Then Continue For
                        If dc.Prefix <> String.Empty Then Continue For 'Lookuptable felder
                        If dc.ColumnName.ToLower = "inventargefuellt" Then Continue For
                        If dc.ColumnName.ToLower = "imgaviable" Then Continue For
                        sql &= " " & dc.ColumnName & "=@" & dc.ColumnName & " , "
                        lstParam.Add(m_ds.GetNewParameter(dc.ColumnName, m_Row(dc.ColumnName)))
                    Next
                    ' Each SET part ends in " , ". Trim removes the final space, so TrimEnd can
                    ' then remove the trailing comma, e.g. "... Bezeichnung=@Bezeichnung" followed
                    ' by " WHERE id=@where_id".
                    sql = sql.Trim.TrimEnd(",")
                    sql &= " WHERE id=@where_id"
                    lstParam.Add(m_ds.GetNewParameter("where_id", m_Row("Id")))
                    m_ds.ExcecuteNonQuery(sql, lstParam.ToArray)
                    MsgBox("Daten wurden erfolgreich gespeichert!", MsgBoxStyle.Information, "Speichern...")
                    ' Events go back to their state before the commit, so a save asked for by
                    ' SelectRow leaves them off while SelectRow loads the next record.
                    Dim EnableEvents As Boolean = m_EnableEvents
                    m_EnableEvents = False
                    m_Row.EndEdit()
                    m_Row.AcceptChanges()
                    m_EnableEvents = EnableEvents
                    ' Only the Art and Kategorie suggestion lists are reloaded, so values new to
                    ' those two columns show up.
                    FillArt()
                    FillKategorie()
                    cmdSave.Enabled = False
                End If

            Catch ex As Exception
                ' After a failure the row keeps its pending edits and Save stays enabled, so the
                ' user can try again.
                MsgBox("Fehler beim Speichern der Daten!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Fehler...")
            End Try
        End If
    End Sub
#End Region

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Cancel on the hosting form tells the caller that nothing was created.
        Me.ParentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ParentForm.Close()
    End Sub

    Private Sub cmdSelectStandort_Click(sender As Object, e As EventArgs) Handles cmdSelectStandort.Click
        Dim objFrm As New FObjektSelect(m_ds, m_SecPol)
        If objFrm.ShowDialog = DialogResult.OK Then
            ' Setting SelectedValue runs cmbStandort_SelectedValueChanged, which writes the
            ' location into m_Row.
            cmbStandort.SelectedValue = objFrm.ObjektId
        End If

    End Sub

    Private Sub cmbStandort_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbStandort.SelectedValueChanged
        ' Appending "" turns a Nothing value into "", so both Nothing and the placeholder disable
        ' the room picker.
        cmdRoomSelect.Enabled = cmbStandort.SelectedValue & "" <> ""
        If m_EnableEvents AndAlso Not m_Row Is Nothing Then
            BeginRowEdit()
            ' RKV_ID gets the composite "liegid-objid" value, and Objekt_bez gets the displayed
            ' "wirtschaftskoerper, bez" text.
            m_Row("RKV_ID") = Me.cmbStandort.SelectedValue
            m_Row("Objekt_bez") = Me.cmbStandort.Text
            ' A DropDownList combo need not raise TextChanged, so Save is enabled here as well.
            If m_SecPol.AllowWrite Then cmdSave.Enabled = True
        End If
    End Sub

    Private Sub cmdDeleteStandort_Click(sender As Object, e As EventArgs) Handles cmdDeleteStandort.Click
        ' The placeholder row clears RKV_ID and Objekt_bez through cmbStandort_SelectedValueChanged.
        cmbStandort.SelectedValue = ""
    End Sub

    Private Sub cmdRoomSelect_Click(sender As Object, e As EventArgs) Handles cmdRoomSelect.Click
        ' The room dialog is restricted to the currently selected location's id.
        Dim objFrm As New FSelectRoom(m_ds, cmbStandort.SelectedValue)
        If objFrm.ShowDialog = DialogResult.OK Then
            BeginRowEdit()
            txtRaumId.Text = objFrm.SelectedRoomBez
            m_Row("RAUM_ID") = objFrm.SelectedRoomId
            m_Row("RAUM_BEZ") = objFrm.SelectedRoomBez
        End If
    End Sub

    ''' <summary>
    ''' Stores empty strings rather than DBNull, so SelectRow later sees an empty raum_id and does
    ''' no lookup.
    ''' </summary>
    Private Sub cmdDeleteRoom_Click(sender As Object, e As EventArgs) Handles cmdDeleteRoom.Click
        BeginRowEdit()
        m_Row("RAUM_ID") = String.Empty
        m_Row("RAUM_BEZ") = String.Empty
        txtRaumId.Text = ""

    End Sub
    Private Sub cmdSetRoom_Click(sender As Object, e As EventArgs) Handles cmdSetRoom.Click
        Try
            ' Uses the first selected graph object; SelectedGraphElementsChanged enables this
            ' button only while exactly one matching element is selected.
            Dim raum As ISH2DEngine.ISHGraphObjects.ISHGBase = CType(ISH.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectedObjects(0), ISHGBase)
            BeginRowEdit()
            m_Row("RAUM_ID") = raum.RKVId
            txtRaumId.Text = GetRaumBez(raum.RKVId)
            ' With the checkbox set, every id in KUMain.SelectedKunst is updated in the database
            ' at once, with rkv_id set to the first 10 characters of the room id. The shown record
            ' itself changes only in m_Row and still needs Save.
            If chkAlleSelektierten.Checked = True Then
                For Each s As String In KUMain.SelectedKunst
                    Dim updsql As String = "update t_ku_inventar set raum_id=@raum_id, rkv_id=@rkv_id where id =@id"
                    m_ds.ExcecuteNonQuery(updsql, {m_ds.GetNewParameter("raum_id", raum.RKVId), m_ds.GetNewParameter("rkv_id", raum.RKVId.Substring(0, 10)), m_ds.GetNewParameter("id", s)})
                Next
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Setzen der Raumid " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdSelectMitarbeiter_Click(sender As Object, e As EventArgs) Handles cmdSelectMitarbeiter.Click
        Dim PNR As String = ""
        ' The number is preselected only when it is exactly seven digits, so "1234567" is passed
        ' as "1234567;" and "123" as just ";".
        If m_Row("pnr").ToString Like "#######" Then PNR = m_Row("pnr")
        Dim objFrm As New BLL.Forms.FIPASelect(PNR & ";", 1, m_ds, BLL.Forms.FIPASelect.FormContent.MitarbeiterBM, BLL.Forms.FIPASelect.FormInitialState.MitarbeiterSeletieren, BLL.Forms.FIPASelect.ExternalActions.ButtonsOKCancel)

        If objFrm.ShowDialog = DialogResult.OK Then
            ' The dialog returns a semicolon-separated list; trimming turns ";1234567;" into
            ' "1234567". The row is written directly, without BeginRowEdit.
            m_Row("pnr") = objFrm.PNRs.TrimEnd(";").TrimStart(";")
            txtMitarbeiter.Text = objFrm.Names
        End If
    End Sub

    Private Sub dtAktivierung_ValueChanged(sender As Object, e As EventArgs) Handles dtAktivierung.ValueChanged
        ' In the custom format, "/" is replaced by the current culture's date separator. The new
        ' text reaches the row through txt_TextChanged.
        txtDatumAktivierung.Text = dtAktivierung.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub txtDatumAktivierung_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDatumAktivierung.KeyDown
        ' The text is cleared first and DBNull assigned last, so DBNull replaces whatever the
        ' TextChanged handler wrote for the empty text.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            txtDatumAktivierung.Text = ""
            m_Row("DatumAktivierung") = System.DBNull.Value
        End If
    End Sub
    Private Sub dtpDatumVW_ValueChanged(sender As Object, e As EventArgs) Handles dtpDatumVW.ValueChanged
        ' Same route as dtAktivierung: the formatted date goes into the text box, and
        ' txt_TextChanged writes it to the row.
        tbDatumVW.Text = dtpDatumVW.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub tbDatumVW_KeyDown(sender As Object, e As KeyEventArgs) Handles tbDatumVW.KeyDown
        ' Clears the date to DBNull, using the same order as txtDatumAktivierung_KeyDown.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            tbDatumVW.Text = ""
            m_Row("Datum_Verkehrswert") = System.DBNull.Value
        End If
    End Sub
    Private Sub dtDatierung_ValueChanged(sender As Object, e As EventArgs) Handles dtDatierung.ValueChanged
        ' The picker only fills the text box; the row is updated through txt_TextChanged.
        txtDatumDatierung.Text = dtDatierung.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub txtDatumDatierung_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDatumDatierung.KeyDown
        ' Same clearing rule as the other date fields, for DatumDatierung.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            txtDatumDatierung.Text = ""
            m_Row("DatumDatierung") = System.DBNull.Value
        End If
    End Sub
    Private Sub dtpVergleich_ValueChanged(sender As Object, e As EventArgs) Handles dtpVergleich.ValueChanged
        ' Fills the offer date; tbDatumAngebot has no key handler for clearing it to DBNull.
        tbDatumAngebot.Text = dtpVergleich.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' BeginEdit is called only for Unchanged rows. Added or Modified rows take edits directly,
    ''' with no Proposed version held back until EndEdit.
    ''' </summary>
    Private Sub BeginRowEdit()
        If Not m_Row Is Nothing AndAlso m_Row.RowState = DataRowState.Unchanged Then
            m_Row.BeginEdit()
        End If
    End Sub

    ''' <summary>
    ''' Builds the label from tuersnr; if that is empty, raumbuchnummer; if both are empty, rkv_id.
    ''' With tuersnr "" and raumbuchnummer "R12", the result is "R12". Single quotes in the id are
    ''' doubled so it stays inside the SQL literal.
    ''' </summary>
    Private Function GetRaumBez(RaumId) As String
        Dim sql As String = "select " & vbCrLf
        sql &= "tuersnr + " & vbCrLf
        sql &= "case when len(tuersnr)=0 then raumbuchnummer else '' end + " & vbCrLf
        sql &= "case when len(tuersnr + raumbuchnummer)=0 then rkv_id else '' end as raumbez" & vbCrLf
        sql &= "from qrr_raum where rkv_id='" & Replace(RaumId & "", "'", "''") & "'"

        Dim rbez As Object = m_ds.GetValue(sql)

        ' A result equal to an empty string, Nothing included, gives the fallback message instead
        ' of a label.
        If rbez <> String.Empty Then
            Return CStr(rbez)
        Else
            Return "keine zugehörigen Rauminformationen gefunden!"
        End If

    End Function

    Private Sub cmdNewImage_Click(sender As Object, e As EventArgs) Handles cmdNewImage.Click
        Try
            'Kunstgegenstand hat keine Id, über die Inventarnr nehme ich mir den Dokumentenschlüssel
            'Hier muss die Kat ID 2075 verwendet werden, damit die Verlinkung geht
            'S_CATEGORY hat kein 'Anlage' in K_CATEGORYTBLID hinterlegt (4), T_KU_INVENTAR hat 2075
            Dim frmDoc As New BLL.LROOE.FDoc(m_ds, m_PlugInManager, KUMain.DOC_CAT, KUMain.Doc_WID, m_Row("inventarnr"), True)
            ' Adding links and the remove column are offered only with write permission;
            ' afterwards OpenDocument reloads the previews so added or removed images appear.
            frmDoc.ShowAddLink = m_SecPol.AllowWrite
            frmDoc.ShowEntfernenColumn = m_SecPol.AllowWrite
            frmDoc.UseDatabaseForDocuments = True
            frmDoc.ShowDialog()
            frmDoc.Dispose()
            OpenDocument()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim  " & vbCrLf & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdDeleteImage_Click(sender As Object, e As EventArgs) Handles cmdDeleteImage.Click
        Try
            If MsgBox("Dokument hat noch Verknüpfungen." & vbCrLf & "Wollen Sie die Verknüpfung löschen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' Deletes every document linked to the inventory number, not just the one on
                ' screen; rows with docid 0 or less are skipped.
                Dim dt As DataTable = GetDocumentIDByInventarnr(m_ds, m_Row("inventarnr"))
                For Each dr As DataRow In dt.Rows
                    Dim docid As Integer = dr("docid")
                    If (docid > 0) Then
                        ISH.BLL.FMDocuments.DeleteDocument(m_ds, docid)
                    End If
                Next
                ImagePreviewNothing()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim löschen des Bildes.", ex)
        End Try
    End Sub

    Private Sub lnkOpenImage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkOpenImage.LinkClicked
        ' Works only when the first preview holds an image, then opens every linked document, one
        ' per row.
        If (Not imgPreview1.Image Is Nothing) Then
            Dim dt As DataTable = GetDocumentIDByInventarnr(m_ds, m_Row("inventarnr"))
            For Each dr As DataRow In dt.Rows
                Documents.DocumentHelper.OpenDocument(dr("docid"), m_ds)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes the temporary file whose path is kept in lnkOpenImage.Tag; a failed delete, such as
    ''' on a locked file, is ignored.
    ''' </summary>
    Private Sub OnExternalImageClosed(sender As Object, e As EventArgs)

        If Not lnkOpenImage.Tag Is Nothing AndAlso IO.File.Exists(lnkOpenImage.Tag) Then
            Try
                IO.File.Delete(lnkOpenImage.Tag)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub OpenDocument()
        Try

            ' Hides the no-image label from the previous record before a new load starts.
            lblNoImFound.Visible = False

            ' A running load is cancelled and waited for while it is busy, at most 11 polls of 200
            ' ms (about 2.2 s). DoEvents keeps the UI thread pumping so the completed handler can
            ' run meanwhile. If the worker is still busy afterwards, RunWorkerAsync throws
            ' InvalidOperationException, which is logged below.
            If m_bg.IsBusy Then
                m_bg.CancelAsync()
                Dim i As Integer = 0
                Do While m_bg.IsBusy
                    Thread.Sleep(200)
                    Application.DoEvents()
                    i += 1
                    If i > 10 Then
                        Exit Do
                    End If
                Loop
            End If

            ' The inventory number travels as the worker argument, so later changes to m_Row do
            ' not affect a load already running.
            m_bg.RunWorkerAsync(m_Row("inventarnr"))
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim laden des Bildes vom Dokumentenserver." & ex.Message, ex)
        End Try
    End Sub

    Private Sub DocumentOpenAsync(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Try
            ' The preview boxes belong to the UI thread, so they are cleared and set there.
            Me.Invoke(New MethodInvoker(AddressOf ImagePreviewNothing))
            ' A DBNull inventory number only clears the previews.
            If Not IsDBNull(e.Argument) Then


                ' Es werden mehrere Bilder angezeigt, bis zu 5 Stück. In der Anlage können beliebig viele Bilder hinterlegt sein.
                Dim dokids As DataTable = GetDocumentIDByInventarnr(ds:=m_ds, inventarnr:=e.Argument)

                ' count goes up only for loaded documents, and Mod 5 chooses the box: 1 to 4 go to
                ' boxes 1 to 4, 5 gives 0 and goes to box 5, and a sixth image lands in box 1
                ' again, replacing the first.
                Dim count As Integer = 1
                If Not dokids.Rows.Count <= 0 Then
                    For Each dokids_rows As DataRow In dokids.Rows
                        Dim docid As Integer = dokids_rows("docid")
                        If (docid > 0) Then
                            ' The image is fetched on the worker thread; only the assignment to a
                            ' box is marshalled to the UI thread.
                            Dim x As Bitmap = BLL.Documents.DocumentHelper.GetImageFromDatabaseDocument(m_ds, docid, "Bitmap")

                            ' Invoke waits for the UI thread, so the lambda reads count before
                            ' count += 1 runs.
                            Me.Invoke(Sub()
                                          Select Case count Mod 5
                                              Case 1
                                                  imgPreview1.Image = x
                                              Case 2
                                                  imgPreview2.Image = x
                                              Case 3
                                                  imgPreview3.Image = x
                                              Case 4
                                                  imgPreview4.Image = x
                                              Case 0
                                                  imgPreview5.Image = x
                                          End Select
                                      End Sub)
                            count += 1
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Laden des Bildes (" & e.Argument & vbCrLf & ex.Message, ex)
        Finally
            ' Cancellation is checked only here, after all images have loaded; setting e.Cancel
            ' makes RunWorkerCompleted report Cancelled.
            If (m_bg.CancellationPending) Then e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Moves the progress bar; a value outside its range throws, and the error is swallowed.
    ''' </summary>
    Private Sub DocumentReportProgress(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        Try
            prgDoc.Value = e.ProgressPercentage

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the progress bar and does nothing more for a cancelled run. An Integer result of 20 or
    ''' more shows the server-timeout text, and a DocJob result is checked against its job file in
    ''' the verify folder.
    ''' </summary>
    Private Sub DocumentOpenCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try

            prgDoc.Visible = False

            If Not e.Cancelled Then
                If TypeOf (e.Result) Is Integer Then
                    If e.Result >= 20 Then
                        lblNoImFound.Visible = True
                        lblNoImFound.Text = "Der Dokumentenserver hat leider nicht in der Vorgegebenen Zeit reagiert! Der Vorgang wurde abgebrochen."
                        Me.imgPreview1.Visible = True
                    End If
                ElseIf TypeOf (e.Result) Is DocServerLib.DocJob Then
                    Dim docServerPath As String = DocServer.SettingDocServerPath
                    Dim docServerVerifyPath As String = DocServer.SettingDocServerVerifyPath
                    Dim job As DocJob = CType(e.Result, DocJob)
                    If IO.File.Exists(IO.Path.Combine(docServerVerifyPath, job.JobFileName)) Then
                        Dim verifiedJob As DocJob = DocServerLib.DocJob.FromXML(IO.Path.Combine(docServerVerifyPath, job.JobFileName))
                        ' Any status other than "Ready" shows the no-image label and hides the
                        ' first preview.
                        If verifiedJob.JobStatus <> "Ready" Then
                            lblNoImFound.Visible = True
                            Me.imgPreview1.Visible = False
                        Else
                            Dim myPicture As String = IO.Path.Combine(docServerPath, job.JobWorkingFileName)
                            Dim SettingTempFolder As String = IO.Path.Combine(ISH.Utilites.Info.MyDocuments, "RKV-View\Temp")
                            Dim tempPicture As String = IO.Path.Combine(SettingTempFolder, verifiedJob.OriginalFileName)
                            imgPreview1.Image = Nothing

                            If IO.File.Exists(myPicture) Then
                                ' Old .jpg files in the temp folder are deleted one by one, each
                                ' in its own Try, so one locked file does not stop the others.
                                For Each file As String In IO.Directory.GetFiles(SettingTempFolder, "*.jpg")
                                    Try
                                        IO.File.Delete(file)

                                        If IO.File.Exists(tempPicture) Then
                                            IO.File.Delete(tempPicture)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next

                                ' The working file is moved into the temp folder, read through a
                                ' FileStream that is closed right after, and then deleted.
                                IO.File.Move(myPicture, tempPicture)
                                Dim img As Image
                                Using fs As FileStream = New FileStream(tempPicture, FileMode.Open, FileAccess.Read)
                                    img = Image.FromStream(fs)
                                End Using
                                imgPreview1.Image = img
                                imgPreview1.Visible = True
                                IO.File.Delete(tempPicture)
                            End If
                        End If

                    Else
                        ' Without a job file in the verify folder the job counts as unverified: a
                        ' message is shown and processing stops.
                        MsgBox("Auftrag konnte leider nicht verifizeirt werden! Der Vorgang wurde abgebrochen.", MsgBoxStyle.Exclamation, "")
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Verarbeiten der Anforderung!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so it can be used without an instance. Quotes in the inventory number are doubled so
    ''' the value stays inside the SQL literal.
    ''' </summary>
    Public Shared Function GetDocumentIDByInventarnr(ds As ISH.XMLStructure.ISHDataSource, inventarnr As String) As DataTable
        Try
            ' Sorted by docid so the previews keep the same order each time. On a failure the
            ' error is logged and the function returns an empty table.
            Dim sqlDocId As String = String.Concat("select docid from t_doc_ext where categoryid=", KUMain.DOC_CAT, " and wid=", KUMain.Doc_WID, " and rkv_id='", Replace(inventarnr, "'", "''"), "' order by docid")
            Dim dt As DataTable = ds.RunQuery(sqlDocId)
            Return dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler beim Auslesen der DocID " & vbCrLf & ex.Message, ex)
            Return New DataTable
        End Try

    End Function
    ''' <summary>
    ''' Zooms the plan to the record's room, but only when RAUM_ID is set; it uses
    ''' PlugInManager.Instance rather than m_PlugInManager.
    ''' </summary>
    Private Sub cmdZoomToRoom_Click(sender As Object, e As EventArgs) Handles cmdZoomToRoom.Click
        Try
            If m_Row IsNot Nothing Then
                If m_Row("Raum_ID").ToString <> String.Empty Then
                    FMCommon.ZoomToElement(m_Row("RAUM_ID"), PlugInLib.PlugInManager.Instance, "Kunst")
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler bei ZoomToRaum " & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same document dialog as cmdNewImage, opened with KUMain.Doc_WID_Dokumente for general
    ''' documents; the previews are not reloaded afterwards.
    ''' </summary>
    Private Sub lblDokumente_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblDokumente.LinkClicked
        Try
            Dim frmDoc As New BLL.LROOE.FDoc(m_ds, m_PlugInManager, KUMain.DOC_CAT, KUMain.Doc_WID_Dokumente, m_Row("inventarnr"), True)
            frmDoc.ShowAddLink = m_SecPol.AllowWrite
            frmDoc.ShowEntfernenColumn = m_SecPol.AllowWrite
            frmDoc.UseDatabaseForDocuments = True
            frmDoc.ShowDialog()
            frmDoc.Dispose()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucDetails), "Fehler bei den Dokumenten " & vbCrLf & ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Clears all five preview boxes. It touches UI controls, so the worker calls it through
    ''' Invoke.
    ''' </summary>
    Private Sub ImagePreviewNothing()
        imgPreview3.Image = Nothing
        imgPreview2.Image = Nothing
        imgPreview1.Image = Nothing
        imgPreview5.Image = Nothing
        imgPreview4.Image = Nothing
    End Sub

    Private Sub Label34_Click(sender As Object, e As EventArgs) Handles Label34.Click

    End Sub

    Private Sub Label27_Click(sender As Object, e As EventArgs) Handles Label27.Click

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label32_Click(sender As Object, e As EventArgs) Handles Label32.Click

    End Sub

    Private Sub Label33_Click(sender As Object, e As EventArgs) Handles Label33.Click

    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
End Class
