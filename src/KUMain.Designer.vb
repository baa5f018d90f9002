<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KUMain
    Inherits ISH.PlugInLib.AbstractPlugInUC

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KUMain))
        Me.toolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmnuFilter = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpLike = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAllCells = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.errPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.panMain = New System.Windows.Forms.Panel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpLiegList = New System.Windows.Forms.TabPage()
        Me.panKUInv = New System.Windows.Forms.SplitContainer()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridFilterBox1 = New ISH.DataGridFilterBox()
        Me.dgInv = New ISH.ADGV.AdvancedDataGridView()
        Me.colSelected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colInventarnr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvSort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAnlage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBezeichnung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKuenstler = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colArt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAbmessungen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKostenstelle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStandort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRaum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKategorie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSujet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLiegTabID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWertKumulAfa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWertBuchwert = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Papierformat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gerahmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kommentar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Versicherung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Publikation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmnuKU = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFirstLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLastLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUncutLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.cmbKostenstellen = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.lnkDetails = New System.Windows.Forms.LinkLabel()
        Me.tpDesign = New System.Windows.Forms.TabPage()
        Me.panNoDataSource = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.hlp = New ISH.BLL.ISHHelpProvider()
        Me.tSearch = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuFilter.SuspendLayout()
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpLiegList.SuspendLayout()
        CType(Me.panKUInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKUInv.Panel1.SuspendLayout()
        Me.panKUInv.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.dgInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuKU.SuspendLayout()
        Me.tpDesign.SuspendLayout()
        Me.panNoDataSource.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolTipMain
        '
        Me.toolTipMain.AutoPopDelay = 5000
        Me.toolTipMain.InitialDelay = 300
        Me.toolTipMain.ReshowDelay = 100
        '
        'cmnuFilter
        '
        Me.cmnuFilter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpLike, Me.ToolStripSeparator1, Me.mnuAllCells})
        Me.cmnuFilter.Name = "cmnuFilter"
        Me.cmnuFilter.Size = New System.Drawing.Size(213, 54)
        '
        'mnuOpLike
        '
        Me.mnuOpLike.Checked = True
        Me.mnuOpLike.CheckOnClick = True
        Me.mnuOpLike.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuOpLike.Name = "mnuOpLike"
        Me.mnuOpLike.Size = New System.Drawing.Size(212, 22)
        Me.mnuOpLike.Text = "Teil des Feldes vergleichen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(209, 6)
        '
        'mnuAllCells
        '
        Me.mnuAllCells.Checked = True
        Me.mnuAllCells.CheckOnClick = True
        Me.mnuAllCells.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAllCells.Name = "mnuAllCells"
        Me.mnuAllCells.Size = New System.Drawing.Size(212, 22)
        Me.mnuAllCells.Text = "Alle Felder"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = "Web Link"
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        '
        'errPro
        '
        Me.errPro.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errPro.ContainerControl = Me
        '
        'panMain
        '
        Me.panMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMain.BackColor = System.Drawing.Color.Transparent
        Me.panMain.Controls.Add(Me.tabMain)
        Me.panMain.Location = New System.Drawing.Point(7, 66)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(754, 556)
        Me.panMain.TabIndex = 6
        '
        'tabMain
        '
        Me.tabMain.AllowDrop = True
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpLiegList)
        Me.tabMain.Controls.Add(Me.tpDesign)
        Me.tabMain.Location = New System.Drawing.Point(3, 3)
        Me.tabMain.Multiline = True
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(748, 550)
        Me.tabMain.TabIndex = 3
        '
        'tpLiegList
        '
        Me.tpLiegList.Controls.Add(Me.panKUInv)
        Me.tpLiegList.Location = New System.Drawing.Point(4, 22)
        Me.tpLiegList.Name = "tpLiegList"
        Me.tpLiegList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLiegList.Size = New System.Drawing.Size(740, 524)
        Me.tpLiegList.TabIndex = 0
        Me.tpLiegList.Text = "Liegenschaften"
        Me.tpLiegList.UseVisualStyleBackColor = True
        '
        'panKUInv
        '
        Me.panKUInv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panKUInv.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.panKUInv.IsSplitterFixed = True
        Me.panKUInv.Location = New System.Drawing.Point(0, 0)
        Me.panKUInv.Name = "panKUInv"
        Me.panKUInv.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'panKUInv.Panel1
        '
        Me.panKUInv.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.panKUInv.Panel1.Controls.Add(Me.cmdRefresh)
        Me.panKUInv.Panel1.Controls.Add(Me.cmdImport)
        Me.panKUInv.Panel1.Controls.Add(Me.lnkDetails)
        Me.panKUInv.Panel1.Controls.Add(Me.lblFilter)
        Me.panKUInv.Panel1.Controls.Add(Me.dgInv)
        Me.panKUInv.Panel2Collapsed = True
        Me.panKUInv.Size = New System.Drawing.Size(740, 524)
        Me.panKUInv.SplitterDistance = 25
        Me.panKUInv.TabIndex = 2
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.DataGridFilterBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmbKostenstellen)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(206, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(528, 26)
        Me.FlowLayoutPanel1.TabIndex = 23
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Datagrid = Me.dgInv
        Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox1.FilterDelay = 250
        Me.DataGridFilterBox1.FilterLabel = Me.lblFilter
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(328, 3)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = ""
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 21
        '
        'dgInv
        '
        Me.dgInv.AllowUserToAddRows = False
        Me.dgInv.AllowUserToDeleteRows = False
        Me.dgInv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgInv.BackgroundColor = System.Drawing.Color.White
        Me.dgInv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgInv.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgInv.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgInv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgInv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSelected, Me.colInventarnr, Me.colInvSort, Me.colAnlage, Me.colBezeichnung, Me.colKuenstler, Me.colArt, Me.colAbmessungen, Me.colKostenstelle, Me.colStandort, Me.colRaum, Me.colKategorie, Me.colSujet, Me.colDatum, Me.colLiegTabID, Me.colWertKumulAfa, Me.colWertBuchwert, Me.colImg, Me.Papierformat, Me.Gerahmt, Me.Kommentar, Me.Versicherung, Me.Publikation, Me.colSpan})
        Me.dgInv.ContextMenuStrip = Me.cmnuKU
        Me.dgInv.DefaultCellBehavior = ISH.ADGV.ADGVColumnHeaderCellBehavior.DisableFilterAndSort
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle23.ForeColor = Global.ISH.ISH_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle23.SelectionBackColor = Global.ISH.ISH_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgInv.DefaultCellStyle = DataGridViewCellStyle23
        Me.dgInv.DefaultDateTimeGrouping = ISH.ADGV.ADGVFilterMenuDateTimeGrouping.Year
        Me.dgInv.EnableHeadersVisualStyles = False
        Me.dgInv.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgInv.GridColor = System.Drawing.Color.White
        Me.dgInv.Location = New System.Drawing.Point(0, 28)
        Me.dgInv.MultiSelect = False
        Me.dgInv.Name = "dgInv"
        Me.dgInv.ReadOnly = True
        Me.dgInv.RowHeadersVisible = False
        Me.dgInv.RowHeadersWidth = 25
        Me.dgInv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgInv.Size = New System.Drawing.Size(740, 473)
        Me.dgInv.SortDescription = CType(resources.GetObject("dgInv.SortDescription"), System.Collections.Generic.Dictionary(Of String, String))
        Me.dgInv.TabIndex = 0
        '
        'colSelected
        '
        Me.colSelected.DataPropertyName = "SELECTED"
        Me.colSelected.HeaderText = ""
        Me.colSelected.MinimumWidth = 24
        Me.colSelected.Name = "colSelected"
        Me.colSelected.ReadOnly = True
        Me.colSelected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colSelected.Width = 30
        '
        'colInventarnr
        '
        Me.colInventarnr.DataPropertyName = "InventarNR"
        Me.colInventarnr.HeaderText = "InventarNr"
        Me.colInventarnr.MinimumWidth = 24
        Me.colInventarnr.Name = "colInventarnr"
        Me.colInventarnr.ReadOnly = True
        Me.colInventarnr.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colInventarnr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colInventarnr.Width = 95
        '
        'colInvSort
        '
        Me.colInvSort.DataPropertyName = "inventarGefuellt"
        Me.colInvSort.HeaderText = "InvSort"
        Me.colInvSort.MinimumWidth = 24
        Me.colInvSort.Name = "colInvSort"
        Me.colInvSort.ReadOnly = True
        Me.colInvSort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colInvSort.Visible = False
        '
        'colAnlage
        '
        Me.colAnlage.DataPropertyName = "Anlage"
        Me.colAnlage.HeaderText = "Anlage"
        Me.colAnlage.MinimumWidth = 24
        Me.colAnlage.Name = "colAnlage"
        Me.colAnlage.ReadOnly = True
        Me.colAnlage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colAnlage.Visible = False
        Me.colAnlage.Width = 70
        '
        'colBezeichnung
        '
        Me.colBezeichnung.DataPropertyName = "Bezeichnung"
        DataGridViewCellStyle21.Format = "N0"
        DataGridViewCellStyle21.NullValue = "0"
        Me.colBezeichnung.DefaultCellStyle = DataGridViewCellStyle21
        Me.colBezeichnung.HeaderText = "Bezeichnung/Titel"
        Me.colBezeichnung.MinimumWidth = 24
        Me.colBezeichnung.Name = "colBezeichnung"
        Me.colBezeichnung.ReadOnly = True
        Me.colBezeichnung.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBezeichnung.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colBezeichnung.Width = 330
        '
        'colKuenstler
        '
        Me.colKuenstler.DataPropertyName = "Kuenstler"
        Me.colKuenstler.HeaderText = "Künstler"
        Me.colKuenstler.MinimumWidth = 24
        Me.colKuenstler.Name = "colKuenstler"
        Me.colKuenstler.ReadOnly = True
        Me.colKuenstler.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colKuenstler.Width = 130
        '
        'colArt
        '
        Me.colArt.DataPropertyName = "Art"
        Me.colArt.HeaderText = "Art"
        Me.colArt.MinimumWidth = 24
        Me.colArt.Name = "colArt"
        Me.colArt.ReadOnly = True
        Me.colArt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colArt.Width = 110
        '
        'colAbmessungen
        '
        Me.colAbmessungen.DataPropertyName = "Abmessung"
        Me.colAbmessungen.FillWeight = 105.0!
        Me.colAbmessungen.HeaderText = "Abmessungen"
        Me.colAbmessungen.MinimumWidth = 24
        Me.colAbmessungen.Name = "colAbmessungen"
        Me.colAbmessungen.ReadOnly = True
        Me.colAbmessungen.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colKostenstelle
        '
        Me.colKostenstelle.DataPropertyName = "Kostenstelle"
        Me.colKostenstelle.HeaderText = "Kostenstelle"
        Me.colKostenstelle.MinimumWidth = 24
        Me.colKostenstelle.Name = "colKostenstelle"
        Me.colKostenstelle.ReadOnly = True
        Me.colKostenstelle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colStandort
        '
        Me.colStandort.DataPropertyName = "Objekt_bez"
        Me.colStandort.HeaderText = "Standort"
        Me.colStandort.MinimumWidth = 24
        Me.colStandort.Name = "colStandort"
        Me.colStandort.ReadOnly = True
        Me.colStandort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colStandort.Width = 240
        '
        'colRaum
        '
        Me.colRaum.DataPropertyName = "Raum_Bez"
        Me.colRaum.HeaderText = "Raum"
        Me.colRaum.MinimumWidth = 24
        Me.colRaum.Name = "colRaum"
        Me.colRaum.ReadOnly = True
        Me.colRaum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colRaum.Width = 60
        '
        'colKategorie
        '
        Me.colKategorie.DataPropertyName = "kategorie"
        Me.colKategorie.HeaderText = "Kategorie"
        Me.colKategorie.MinimumWidth = 24
        Me.colKategorie.Name = "colKategorie"
        Me.colKategorie.ReadOnly = True
        Me.colKategorie.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colKategorie.Width = 80
        '
        'colSujet
        '
        Me.colSujet.DataPropertyName = "sujet"
        Me.colSujet.HeaderText = "Sujet"
        Me.colSujet.MinimumWidth = 24
        Me.colSujet.Name = "colSujet"
        Me.colSujet.ReadOnly = True
        Me.colSujet.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colSujet.Width = 80
        '
        'colDatum
        '
        Me.colDatum.DataPropertyName = "DatumAktivierung"
        Me.colDatum.HeaderText = "Datum Aktivierung"
        Me.colDatum.MinimumWidth = 24
        Me.colDatum.Name = "colDatum"
        Me.colDatum.ReadOnly = True
        Me.colDatum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colDatum.Visible = False
        '
        'colLiegTabID
        '
        Me.colLiegTabID.DataPropertyName = "WERT_Ansch"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.Format = "N2"
        Me.colLiegTabID.DefaultCellStyle = DataGridViewCellStyle22
        Me.colLiegTabID.HeaderText = "Anschaffungswert"
        Me.colLiegTabID.MinimumWidth = 24
        Me.colLiegTabID.Name = "colLiegTabID"
        Me.colLiegTabID.ReadOnly = True
        Me.colLiegTabID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colLiegTabID.Width = 125
        '
        'colWertKumulAfa
        '
        Me.colWertKumulAfa.DataPropertyName = "wert_kumulAfa"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Format = "N2"
        Me.colWertKumulAfa.DefaultCellStyle = DataGridViewCellStyle24
        Me.colWertKumulAfa.HeaderText = "Kumul AfA"
        Me.colWertKumulAfa.MinimumWidth = 24
        Me.colWertKumulAfa.Name = "colWertKumulAfa"
        Me.colWertKumulAfa.ReadOnly = True
        Me.colWertKumulAfa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colWertKumulAfa.Visible = False
        '
        'colWertBuchwert
        '
        Me.colWertBuchwert.DataPropertyName = "wert_buchwert"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "N2"
        Me.colWertBuchwert.DefaultCellStyle = DataGridViewCellStyle1
        Me.colWertBuchwert.HeaderText = "Buchwert"
        Me.colWertBuchwert.MinimumWidth = 24
        Me.colWertBuchwert.Name = "colWertBuchwert"
        Me.colWertBuchwert.ReadOnly = True
        Me.colWertBuchwert.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colWertBuchwert.Width = 85
        '
        'colImg
        '
        Me.colImg.DataPropertyName = "IMGAVIABLE"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colImg.DefaultCellStyle = DataGridViewCellStyle2
        Me.colImg.HeaderText = "Bild vorhanden"
        Me.colImg.MinimumWidth = 24
        Me.colImg.Name = "colImg"
        Me.colImg.ReadOnly = True
        Me.colImg.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colImg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colImg.Width = 120
        '
        'Papierformat
        '
        Me.Papierformat.DataPropertyName = "Papierformat"
        Me.Papierformat.HeaderText = "Papierformat"
        Me.Papierformat.MinimumWidth = 24
        Me.Papierformat.Name = "Papierformat"
        Me.Papierformat.ReadOnly = True
        Me.Papierformat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Gerahmt
        '
        Me.Gerahmt.DataPropertyName = "Gerahmt"
        Me.Gerahmt.HeaderText = "Gerahmt"
        Me.Gerahmt.MinimumWidth = 24
        Me.Gerahmt.Name = "Gerahmt"
        Me.Gerahmt.ReadOnly = True
        Me.Gerahmt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Kommentar
        '
        Me.Kommentar.DataPropertyName = "KommentarProfA"
        Me.Kommentar.HeaderText = "Kommentar"
        Me.Kommentar.MinimumWidth = 24
        Me.Kommentar.Name = "Kommentar"
        Me.Kommentar.ReadOnly = True
        Me.Kommentar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Versicherung
        '
        Me.Versicherung.DataPropertyName = "Bewertung_Versicherung_2020"
        Me.Versicherung.HeaderText = "Versicherung"
        Me.Versicherung.MinimumWidth = 24
        Me.Versicherung.Name = "Versicherung"
        Me.Versicherung.ReadOnly = True
        Me.Versicherung.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Publikation
        '
        Me.Publikation.DataPropertyName = "Publikation"
        Me.Publikation.HeaderText = "Publikation"
        Me.Publikation.MinimumWidth = 24
        Me.Publikation.Name = "Publikation"
        Me.Publikation.ReadOnly = True
        Me.Publikation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colSpan
        '
        Me.colSpan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colSpan.HeaderText = ""
        Me.colSpan.MinimumWidth = 24
        Me.colSpan.Name = "colSpan"
        Me.colSpan.ReadOnly = True
        Me.colSpan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'cmnuKU
        '
        Me.cmnuKU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuDelete, Me.cmnuDelAll, Me.ToolStripSeparator2, Me.mnuSelectAll, Me.mnuDeselectAll, Me.mnuInvert, Me.ToolStripSeparator3, Me.mnuFirstLine, Me.mnuLastLine, Me.mnuUncutLines})
        Me.cmnuKU.Name = "cmnuKU"
        Me.cmnuKU.Size = New System.Drawing.Size(309, 214)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(308, 22)
        Me.mnuNew.Text = "Neu..."
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = CType(resources.GetObject("mnuDelete.Image"), System.Drawing.Image)
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(308, 22)
        Me.mnuDelete.Text = "Löschen"
        '
        'cmnuDelAll
        '
        Me.cmnuDelAll.Image = CType(resources.GetObject("cmnuDelAll.Image"), System.Drawing.Image)
        Me.cmnuDelAll.Name = "cmnuDelAll"
        Me.cmnuDelAll.Size = New System.Drawing.Size(308, 22)
        Me.cmnuDelAll.Text = "Löschen aller Selektierten Kunstgegenstände"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(305, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(308, 22)
        Me.mnuSelectAll.Text = "Alle wählen"
        '
        'mnuDeselectAll
        '
        Me.mnuDeselectAll.Name = "mnuDeselectAll"
        Me.mnuDeselectAll.Size = New System.Drawing.Size(308, 22)
        Me.mnuDeselectAll.Text = "Keine wählen"
        '
        'mnuInvert
        '
        Me.mnuInvert.Name = "mnuInvert"
        Me.mnuInvert.Size = New System.Drawing.Size(308, 22)
        Me.mnuInvert.Text = "Auswahl umkehren"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(305, 6)
        '
        'mnuFirstLine
        '
        Me.mnuFirstLine.Name = "mnuFirstLine"
        Me.mnuFirstLine.Size = New System.Drawing.Size(308, 22)
        Me.mnuFirstLine.Text = "Erste Zeile"
        '
        'mnuLastLine
        '
        Me.mnuLastLine.Name = "mnuLastLine"
        Me.mnuLastLine.Size = New System.Drawing.Size(308, 22)
        Me.mnuLastLine.Text = "Letzte Zeile"
        '
        'mnuUncutLines
        '
        Me.mnuUncutLines.Name = "mnuUncutLines"
        Me.mnuUncutLines.Size = New System.Drawing.Size(308, 22)
        Me.mnuUncutLines.Text = "Zeilensperren aufheben"
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFilter.Location = New System.Drawing.Point(43, 7)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(135, 15)
        Me.lblFilter.TabIndex = 17
        Me.lblFilter.Text = "keine Daten gefunden!"
        '
        'cmbKostenstellen
        '
        Me.cmbKostenstellen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKostenstellen.FormattingEnabled = True
        Me.cmbKostenstellen.Location = New System.Drawing.Point(155, 3)
        Me.cmbKostenstellen.Name = "cmbKostenstellen"
        Me.cmbKostenstellen.Size = New System.Drawing.Size(167, 21)
        Me.cmbKostenstellen.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(79, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Kostenstellen"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = CType(resources.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.Location = New System.Drawing.Point(6, 3)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(31, 23)
        Me.cmdRefresh.TabIndex = 22
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(95, 3)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(90, 23)
        Me.cmdImport.TabIndex = 21
        Me.cmdImport.Text = "Import land auf zalmetro Struktur"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'lnkDetails
        '
        Me.lnkDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkDetails.AutoSize = True
        Me.lnkDetails.Location = New System.Drawing.Point(7, 506)
        Me.lnkDetails.Name = "lnkDetails"
        Me.lnkDetails.Size = New System.Drawing.Size(103, 13)
        Me.lnkDetails.TabIndex = 20
        Me.lnkDetails.TabStop = True
        Me.lnkDetails.Text = "Details einblenden..."
        '
        'tpDesign
        '
        Me.tpDesign.Controls.Add(Me.panNoDataSource)
        Me.tpDesign.Location = New System.Drawing.Point(4, 22)
        Me.tpDesign.Name = "tpDesign"
        Me.tpDesign.Size = New System.Drawing.Size(740, 484)
        Me.tpDesign.TabIndex = 3
        Me.tpDesign.Text = "Design"
        Me.tpDesign.UseVisualStyleBackColor = True
        '
        'panNoDataSource
        '
        Me.panNoDataSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panNoDataSource.Controls.Add(Me.Label38)
        Me.panNoDataSource.Location = New System.Drawing.Point(18, 15)
        Me.panNoDataSource.Name = "panNoDataSource"
        Me.panNoDataSource.Size = New System.Drawing.Size(576, 56)
        Me.panNoDataSource.TabIndex = 7
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Firebrick
        Me.Label38.Location = New System.Drawing.Point(10, 5)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(557, 46)
        Me.Label38.TabIndex = 1
        Me.Label38.Text = "In dem aktivem Projekt konnte leider keine entsprechende " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datenquelle gefunden werden! "
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panTop
        '
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(768, 60)
        Me.panTop.TabIndex = 7
        '
        'tSearch
        '
        Me.tSearch.Interval = 350
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'KUMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.panMain)
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "KUMain"
        Me.Size = New System.Drawing.Size(768, 625)
        Me.cmnuFilter.ResumeLayout(False)
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMain.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tpLiegList.ResumeLayout(False)
        Me.panKUInv.Panel1.ResumeLayout(False)
        Me.panKUInv.Panel1.PerformLayout()
        CType(Me.panKUInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKUInv.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.dgInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuKU.ResumeLayout(False)
        Me.tpDesign.ResumeLayout(False)
        Me.panNoDataSource.ResumeLayout(False)
        Me.panNoDataSource.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents toolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents errPro As System.Windows.Forms.ErrorProvider
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpLiegList As System.Windows.Forms.TabPage
    Friend WithEvents tpDesign As System.Windows.Forms.TabPage
    Friend WithEvents panNoDataSource As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents tSearch As System.Windows.Forms.Timer
    Friend WithEvents panKUInv As System.Windows.Forms.SplitContainer
    Friend WithEvents lnkDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuFilter As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpLike As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAllCells As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuKU As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFirstLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLastLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUncutLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmnuDelAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbKostenstellen As System.Windows.Forms.ComboBox
    Friend WithEvents dgInv As ISH.ADGV.AdvancedDataGridView
    Friend WithEvents DataGridFilterBox1 As ISH.DataGridFilterBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents hlp As ISH.BLL.ISHHelpProvider
    Friend WithEvents colSelected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colInventarnr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInvSort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAnlage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBezeichnung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKuenstler As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAbmessungen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKostenstelle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStandort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRaum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKategorie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSujet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLiegTabID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWertKumulAfa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWertBuchwert As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Papierformat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gerahmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kommentar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Versicherung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Publikation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpan As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
