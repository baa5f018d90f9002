<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDetails
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDetails))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDetails = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.tbDatumAngebot = New System.Windows.Forms.TextBox()
        Me.dtpVergleich = New System.Windows.Forms.DateTimePicker()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtAngebot = New System.Windows.Forms.TextBox()
        Me.cmbVerobj = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtSchaetzwert = New System.Windows.Forms.TextBox()
        Me.txtZuschlag = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblDokumente = New System.Windows.Forms.LinkLabel()
        Me.tbHersteller = New System.Windows.Forms.TextBox()
        Me.tbLieferant = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtAktivierung = New System.Windows.Forms.DateTimePicker()
        Me.txtUNr = New System.Windows.Forms.TextBox()
        Me.txtAnlage = New System.Windows.Forms.TextBox()
        Me.txtInventarNr = New System.Windows.Forms.TextBox()
        Me.txtDatumAktivierung = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdZoomToRoom = New System.Windows.Forms.Button()
        Me.chkAlleSelektierten = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdSelectMitarbeiter = New System.Windows.Forms.Button()
        Me.txtMitarbeiter = New System.Windows.Forms.TextBox()
        Me.tbraumnr = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdSetRoom = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRaumId = New System.Windows.Forms.TextBox()
        Me.cmbStandort = New System.Windows.Forms.ComboBox()
        Me.cmdSelectStandort = New System.Windows.Forms.Button()
        Me.cmdDeleteRoom = New System.Windows.Forms.Button()
        Me.cmdDeleteStandort = New System.Windows.Forms.Button()
        Me.cmdRoomSelect = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtVersicherung = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tbDatumVW = New System.Windows.Forms.TextBox()
        Me.dtpDatumVW = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tbVerkehrswert = New System.Windows.Forms.TextBox()
        Me.cmbSAPStandort = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbKost = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBuchwert = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWertAfA = New System.Windows.Forms.TextBox()
        Me.txtWertAnsch = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtKommentar = New System.Windows.Forms.TextBox()
        Me.txtPapierformat = New System.Windows.Forms.TextBox()
        Me.txtGerahmt = New System.Windows.Forms.TextBox()
        Me.txtPublikation = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtTextDatierung = New System.Windows.Forms.TextBox()
        Me.cmbZustand = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtDatierung = New System.Windows.Forms.DateTimePicker()
        Me.txtDatumDatierung = New System.Windows.Forms.TextBox()
        Me.cmbSujet = New System.Windows.Forms.ComboBox()
        Me.cmbKategorie = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbArt = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtKuenstler = New System.Windows.Forms.TextBox()
        Me.txtAbmessung = New System.Windows.Forms.TextBox()
        Me.txtBezeichnung = New System.Windows.Forms.TextBox()
        Me.tpBem = New System.Windows.Forms.TabPage()
        Me.tbBemerkung = New System.Windows.Forms.TextBox()
        Me.tpImage = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.imgPreview1 = New System.Windows.Forms.PictureBox()
        Me.imgPreview2 = New System.Windows.Forms.PictureBox()
        Me.imgPreview3 = New System.Windows.Forms.PictureBox()
        Me.imgPreview4 = New System.Windows.Forms.PictureBox()
        Me.imgPreview5 = New System.Windows.Forms.PictureBox()
        Me.lblNoImFound = New System.Windows.Forms.Label()
        Me.prgDoc = New System.Windows.Forms.ProgressBar()
        Me.lnkOpenImage = New System.Windows.Forms.LinkLabel()
        Me.cmdNewImage = New System.Windows.Forms.Button()
        Me.cmdDeleteImage = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.errPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tpDetails.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpBem.SuspendLayout()
        Me.tpImage.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.imgPreview1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpDetails)
        Me.TabControl1.Controls.Add(Me.tpBem)
        Me.TabControl1.Controls.Add(Me.tpImage)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(1, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(891, 527)
        Me.TabControl1.TabIndex = 0
        '
        'tpDetails
        '
        Me.tpDetails.AutoScroll = True
        Me.tpDetails.Controls.Add(Me.GroupBox5)
        Me.tpDetails.Controls.Add(Me.GroupBox4)
        Me.tpDetails.Controls.Add(Me.GroupBox3)
        Me.tpDetails.Controls.Add(Me.GroupBox2)
        Me.tpDetails.Controls.Add(Me.GroupBox1)
        Me.tpDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpDetails.Name = "tpDetails"
        Me.tpDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDetails.Size = New System.Drawing.Size(883, 501)
        Me.tpDetails.TabIndex = 0
        Me.tpDetails.Text = "Details"
        Me.tpDetails.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.tbDatumAngebot)
        Me.GroupBox5.Controls.Add(Me.dtpVergleich)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.txtAngebot)
        Me.GroupBox5.Controls.Add(Me.cmbVerobj)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.txtSchaetzwert)
        Me.GroupBox5.Controls.Add(Me.txtZuschlag)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 420)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(866, 74)
        Me.GroupBox5.TabIndex = 42
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Vergleichsdaten"
        '
        'tbDatumAngebot
        '
        Me.tbDatumAngebot.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.tbDatumAngebot.Location = New System.Drawing.Point(749, 44)
        Me.tbDatumAngebot.MaxLength = 10
        Me.tbDatumAngebot.Name = "tbDatumAngebot"
        Me.tbDatumAngebot.Size = New System.Drawing.Size(65, 20)
        Me.tbDatumAngebot.TabIndex = 28
        Me.tbDatumAngebot.Tag = "Datum_Vergleich"
        '
        'dtpVergleich
        '
        Me.dtpVergleich.CustomFormat = "dd.MM.yyyy"
        Me.dtpVergleich.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVergleich.Location = New System.Drawing.Point(816, 44)
        Me.dtpVergleich.Name = "dtpVergleich"
        Me.dtpVergleich.Size = New System.Drawing.Size(20, 20)
        Me.dtpVergleich.TabIndex = 27
        Me.dtpVergleich.Tag = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(654, 47)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(90, 13)
        Me.Label26.TabIndex = 26
        Me.Label26.Tag = ""
        Me.Label26.Text = "Datum (Angebot):"
        '
        'txtAngebot
        '
        Me.txtAngebot.Location = New System.Drawing.Point(528, 44)
        Me.txtAngebot.Name = "txtAngebot"
        Me.txtAngebot.Size = New System.Drawing.Size(120, 20)
        Me.txtAngebot.TabIndex = 25
        Me.txtAngebot.Tag = "Vergleich_Angebot"
        '
        'cmbVerobj
        '
        Me.cmbVerobj.FormattingEnabled = True
        Me.cmbVerobj.Location = New System.Drawing.Point(118, 18)
        Me.cmbVerobj.Name = "cmbVerobj"
        Me.cmbVerobj.Size = New System.Drawing.Size(343, 21)
        Me.cmbVerobj.TabIndex = 0
        Me.cmbVerobj.Tag = "Vergleichsobjekt"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(9, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 13)
        Me.Label28.TabIndex = 17
        Me.Label28.Text = "Vergleichsobjekt:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(9, 47)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(54, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "Zuschlag:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(471, 47)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 13)
        Me.Label30.TabIndex = 20
        Me.Label30.Text = "Angebot:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(248, 47)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(63, 13)
        Me.Label31.TabIndex = 20
        Me.Label31.Text = "Schätzwert:"
        '
        'txtSchaetzwert
        '
        Me.errPro.SetIconAlignment(Me.txtSchaetzwert, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtSchaetzwert.Location = New System.Drawing.Point(317, 44)
        Me.txtSchaetzwert.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSchaetzwert.Name = "txtSchaetzwert"
        Me.txtSchaetzwert.Size = New System.Drawing.Size(120, 20)
        Me.txtSchaetzwert.TabIndex = 3
        Me.txtSchaetzwert.Tag = "Vergleich_Schaetzwert"
        '
        'txtZuschlag
        '
        Me.errPro.SetIconAlignment(Me.txtZuschlag, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtZuschlag.Location = New System.Drawing.Point(118, 44)
        Me.txtZuschlag.Margin = New System.Windows.Forms.Padding(2)
        Me.txtZuschlag.Name = "txtZuschlag"
        Me.txtZuschlag.Size = New System.Drawing.Size(120, 20)
        Me.txtZuschlag.TabIndex = 1
        Me.txtZuschlag.Tag = "Vergleich_Zuschlag"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblDokumente)
        Me.GroupBox4.Controls.Add(Me.tbHersteller)
        Me.GroupBox4.Controls.Add(Me.tbLieferant)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.dtAktivierung)
        Me.GroupBox4.Controls.Add(Me.txtUNr)
        Me.GroupBox4.Controls.Add(Me.txtAnlage)
        Me.GroupBox4.Controls.Add(Me.txtInventarNr)
        Me.GroupBox4.Controls.Add(Me.txtDatumAktivierung)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(863, 90)
        Me.GroupBox4.TabIndex = 43
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Allgemeine Daten"
        '
        'lblDokumente
        '
        Me.lblDokumente.AutoSize = True
        Me.lblDokumente.Location = New System.Drawing.Point(354, 71)
        Me.lblDokumente.Name = "lblDokumente"
        Me.lblDokumente.Size = New System.Drawing.Size(62, 13)
        Me.lblDokumente.TabIndex = 26
        Me.lblDokumente.TabStop = True
        Me.lblDokumente.Text = "Dokumente"
        '
        'tbHersteller
        '
        Me.tbHersteller.Location = New System.Drawing.Point(354, 42)
        Me.tbHersteller.MaxLength = 250
        Me.tbHersteller.Name = "tbHersteller"
        Me.tbHersteller.Size = New System.Drawing.Size(342, 20)
        Me.tbHersteller.TabIndex = 25
        Me.tbHersteller.Tag = "Hersteller"
        '
        'tbLieferant
        '
        Me.tbLieferant.Location = New System.Drawing.Point(354, 18)
        Me.tbLieferant.MaxLength = 250
        Me.tbLieferant.Name = "tbLieferant"
        Me.tbLieferant.Size = New System.Drawing.Size(342, 20)
        Me.tbLieferant.TabIndex = 24
        Me.tbLieferant.Tag = "Lieferant"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(300, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Hersteller"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(300, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Lieferant"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Anlage:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(192, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "UNr.:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Aktivierung / Anschaffungsdatum:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Inventarnummer:"
        '
        'dtAktivierung
        '
        Me.dtAktivierung.CustomFormat = "dd/MM/yyyy"
        Me.dtAktivierung.Location = New System.Drawing.Point(262, 66)
        Me.dtAktivierung.Name = "dtAktivierung"
        Me.dtAktivierung.Size = New System.Drawing.Size(20, 20)
        Me.dtAktivierung.TabIndex = 4
        '
        'txtUNr
        '
        Me.txtUNr.Location = New System.Drawing.Point(230, 42)
        Me.txtUNr.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUNr.Name = "txtUNr"
        Me.txtUNr.Size = New System.Drawing.Size(52, 20)
        Me.txtUNr.TabIndex = 2
        Me.txtUNr.Tag = "Unr"
        '
        'txtAnlage
        '
        Me.txtAnlage.Location = New System.Drawing.Point(100, 42)
        Me.txtAnlage.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAnlage.Name = "txtAnlage"
        Me.txtAnlage.Size = New System.Drawing.Size(88, 20)
        Me.txtAnlage.TabIndex = 1
        Me.txtAnlage.Tag = "Anlage"
        '
        'txtInventarNr
        '
        Me.txtInventarNr.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.txtInventarNr.Location = New System.Drawing.Point(100, 18)
        Me.txtInventarNr.Margin = New System.Windows.Forms.Padding(2)
        Me.txtInventarNr.Name = "txtInventarNr"
        Me.txtInventarNr.ReadOnly = True
        Me.txtInventarNr.Size = New System.Drawing.Size(182, 20)
        Me.txtInventarNr.TabIndex = 0
        Me.txtInventarNr.Tag = "Inventarnr"
        '
        'txtDatumAktivierung
        '
        Me.txtDatumAktivierung.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.txtDatumAktivierung.Location = New System.Drawing.Point(195, 66)
        Me.txtDatumAktivierung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDatumAktivierung.Name = "txtDatumAktivierung"
        Me.txtDatumAktivierung.ReadOnly = True
        Me.txtDatumAktivierung.Size = New System.Drawing.Size(65, 20)
        Me.txtDatumAktivierung.TabIndex = 3
        Me.txtDatumAktivierung.Tag = "DatumAktivierung"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdZoomToRoom)
        Me.GroupBox3.Controls.Add(Me.chkAlleSelektierten)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cmdSelectMitarbeiter)
        Me.GroupBox3.Controls.Add(Me.txtMitarbeiter)
        Me.GroupBox3.Controls.Add(Me.tbraumnr)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cmdSetRoom)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtRaumId)
        Me.GroupBox3.Controls.Add(Me.cmbStandort)
        Me.GroupBox3.Controls.Add(Me.cmdSelectStandort)
        Me.GroupBox3.Controls.Add(Me.cmdDeleteRoom)
        Me.GroupBox3.Controls.Add(Me.cmdDeleteStandort)
        Me.GroupBox3.Controls.Add(Me.cmdRoomSelect)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 101)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(863, 90)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Raumdaten"
        '
        'cmdZoomToRoom
        '
        Me.cmdZoomToRoom.Image = CType(resources.GetObject("cmdZoomToRoom.Image"), System.Drawing.Image)
        Me.cmdZoomToRoom.Location = New System.Drawing.Point(301, 38)
        Me.cmdZoomToRoom.Name = "cmdZoomToRoom"
        Me.cmdZoomToRoom.Size = New System.Drawing.Size(40, 23)
        Me.cmdZoomToRoom.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.cmdZoomToRoom, "Gehe zu Raum")
        Me.cmdZoomToRoom.UseVisualStyleBackColor = True
        '
        'chkAlleSelektierten
        '
        Me.chkAlleSelektierten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAlleSelektierten.AutoSize = True
        Me.chkAlleSelektierten.Location = New System.Drawing.Point(391, 68)
        Me.chkAlleSelektierten.Name = "chkAlleSelektierten"
        Me.chkAlleSelektierten.Size = New System.Drawing.Size(181, 17)
        Me.chkAlleSelektierten.TabIndex = 42
        Me.chkAlleSelektierten.Text = "auf alle Selektierten übernehmen"
        Me.chkAlleSelektierten.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 68)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 13)
        Me.Label19.TabIndex = 40
        Me.Label19.Text = "Mitarbeiter:"
        '
        'cmdSelectMitarbeiter
        '
        Me.cmdSelectMitarbeiter.Image = CType(resources.GetObject("cmdSelectMitarbeiter.Image"), System.Drawing.Image)
        Me.cmdSelectMitarbeiter.Location = New System.Drawing.Point(346, 64)
        Me.cmdSelectMitarbeiter.Name = "cmdSelectMitarbeiter"
        Me.cmdSelectMitarbeiter.Size = New System.Drawing.Size(23, 23)
        Me.cmdSelectMitarbeiter.TabIndex = 41
        Me.cmdSelectMitarbeiter.UseVisualStyleBackColor = True
        '
        'txtMitarbeiter
        '
        Me.txtMitarbeiter.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.txtMitarbeiter.Location = New System.Drawing.Point(71, 65)
        Me.txtMitarbeiter.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMitarbeiter.Name = "txtMitarbeiter"
        Me.txtMitarbeiter.ReadOnly = True
        Me.txtMitarbeiter.Size = New System.Drawing.Size(270, 20)
        Me.txtMitarbeiter.TabIndex = 39
        Me.txtMitarbeiter.Tag = ""
        '
        'tbraumnr
        '
        Me.tbraumnr.Location = New System.Drawing.Point(507, 40)
        Me.tbraumnr.MaxLength = 50
        Me.tbraumnr.Name = "tbraumnr"
        Me.tbraumnr.Size = New System.Drawing.Size(189, 20)
        Me.tbraumnr.TabIndex = 38
        Me.tbraumnr.Tag = "raumnr"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(408, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Alte Raumnummer"
        '
        'cmdSetRoom
        '
        Me.cmdSetRoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetRoom.Enabled = False
        Me.cmdSetRoom.Location = New System.Drawing.Point(578, 65)
        Me.cmdSetRoom.Name = "cmdSetRoom"
        Me.cmdSetRoom.Size = New System.Drawing.Size(229, 22)
        Me.cmdSetRoom.TabIndex = 4
        Me.cmdSetRoom.Text = "Aktuell ausgewählten Raum zuweisen"
        Me.cmdSetRoom.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Standort:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Raum:"
        '
        'txtRaumId
        '
        Me.txtRaumId.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.txtRaumId.Location = New System.Drawing.Point(71, 40)
        Me.txtRaumId.Name = "txtRaumId"
        Me.txtRaumId.ReadOnly = True
        Me.txtRaumId.Size = New System.Drawing.Size(178, 20)
        Me.txtRaumId.TabIndex = 1
        Me.txtRaumId.Tag = "RAUM_BEZ"
        '
        'cmbStandort
        '
        Me.cmbStandort.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.cmbStandort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStandort.FormattingEnabled = True
        Me.cmbStandort.Location = New System.Drawing.Point(71, 18)
        Me.cmbStandort.MaxDropDownItems = 20
        Me.cmbStandort.Name = "cmbStandort"
        Me.cmbStandort.Size = New System.Drawing.Size(348, 21)
        Me.cmbStandort.TabIndex = 0
        Me.cmbStandort.Tag = "RKV_ID"
        '
        'cmdSelectStandort
        '
        Me.cmdSelectStandort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectStandort.Image = CType(resources.GetObject("cmdSelectStandort.Image"), System.Drawing.Image)
        Me.cmdSelectStandort.Location = New System.Drawing.Point(813, 64)
        Me.cmdSelectStandort.Name = "cmdSelectStandort"
        Me.cmdSelectStandort.Size = New System.Drawing.Size(23, 23)
        Me.cmdSelectStandort.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.cmdSelectStandort, "Wählen Sie heir den Standort aus.")
        Me.cmdSelectStandort.UseVisualStyleBackColor = True
        '
        'cmdDeleteRoom
        '
        Me.cmdDeleteRoom.Image = CType(resources.GetObject("cmdDeleteRoom.Image"), System.Drawing.Image)
        Me.cmdDeleteRoom.Location = New System.Drawing.Point(277, 38)
        Me.cmdDeleteRoom.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.cmdDeleteRoom.Name = "cmdDeleteRoom"
        Me.cmdDeleteRoom.Size = New System.Drawing.Size(23, 23)
        Me.cmdDeleteRoom.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdDeleteRoom, "Raumzuweisung aufheben.")
        Me.cmdDeleteRoom.UseVisualStyleBackColor = True
        '
        'cmdDeleteStandort
        '
        Me.cmdDeleteStandort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteStandort.Image = CType(resources.GetObject("cmdDeleteStandort.Image"), System.Drawing.Image)
        Me.cmdDeleteStandort.Location = New System.Drawing.Point(840, 64)
        Me.cmdDeleteStandort.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.cmdDeleteStandort.Name = "cmdDeleteStandort"
        Me.cmdDeleteStandort.Size = New System.Drawing.Size(23, 23)
        Me.cmdDeleteStandort.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.cmdDeleteStandort, "Standortzuweisung aufheben.")
        Me.cmdDeleteStandort.UseVisualStyleBackColor = True
        '
        'cmdRoomSelect
        '
        Me.cmdRoomSelect.Image = CType(resources.GetObject("cmdRoomSelect.Image"), System.Drawing.Image)
        Me.cmdRoomSelect.Location = New System.Drawing.Point(250, 38)
        Me.cmdRoomSelect.Name = "cmdRoomSelect"
        Me.cmdRoomSelect.Size = New System.Drawing.Size(23, 23)
        Me.cmdRoomSelect.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmdRoomSelect, "Wählen Sie hier den Raum aus.")
        Me.cmdRoomSelect.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtVersicherung)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.tbDatumVW)
        Me.GroupBox2.Controls.Add(Me.dtpDatumVW)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.tbVerkehrswert)
        Me.GroupBox2.Controls.Add(Me.cmbSAPStandort)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.cmbKost)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtBuchwert)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtWertAfA)
        Me.GroupBox2.Controls.Add(Me.txtWertAnsch)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 322)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(866, 92)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Verrechnungsdaten"
        '
        'txtVersicherung
        '
        Me.errPro.SetIconAlignment(Me.txtVersicherung, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtVersicherung.Location = New System.Drawing.Point(621, 19)
        Me.txtVersicherung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVersicherung.Name = "txtVersicherung"
        Me.txtVersicherung.Size = New System.Drawing.Size(215, 20)
        Me.txtVersicherung.TabIndex = 30
        Me.txtVersicherung.Tag = "Bewertung_Versicherung_2020"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(481, 21)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(97, 13)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "Versicherungswert:"
        '
        'tbDatumVW
        '
        Me.tbDatumVW.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.tbDatumVW.Location = New System.Drawing.Point(749, 44)
        Me.tbDatumVW.MaxLength = 10
        Me.tbDatumVW.Name = "tbDatumVW"
        Me.tbDatumVW.Size = New System.Drawing.Size(65, 20)
        Me.tbDatumVW.TabIndex = 28
        Me.tbDatumVW.Tag = "Datum_verkehrswert"
        '
        'dtpDatumVW
        '
        Me.dtpDatumVW.CustomFormat = "dd.MM.yyyy"
        Me.dtpDatumVW.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatumVW.Location = New System.Drawing.Point(816, 44)
        Me.dtpDatumVW.Name = "dtpDatumVW"
        Me.dtpDatumVW.Size = New System.Drawing.Size(20, 20)
        Me.dtpDatumVW.TabIndex = 27
        Me.dtpDatumVW.Tag = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(673, 47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(68, 13)
        Me.Label21.TabIndex = 26
        Me.Label21.Tag = ""
        Me.Label21.Text = "Datum (VW):"
        '
        'tbVerkehrswert
        '
        Me.tbVerkehrswert.Location = New System.Drawing.Point(528, 44)
        Me.tbVerkehrswert.Name = "tbVerkehrswert"
        Me.tbVerkehrswert.Size = New System.Drawing.Size(120, 20)
        Me.tbVerkehrswert.TabIndex = 25
        Me.tbVerkehrswert.Tag = "Wert_Verkehrswert"
        '
        'cmbSAPStandort
        '
        Me.cmbSAPStandort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSAPStandort.FormattingEnabled = True
        Me.cmbSAPStandort.Location = New System.Drawing.Point(317, 67)
        Me.cmbSAPStandort.Name = "cmbSAPStandort"
        Me.cmbSAPStandort.Size = New System.Drawing.Size(522, 21)
        Me.cmbSAPStandort.TabIndex = 24
        Me.cmbSAPStandort.Tag = "sapOrt"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(243, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "SAP-Standort"
        '
        'cmbKost
        '
        Me.cmbKost.FormattingEnabled = True
        Me.cmbKost.Location = New System.Drawing.Point(118, 18)
        Me.cmbKost.Name = "cmbKost"
        Me.cmbKost.Size = New System.Drawing.Size(343, 21)
        Me.cmbKost.TabIndex = 0
        Me.cmbKost.Tag = "Kostenstelle"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Kostenstelle:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Anschaffungswert:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(449, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 13)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Verkehrswert:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(256, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Buchwert:"
        '
        'txtBuchwert
        '
        Me.errPro.SetIconAlignment(Me.txtBuchwert, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtBuchwert.Location = New System.Drawing.Point(317, 44)
        Me.txtBuchwert.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBuchwert.Name = "txtBuchwert"
        Me.txtBuchwert.Size = New System.Drawing.Size(120, 20)
        Me.txtBuchwert.TabIndex = 3
        Me.txtBuchwert.Tag = "Wert_Buchwert"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "kumul AfA:"
        '
        'txtWertAfA
        '
        Me.errPro.SetIconAlignment(Me.txtWertAfA, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtWertAfA.Location = New System.Drawing.Point(118, 68)
        Me.txtWertAfA.Margin = New System.Windows.Forms.Padding(2)
        Me.txtWertAfA.Name = "txtWertAfA"
        Me.txtWertAfA.Size = New System.Drawing.Size(120, 20)
        Me.txtWertAfA.TabIndex = 2
        Me.txtWertAfA.Tag = "Wert_KumulAfa"
        '
        'txtWertAnsch
        '
        Me.errPro.SetIconAlignment(Me.txtWertAnsch, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txtWertAnsch.Location = New System.Drawing.Point(118, 44)
        Me.txtWertAnsch.Margin = New System.Windows.Forms.Padding(2)
        Me.txtWertAnsch.Name = "txtWertAnsch"
        Me.txtWertAnsch.Size = New System.Drawing.Size(120, 20)
        Me.txtWertAnsch.TabIndex = 1
        Me.txtWertAnsch.Tag = "Wert_Ansch"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtKommentar)
        Me.GroupBox1.Controls.Add(Me.txtPapierformat)
        Me.GroupBox1.Controls.Add(Me.txtGerahmt)
        Me.GroupBox1.Controls.Add(Me.txtPublikation)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtTextDatierung)
        Me.GroupBox1.Controls.Add(Me.cmbZustand)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.dtDatierung)
        Me.GroupBox1.Controls.Add(Me.txtDatumDatierung)
        Me.GroupBox1.Controls.Add(Me.cmbSujet)
        Me.GroupBox1.Controls.Add(Me.cmbKategorie)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmbArt)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtKuenstler)
        Me.GroupBox1.Controls.Add(Me.txtAbmessung)
        Me.GroupBox1.Controls.Add(Me.txtBezeichnung)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 196)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(869, 120)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kunstgegenstand"
        '
        'txtKommentar
        '
        Me.txtKommentar.Location = New System.Drawing.Point(682, 90)
        Me.txtKommentar.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKommentar.Name = "txtKommentar"
        Me.txtKommentar.Size = New System.Drawing.Size(182, 20)
        Me.txtKommentar.TabIndex = 41
        Me.txtKommentar.Tag = "KommentarProfA"
        '
        'txtPapierformat
        '
        Me.txtPapierformat.Location = New System.Drawing.Point(682, 18)
        Me.txtPapierformat.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPapierformat.Name = "txtPapierformat"
        Me.txtPapierformat.Size = New System.Drawing.Size(182, 20)
        Me.txtPapierformat.TabIndex = 38
        Me.txtPapierformat.Tag = "Papierformat"
        '
        'txtGerahmt
        '
        Me.txtGerahmt.Location = New System.Drawing.Point(682, 43)
        Me.txtGerahmt.Margin = New System.Windows.Forms.Padding(2)
        Me.txtGerahmt.Name = "txtGerahmt"
        Me.txtGerahmt.Size = New System.Drawing.Size(182, 20)
        Me.txtGerahmt.TabIndex = 39
        Me.txtGerahmt.Tag = "Gerahmt"
        '
        'txtPublikation
        '
        Me.txtPublikation.Location = New System.Drawing.Point(682, 66)
        Me.txtPublikation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPublikation.Name = "txtPublikation"
        Me.txtPublikation.Size = New System.Drawing.Size(182, 20)
        Me.txtPublikation.TabIndex = 40
        Me.txtPublikation.Tag = "Publikation"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(618, 89)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(60, 13)
        Me.Label27.TabIndex = 37
        Me.Label27.Text = "Kommentar"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(618, 65)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(59, 13)
        Me.Label32.TabIndex = 32
        Me.Label32.Text = "Publikation"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(617, 41)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(47, 13)
        Me.Label33.TabIndex = 33
        Me.Label33.Text = "Gerahmt"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(611, 21)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(66, 13)
        Me.Label34.TabIndex = 34
        Me.Label34.Text = "Papierformat"
        '
        'txtTextDatierung
        '
        Me.txtTextDatierung.Location = New System.Drawing.Point(210, 90)
        Me.txtTextDatierung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTextDatierung.Name = "txtTextDatierung"
        Me.txtTextDatierung.Size = New System.Drawing.Size(90, 20)
        Me.txtTextDatierung.TabIndex = 30
        Me.txtTextDatierung.Tag = "TextDatierung"
        '
        'cmbZustand
        '
        Me.cmbZustand.FormattingEnabled = True
        Me.cmbZustand.Location = New System.Drawing.Point(414, 90)
        Me.cmbZustand.Name = "cmbZustand"
        Me.cmbZustand.Size = New System.Drawing.Size(177, 21)
        Me.cmbZustand.TabIndex = 29
        Me.cmbZustand.Tag = "Zustand"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(346, 93)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(49, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "Zustand:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 93)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Datierung:"
        '
        'dtDatierung
        '
        Me.dtDatierung.CustomFormat = "dd.MM.yyyy"
        Me.dtDatierung.Location = New System.Drawing.Point(185, 90)
        Me.dtDatierung.Name = "dtDatierung"
        Me.dtDatierung.Size = New System.Drawing.Size(20, 20)
        Me.dtDatierung.TabIndex = 26
        '
        'txtDatumDatierung
        '
        Me.txtDatumDatierung.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.InfoColor
        Me.txtDatumDatierung.Location = New System.Drawing.Point(118, 90)
        Me.txtDatumDatierung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDatumDatierung.MaxLength = 10
        Me.txtDatumDatierung.Name = "txtDatumDatierung"
        Me.txtDatumDatierung.ReadOnly = True
        Me.txtDatumDatierung.Size = New System.Drawing.Size(65, 20)
        Me.txtDatumDatierung.TabIndex = 25
        Me.txtDatumDatierung.Tag = "DatumDatierung"
        '
        'cmbSujet
        '
        Me.cmbSujet.FormattingEnabled = True
        Me.cmbSujet.Location = New System.Drawing.Point(414, 65)
        Me.cmbSujet.Name = "cmbSujet"
        Me.cmbSujet.Size = New System.Drawing.Size(177, 21)
        Me.cmbSujet.TabIndex = 24
        Me.cmbSujet.Tag = "Sujet"
        '
        'cmbKategorie
        '
        Me.cmbKategorie.FormattingEnabled = True
        Me.cmbKategorie.Location = New System.Drawing.Point(414, 42)
        Me.cmbKategorie.Name = "cmbKategorie"
        Me.cmbKategorie.Size = New System.Drawing.Size(177, 21)
        Me.cmbKategorie.TabIndex = 24
        Me.cmbKategorie.Tag = "Kategorie"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Künstler:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(346, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(31, 13)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "Sujet"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(345, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 13)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Kategorie"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(314, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Art / Technik-Typ:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 45)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Abmessungen"
        '
        'cmbArt
        '
        Me.cmbArt.FormattingEnabled = True
        Me.cmbArt.Location = New System.Drawing.Point(414, 18)
        Me.cmbArt.Name = "cmbArt"
        Me.cmbArt.Size = New System.Drawing.Size(177, 21)
        Me.cmbArt.TabIndex = 3
        Me.cmbArt.Tag = "Art"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Bezeichnung/Titel:"
        '
        'txtKuenstler
        '
        Me.txtKuenstler.Location = New System.Drawing.Point(118, 18)
        Me.txtKuenstler.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKuenstler.Name = "txtKuenstler"
        Me.txtKuenstler.Size = New System.Drawing.Size(182, 20)
        Me.txtKuenstler.TabIndex = 0
        Me.txtKuenstler.Tag = "Kuenstler"
        '
        'txtAbmessung
        '
        Me.txtAbmessung.Location = New System.Drawing.Point(118, 43)
        Me.txtAbmessung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAbmessung.Name = "txtAbmessung"
        Me.txtAbmessung.Size = New System.Drawing.Size(182, 20)
        Me.txtAbmessung.TabIndex = 1
        Me.txtAbmessung.Tag = "Abmessung"
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.Location = New System.Drawing.Point(118, 66)
        Me.txtBezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.Size = New System.Drawing.Size(182, 20)
        Me.txtBezeichnung.TabIndex = 2
        Me.txtBezeichnung.Tag = "Bezeichnung"
        '
        'tpBem
        '
        Me.tpBem.Controls.Add(Me.tbBemerkung)
        Me.tpBem.Location = New System.Drawing.Point(4, 22)
        Me.tpBem.Name = "tpBem"
        Me.tpBem.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBem.Size = New System.Drawing.Size(883, 501)
        Me.tpBem.TabIndex = 2
        Me.tpBem.Text = "Bemerkung"
        Me.tpBem.UseVisualStyleBackColor = True
        '
        'tbBemerkung
        '
        Me.tbBemerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBemerkung.Location = New System.Drawing.Point(7, 7)
        Me.tbBemerkung.MaxLength = 500
        Me.tbBemerkung.Multiline = True
        Me.tbBemerkung.Name = "tbBemerkung"
        Me.tbBemerkung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbBemerkung.Size = New System.Drawing.Size(870, 401)
        Me.tbBemerkung.TabIndex = 0
        Me.tbBemerkung.Tag = "Bemerkung"
        '
        'tpImage
        '
        Me.tpImage.Controls.Add(Me.FlowLayoutPanel1)
        Me.tpImage.Controls.Add(Me.prgDoc)
        Me.tpImage.Controls.Add(Me.lnkOpenImage)
        Me.tpImage.Controls.Add(Me.cmdNewImage)
        Me.tpImage.Controls.Add(Me.cmdDeleteImage)
        Me.tpImage.Location = New System.Drawing.Point(4, 22)
        Me.tpImage.Name = "tpImage"
        Me.tpImage.Padding = New System.Windows.Forms.Padding(3)
        Me.tpImage.Size = New System.Drawing.Size(883, 501)
        Me.tpImage.TabIndex = 1
        Me.tpImage.Text = "Bildvorschau"
        Me.tpImage.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.imgPreview1)
        Me.FlowLayoutPanel1.Controls.Add(Me.imgPreview2)
        Me.FlowLayoutPanel1.Controls.Add(Me.imgPreview3)
        Me.FlowLayoutPanel1.Controls.Add(Me.imgPreview4)
        Me.FlowLayoutPanel1.Controls.Add(Me.imgPreview5)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblNoImFound)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(176, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1181, 385)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'imgPreview1
        '
        Me.imgPreview1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview1.Location = New System.Drawing.Point(3, 3)
        Me.imgPreview1.Name = "imgPreview1"
        Me.imgPreview1.Size = New System.Drawing.Size(230, 200)
        Me.imgPreview1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview1.TabIndex = 2
        Me.imgPreview1.TabStop = False
        '
        'imgPreview2
        '
        Me.imgPreview2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview2.Location = New System.Drawing.Point(239, 3)
        Me.imgPreview2.Name = "imgPreview2"
        Me.imgPreview2.Size = New System.Drawing.Size(230, 200)
        Me.imgPreview2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview2.TabIndex = 5
        Me.imgPreview2.TabStop = False
        '
        'imgPreview3
        '
        Me.imgPreview3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview3.Location = New System.Drawing.Point(475, 3)
        Me.imgPreview3.Name = "imgPreview3"
        Me.imgPreview3.Size = New System.Drawing.Size(230, 200)
        Me.imgPreview3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview3.TabIndex = 6
        Me.imgPreview3.TabStop = False
        '
        'imgPreview4
        '
        Me.imgPreview4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview4.Location = New System.Drawing.Point(711, 3)
        Me.imgPreview4.Name = "imgPreview4"
        Me.imgPreview4.Size = New System.Drawing.Size(230, 200)
        Me.imgPreview4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview4.TabIndex = 8
        Me.imgPreview4.TabStop = False
        '
        'imgPreview5
        '
        Me.imgPreview5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview5.Location = New System.Drawing.Point(947, 3)
        Me.imgPreview5.Name = "imgPreview5"
        Me.imgPreview5.Size = New System.Drawing.Size(230, 200)
        Me.imgPreview5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview5.TabIndex = 9
        Me.imgPreview5.TabStop = False
        '
        'lblNoImFound
        '
        Me.lblNoImFound.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoImFound.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoImFound.ForeColor = System.Drawing.Color.DarkRed
        Me.errPro.SetIconAlignment(Me.lblNoImFound, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.lblNoImFound.Location = New System.Drawing.Point(3, 206)
        Me.lblNoImFound.Name = "lblNoImFound"
        Me.lblNoImFound.Size = New System.Drawing.Size(219, 56)
        Me.lblNoImFound.TabIndex = 10
        Me.lblNoImFound.Text = "Es wurde leider kein Bild gefunden!"
        Me.lblNoImFound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'prgDoc
        '
        Me.prgDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgDoc.Location = New System.Drawing.Point(9, 294)
        Me.prgDoc.Name = "prgDoc"
        Me.prgDoc.Size = New System.Drawing.Size(891, 23)
        Me.prgDoc.TabIndex = 4
        '
        'lnkOpenImage
        '
        Me.lnkOpenImage.AutoSize = True
        Me.lnkOpenImage.Location = New System.Drawing.Point(6, 76)
        Me.lnkOpenImage.Name = "lnkOpenImage"
        Me.lnkOpenImage.Size = New System.Drawing.Size(81, 13)
        Me.lnkOpenImage.TabIndex = 2
        Me.lnkOpenImage.TabStop = True
        Me.lnkOpenImage.Text = "Bild(er) öffnen..."
        '
        'cmdNewImage
        '
        Me.cmdNewImage.Image = CType(resources.GetObject("cmdNewImage.Image"), System.Drawing.Image)
        Me.cmdNewImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNewImage.Location = New System.Drawing.Point(6, 6)
        Me.cmdNewImage.Name = "cmdNewImage"
        Me.cmdNewImage.Size = New System.Drawing.Size(92, 24)
        Me.cmdNewImage.TabIndex = 0
        Me.cmdNewImage.Text = "Neues Bild..."
        Me.cmdNewImage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNewImage.UseVisualStyleBackColor = True
        Me.cmdNewImage.Visible = False
        '
        'cmdDeleteImage
        '
        Me.cmdDeleteImage.Image = CType(resources.GetObject("cmdDeleteImage.Image"), System.Drawing.Image)
        Me.cmdDeleteImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeleteImage.Location = New System.Drawing.Point(6, 35)
        Me.cmdDeleteImage.Name = "cmdDeleteImage"
        Me.cmdDeleteImage.Size = New System.Drawing.Size(92, 24)
        Me.cmdDeleteImage.TabIndex = 1
        Me.cmdDeleteImage.Text = "Bild löschen"
        Me.cmdDeleteImage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDeleteImage.UseVisualStyleBackColor = True
        Me.cmdDeleteImage.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(883, 501)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Inhalt"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(710, 530)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Abbrechen"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(804, 530)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Padding = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'errPro
        '
        Me.errPro.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errPro.ContainerControl = Me
        '
        'ucDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.MinimumSize = New System.Drawing.Size(0, 483)
        Me.Name = "ucDetails"
        Me.Size = New System.Drawing.Size(897, 560)
        Me.TabControl1.ResumeLayout(False)
        Me.tpDetails.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpBem.ResumeLayout(False)
        Me.tpBem.PerformLayout()
        Me.tpImage.ResumeLayout(False)
        Me.tpImage.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.imgPreview1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpDetails As System.Windows.Forms.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtBezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents txtInventarNr As System.Windows.Forms.TextBox
    Friend WithEvents txtBuchwert As System.Windows.Forms.TextBox
    Friend WithEvents txtWertAfA As System.Windows.Forms.TextBox
    Friend WithEvents txtWertAnsch As System.Windows.Forms.TextBox
    Friend WithEvents txtDatumAktivierung As System.Windows.Forms.TextBox
    Friend WithEvents txtAnlage As System.Windows.Forms.TextBox
    Friend WithEvents txtUNr As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tpImage As System.Windows.Forms.TabPage
    Friend WithEvents errPro As System.Windows.Forms.ErrorProvider
    Friend WithEvents dtAktivierung As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSelectStandort As System.Windows.Forms.Button
    Friend WithEvents cmdRoomSelect As System.Windows.Forms.Button
    Friend WithEvents txtRaumId As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbStandort As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbArt As System.Windows.Forms.ComboBox
    Friend WithEvents txtAbmessung As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDeleteStandort As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteRoom As System.Windows.Forms.Button
    Friend WithEvents cmdSetRoom As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbKost As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdNewImage As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteImage As System.Windows.Forms.Button
    Friend WithEvents lnkOpenImage As System.Windows.Forms.LinkLabel
    Friend WithEvents tpBem As System.Windows.Forms.TabPage
    Friend WithEvents tbBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents tbHersteller As System.Windows.Forms.TextBox
    Friend WithEvents tbLieferant As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbSAPStandort As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbraumnr As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectMitarbeiter As System.Windows.Forms.Button
    Friend WithEvents txtMitarbeiter As System.Windows.Forms.TextBox
    Friend WithEvents prgDoc As System.Windows.Forms.ProgressBar
    Friend WithEvents chkAlleSelektierten As System.Windows.Forms.CheckBox
    Friend WithEvents cmdZoomToRoom As System.Windows.Forms.Button
    Friend WithEvents lblDokumente As System.Windows.Forms.LinkLabel
    Friend WithEvents imgPreview2 As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents imgPreview1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgPreview3 As System.Windows.Forms.PictureBox
    Friend WithEvents imgPreview4 As System.Windows.Forms.PictureBox
    Friend WithEvents imgPreview5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoImFound As System.Windows.Forms.Label
    Friend WithEvents dtpDatumVW As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents tbVerkehrswert As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tbDatumVW As System.Windows.Forms.TextBox
    Friend WithEvents cmbKategorie As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbSujet As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtDatierung As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDatumDatierung As System.Windows.Forms.TextBox
    Friend WithEvents cmbZustand As System.Windows.Forms.ComboBox
    Friend WithEvents txtTextDatierung As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents tbDatumAngebot As System.Windows.Forms.TextBox
    Friend WithEvents dtpVergleich As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtAngebot As System.Windows.Forms.TextBox
    Friend WithEvents cmbVerobj As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtSchaetzwert As System.Windows.Forms.TextBox
    Friend WithEvents txtZuschlag As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtKommentar As System.Windows.Forms.TextBox
    Friend WithEvents txtPapierformat As System.Windows.Forms.TextBox
    Friend WithEvents txtGerahmt As System.Windows.Forms.TextBox
    Friend WithEvents txtPublikation As System.Windows.Forms.TextBox
    Friend WithEvents txtKuenstler As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtVersicherung As System.Windows.Forms.TextBox
End Class
