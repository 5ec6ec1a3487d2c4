Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fo_haupt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fo_haupt))
        Me.dlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.tb_quellpfad = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bt_kopiestart = New System.Windows.Forms.Button()
        Me.bt_beenden = New System.Windows.Forms.Button()
        Me.tb_neuerpfad = New System.Windows.Forms.TextBox()
        Me.bt_zielordner = New System.Windows.Forms.Button()
        Me.cb_projektdatei = New System.Windows.Forms.CheckBox()
        Me.ofd_ivdatei = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rb_alliam = New System.Windows.Forms.RadioButton()
        Me.rb_allivdatpfad = New System.Windows.Forms.RadioButton()
        Me.lbl_hauptzeichnung = New System.Windows.Forms.Label()
        Me.cb_firstdraw = New System.Windows.Forms.ComboBox()
        Me.rb_onlyivfile = New System.Windows.Forms.RadioButton()
        Me.rb_kopieordneridw = New System.Windows.Forms.RadioButton()
        Me.ss_hauptform = New System.Windows.Forms.StatusStrip()
        Me.tsslbl_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslbl_anzahl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslbl_modus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslbl_verbindung = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tslbl_topmenue1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cb_bauteilbestandsnummer = New System.Windows.Forms.CheckBox()
        Me.bt_protokoll = New System.Windows.Forms.Button()
        Me.tb_iamstartnumber = New System.Windows.Forms.TextBox()
        Me.lbl_hinweisiptstartnumber = New System.Windows.Forms.Label()
        Me.tb_iptstartnumber = New System.Windows.Forms.TextBox()
        Me.lbl_hinweisiamstrtnumber = New System.Windows.Forms.Label()
        Me.lbl_numberiam = New System.Windows.Forms.Label()
        Me.lbl_iptnumber = New System.Windows.Forms.Label()
        Me.tb_iamnumber = New System.Windows.Forms.TextBox()
        Me.tb_iptnumber = New System.Windows.Forms.TextBox()
        Me.tc_umbenennen = New System.Windows.Forms.TabControl()
        Me.tp_suchenersetzen = New System.Windows.Forms.TabPage()
        Me.lbl_altername = New System.Windows.Forms.Label()
        Me.rb_nachtext = New System.Windows.Forms.RadioButton()
        Me.cb_namenersetzen = New System.Windows.Forms.CheckBox()
        Me.lbl_ersetzen = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rb_vortext = New System.Windows.Forms.RadioButton()
        Me.tb_ersetzendurch = New System.Windows.Forms.TextBox()
        Me.tb_anhang = New System.Windows.Forms.TextBox()
        Me.tb_vorhtext = New System.Windows.Forms.TextBox()
        Me.cbvornachtext = New System.Windows.Forms.CheckBox()
        Me.tp_nummerngenerator = New System.Windows.Forms.TabPage()
        Me.lbl_stellig = New System.Windows.Forms.Label()
        Me.cb_stellen = New System.Windows.Forms.ComboBox()
        Me.cb_nummern_x_stellig = New System.Windows.Forms.CheckBox()
        Me.cb_bgtreerename = New System.Windows.Forms.CheckBox()
        Me.bt_bgname = New System.Windows.Forms.Button()
        Me.cb_modelclean = New System.Windows.Forms.CheckBox()
        Me.bt_bgclean = New System.Windows.Forms.Button()
        Me.cb_deleteidw = New System.Windows.Forms.CheckBox()
        Me.cb_appendbez = New System.Windows.Forms.CheckBox()
        Me.gb_pfade = New System.Windows.Forms.GroupBox()
        Me.rb_copyall = New System.Windows.Forms.RadioButton()
        Me.tb_ordnernichtkopieren = New System.Windows.Forms.TextBox()
        Me.rb_ordnerauslassen = New System.Windows.Forms.RadioButton()
        Me.cb_nurdateienpfad = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.ss_hauptform.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tc_umbenennen.SuspendLayout()
        Me.tp_suchenersetzen.SuspendLayout()
        Me.tp_nummerngenerator.SuspendLayout()
        Me.gb_pfade.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(406, 157)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 23)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'tb_quellpfad
        '
        Me.tb_quellpfad.AllowDrop = True
        Me.tb_quellpfad.Location = New System.Drawing.Point(10, 140)
        Me.tb_quellpfad.Multiline = True
        Me.tb_quellpfad.Name = "tb_quellpfad"
        Me.tb_quellpfad.ReadOnly = True
        Me.tb_quellpfad.Size = New System.Drawing.Size(390, 40)
        Me.tb_quellpfad.TabIndex = 1
        Me.tb_quellpfad.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 234)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Zielpfad:"
        '
        'bt_kopiestart
        '
        Me.bt_kopiestart.Location = New System.Drawing.Point(16, 728)
        Me.bt_kopiestart.Name = "bt_kopiestart"
        Me.bt_kopiestart.Size = New System.Drawing.Size(137, 23)
        Me.bt_kopiestart.TabIndex = 7
        Me.bt_kopiestart.Text = "Strukturkopie"
        Me.bt_kopiestart.UseVisualStyleBackColor = True
        '
        'bt_beenden
        '
        Me.bt_beenden.Location = New System.Drawing.Point(377, 728)
        Me.bt_beenden.Name = "bt_beenden"
        Me.bt_beenden.Size = New System.Drawing.Size(75, 23)
        Me.bt_beenden.TabIndex = 8
        Me.bt_beenden.Text = "Beenden"
        Me.bt_beenden.UseVisualStyleBackColor = True
        '
        'tb_neuerpfad
        '
        Me.tb_neuerpfad.AllowDrop = True
        Me.tb_neuerpfad.Location = New System.Drawing.Point(20, 250)
        Me.tb_neuerpfad.Multiline = True
        Me.tb_neuerpfad.Name = "tb_neuerpfad"
        Me.tb_neuerpfad.Size = New System.Drawing.Size(390, 40)
        Me.tb_neuerpfad.TabIndex = 12
        '
        'bt_zielordner
        '
        Me.bt_zielordner.Location = New System.Drawing.Point(416, 247)
        Me.bt_zielordner.Name = "bt_zielordner"
        Me.bt_zielordner.Size = New System.Drawing.Size(26, 23)
        Me.bt_zielordner.TabIndex = 13
        Me.bt_zielordner.Text = "..."
        Me.bt_zielordner.UseVisualStyleBackColor = True
        '
        'cb_projektdatei
        '
        Me.cb_projektdatei.AutoSize = True
        Me.cb_projektdatei.Checked = True
        Me.cb_projektdatei.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_projektdatei.Enabled = False
        Me.cb_projektdatei.Location = New System.Drawing.Point(234, 536)
        Me.cb_projektdatei.Name = "cb_projektdatei"
        Me.cb_projektdatei.Size = New System.Drawing.Size(126, 17)
        Me.cb_projektdatei.TabIndex = 18
        Me.cb_projektdatei.Text = "Projektdatei kopieren"
        Me.cb_projektdatei.UseVisualStyleBackColor = True
        '
        'ofd_ivdatei
        '
        Me.ofd_ivdatei.FileName = "OpenFileDialog1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_alliam)
        Me.GroupBox1.Controls.Add(Me.rb_allivdatpfad)
        Me.GroupBox1.Controls.Add(Me.lbl_hauptzeichnung)
        Me.GroupBox1.Controls.Add(Me.cb_firstdraw)
        Me.GroupBox1.Controls.Add(Me.rb_onlyivfile)
        Me.GroupBox1.Controls.Add(Me.rb_kopieordneridw)
        Me.GroupBox1.Controls.Add(Me.tb_quellpfad)
        Me.GroupBox1.Controls.Add(Me.btnBrowse)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(439, 198)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Strukturkopie von..."
        '
        'rb_alliam
        '
        Me.rb_alliam.AutoSize = True
        Me.rb_alliam.Location = New System.Drawing.Point(173, 60)
        Me.rb_alliam.Name = "rb_alliam"
        Me.rb_alliam.Size = New System.Drawing.Size(108, 17)
        Me.rb_alliam.TabIndex = 7
        Me.rb_alliam.Text = "alle .iam aus Pfad"
        Me.rb_alliam.UseVisualStyleBackColor = True
        '
        'rb_allivdatpfad
        '
        Me.rb_allivdatpfad.AutoSize = True
        Me.rb_allivdatpfad.Location = New System.Drawing.Point(23, 60)
        Me.rb_allivdatpfad.Name = "rb_allivdatpfad"
        Me.rb_allivdatpfad.Size = New System.Drawing.Size(139, 17)
        Me.rb_allivdatpfad.TabIndex = 6
        Me.rb_allivdatpfad.Text = "alle IV Dateien aus Pfad"
        Me.rb_allivdatpfad.UseVisualStyleBackColor = True
        '
        'lbl_hauptzeichnung
        '
        Me.lbl_hauptzeichnung.AutoSize = True
        Me.lbl_hauptzeichnung.Location = New System.Drawing.Point(56, 86)
        Me.lbl_hauptzeichnung.Name = "lbl_hauptzeichnung"
        Me.lbl_hauptzeichnung.Size = New System.Drawing.Size(88, 13)
        Me.lbl_hauptzeichnung.TabIndex = 5
        Me.lbl_hauptzeichnung.Text = "Hauptzeichnung:"
        '
        'cb_firstdraw
        '
        Me.cb_firstdraw.FormattingEnabled = True
        Me.cb_firstdraw.Location = New System.Drawing.Point(59, 102)
        Me.cb_firstdraw.Name = "cb_firstdraw"
        Me.cb_firstdraw.Size = New System.Drawing.Size(341, 21)
        Me.cb_firstdraw.TabIndex = 4
        '
        'rb_onlyivfile
        '
        Me.rb_onlyivfile.AutoSize = True
        Me.rb_onlyivfile.Location = New System.Drawing.Point(23, 14)
        Me.rb_onlyivfile.Name = "rb_onlyivfile"
        Me.rb_onlyivfile.Size = New System.Drawing.Size(326, 17)
        Me.rb_onlyivfile.TabIndex = 3
        Me.rb_onlyivfile.Text = "einzelnen Dateien (*.ipt; *.iam, *.idw) (inkl. unterdrückte Objekte)"
        Me.rb_onlyivfile.UseVisualStyleBackColor = True
        '
        'rb_kopieordneridw
        '
        Me.rb_kopieordneridw.AutoSize = True
        Me.rb_kopieordneridw.Checked = True
        Me.rb_kopieordneridw.Location = New System.Drawing.Point(23, 37)
        Me.rb_kopieordneridw.Name = "rb_kopieordneridw"
        Me.rb_kopieordneridw.Size = New System.Drawing.Size(313, 17)
        Me.rb_kopieordneridw.TabIndex = 2
        Me.rb_kopieordneridw.TabStop = True
        Me.rb_kopieordneridw.Text = "allen Zeichnungen aus Ordner... (ohne unterdrückte Objekte)"
        Me.rb_kopieordneridw.UseVisualStyleBackColor = True
        '
        'ss_hauptform
        '
        Me.ss_hauptform.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslbl_status, Me.ToolStripStatusLabel3, Me.tsslbl_anzahl, Me.ToolStripStatusLabel1, Me.tsslbl_modus, Me.ToolStripStatusLabel2, Me.tslbl_verbindung})
        Me.ss_hauptform.Location = New System.Drawing.Point(0, 759)
        Me.ss_hauptform.Name = "ss_hauptform"
        Me.ss_hauptform.Size = New System.Drawing.Size(464, 22)
        Me.ss_hauptform.TabIndex = 25
        Me.ss_hauptform.Text = "StatusStrip1"
        '
        'tsslbl_status
        '
        Me.tsslbl_status.Name = "tsslbl_status"
        Me.tsslbl_status.Size = New System.Drawing.Size(39, 17)
        Me.tsslbl_status.Text = "Status"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel3.Text = "|"
        '
        'tsslbl_anzahl
        '
        Me.tsslbl_anzahl.Name = "tsslbl_anzahl"
        Me.tsslbl_anzahl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tsslbl_anzahl.Size = New System.Drawing.Size(13, 17)
        Me.tsslbl_anzahl.Text = "0"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'tsslbl_modus
        '
        Me.tsslbl_modus.Name = "tsslbl_modus"
        Me.tsslbl_modus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tsslbl_modus.Size = New System.Drawing.Size(50, 17)
        Me.tsslbl_modus.Text = "manuell"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'tslbl_verbindung
        '
        Me.tslbl_verbindung.Name = "tslbl_verbindung"
        Me.tslbl_verbindung.Size = New System.Drawing.Size(94, 17)
        Me.tslbl_verbindung.Text = "nicht verbunden"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslbl_topmenue1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(464, 25)
        Me.ToolStrip1.TabIndex = 26
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslbl_topmenue1
        '
        Me.tslbl_topmenue1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeToolStripMenuItem, Me.BeendenToolStripMenuItem})
        Me.tslbl_topmenue1.Name = "tslbl_topmenue1"
        Me.tslbl_topmenue1.Size = New System.Drawing.Size(77, 22)
        Me.tslbl_topmenue1.Text = "Programm"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.Image = My.Resources.Resources._69
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HilfeToolStripMenuItem.Text = "Über"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Image = My.Resources.Resources._9
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        '
        'cb_bauteilbestandsnummer
        '
        Me.cb_bauteilbestandsnummer.AutoSize = True
        Me.cb_bauteilbestandsnummer.Checked = True
        Me.cb_bauteilbestandsnummer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_bauteilbestandsnummer.Location = New System.Drawing.Point(16, 536)
        Me.cb_bauteilbestandsnummer.Name = "cb_bauteilbestandsnummer"
        Me.cb_bauteilbestandsnummer.Size = New System.Drawing.Size(207, 17)
        Me.cb_bauteilbestandsnummer.TabIndex = 27
        Me.cb_bauteilbestandsnummer.Text = "Bauteil/Bestandsnummer = Dateiname"
        Me.ToolTip1.SetToolTip(Me.cb_bauteilbestandsnummer, "Bauteilnummer immer; Bestandsnummer ungleich ""-"" oder Leer")
        Me.cb_bauteilbestandsnummer.UseVisualStyleBackColor = True
        '
        'bt_protokoll
        '
        Me.bt_protokoll.Enabled = False
        Me.bt_protokoll.Location = New System.Drawing.Point(286, 728)
        Me.bt_protokoll.Name = "bt_protokoll"
        Me.bt_protokoll.Size = New System.Drawing.Size(75, 23)
        Me.bt_protokoll.TabIndex = 27
        Me.bt_protokoll.Text = "Protokoll anzeigen"
        Me.bt_protokoll.UseVisualStyleBackColor = True
        '
        'tb_iamstartnumber
        '
        Me.tb_iamstartnumber.Location = New System.Drawing.Point(9, 86)
        Me.tb_iamstartnumber.Name = "tb_iamstartnumber"
        Me.tb_iamstartnumber.Size = New System.Drawing.Size(29, 20)
        Me.tb_iamstartnumber.TabIndex = 7
        Me.tb_iamstartnumber.Text = "1"
        '
        'lbl_hinweisiptstartnumber
        '
        Me.lbl_hinweisiptstartnumber.AutoSize = True
        Me.lbl_hinweisiptstartnumber.Location = New System.Drawing.Point(221, 70)
        Me.lbl_hinweisiptstartnumber.Name = "lbl_hinweisiptstartnumber"
        Me.lbl_hinweisiptstartnumber.Size = New System.Drawing.Size(168, 13)
        Me.lbl_hinweisiptstartnumber.TabIndex = 6
        Me.lbl_hinweisiptstartnumber.Text = "Platzhalter ""#iptnr"" beginnend mit:"
        '
        'tb_iptstartnumber
        '
        Me.tb_iptstartnumber.Location = New System.Drawing.Point(224, 86)
        Me.tb_iptstartnumber.Name = "tb_iptstartnumber"
        Me.tb_iptstartnumber.Size = New System.Drawing.Size(29, 20)
        Me.tb_iptstartnumber.TabIndex = 5
        Me.tb_iptstartnumber.Text = "1"
        '
        'lbl_hinweisiamstrtnumber
        '
        Me.lbl_hinweisiamstrtnumber.AutoSize = True
        Me.lbl_hinweisiamstrtnumber.Location = New System.Drawing.Point(6, 70)
        Me.lbl_hinweisiamstrtnumber.Name = "lbl_hinweisiamstrtnumber"
        Me.lbl_hinweisiamstrtnumber.Size = New System.Drawing.Size(173, 13)
        Me.lbl_hinweisiamstrtnumber.TabIndex = 4
        Me.lbl_hinweisiamstrtnumber.Text = "Platzhalter ""#iamnr"" beginnend mit:"
        '
        'lbl_numberiam
        '
        Me.lbl_numberiam.AutoSize = True
        Me.lbl_numberiam.Location = New System.Drawing.Point(6, 31)
        Me.lbl_numberiam.Name = "lbl_numberiam"
        Me.lbl_numberiam.Size = New System.Drawing.Size(71, 13)
        Me.lbl_numberiam.TabIndex = 3
        Me.lbl_numberiam.Text = "Nummer IAM:"
        '
        'lbl_iptnumber
        '
        Me.lbl_iptnumber.AutoSize = True
        Me.lbl_iptnumber.Location = New System.Drawing.Point(221, 31)
        Me.lbl_iptnumber.Name = "lbl_iptnumber"
        Me.lbl_iptnumber.Size = New System.Drawing.Size(69, 13)
        Me.lbl_iptnumber.TabIndex = 2
        Me.lbl_iptnumber.Text = "Nummer IPT:"
        '
        'tb_iamnumber
        '
        Me.tb_iamnumber.Location = New System.Drawing.Point(9, 47)
        Me.tb_iamnumber.Name = "tb_iamnumber"
        Me.tb_iamnumber.Size = New System.Drawing.Size(181, 20)
        Me.tb_iamnumber.TabIndex = 1
        Me.tb_iamnumber.Text = "#iamnr"
        '
        'tb_iptnumber
        '
        Me.tb_iptnumber.Location = New System.Drawing.Point(224, 47)
        Me.tb_iptnumber.Name = "tb_iptnumber"
        Me.tb_iptnumber.Size = New System.Drawing.Size(180, 20)
        Me.tb_iptnumber.TabIndex = 0
        Me.tb_iptnumber.Text = "#iptnr"
        '
        'tc_umbenennen
        '
        Me.tc_umbenennen.Controls.Add(Me.tp_suchenersetzen)
        Me.tc_umbenennen.Controls.Add(Me.tp_nummerngenerator)
        Me.tc_umbenennen.Location = New System.Drawing.Point(16, 296)
        Me.tc_umbenennen.Name = "tc_umbenennen"
        Me.tc_umbenennen.SelectedIndex = 0
        Me.tc_umbenennen.Size = New System.Drawing.Size(439, 167)
        Me.tc_umbenennen.TabIndex = 30
        '
        'tp_suchenersetzen
        '
        Me.tp_suchenersetzen.Controls.Add(Me.lbl_altername)
        Me.tp_suchenersetzen.Controls.Add(Me.rb_nachtext)
        Me.tp_suchenersetzen.Controls.Add(Me.cb_namenersetzen)
        Me.tp_suchenersetzen.Controls.Add(Me.lbl_ersetzen)
        Me.tp_suchenersetzen.Controls.Add(Me.Label1)
        Me.tp_suchenersetzen.Controls.Add(Me.rb_vortext)
        Me.tp_suchenersetzen.Controls.Add(Me.tb_ersetzendurch)
        Me.tp_suchenersetzen.Controls.Add(Me.tb_anhang)
        Me.tp_suchenersetzen.Controls.Add(Me.tb_vorhtext)
        Me.tp_suchenersetzen.Controls.Add(Me.cbvornachtext)
        Me.tp_suchenersetzen.Location = New System.Drawing.Point(4, 22)
        Me.tp_suchenersetzen.Name = "tp_suchenersetzen"
        Me.tp_suchenersetzen.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_suchenersetzen.Size = New System.Drawing.Size(431, 141)
        Me.tp_suchenersetzen.TabIndex = 1
        Me.tp_suchenersetzen.Text = "Suchen/Ersetzen"
        Me.tp_suchenersetzen.UseVisualStyleBackColor = True
        '
        'lbl_altername
        '
        Me.lbl_altername.AutoSize = True
        Me.lbl_altername.Location = New System.Drawing.Point(33, 33)
        Me.lbl_altername.Name = "lbl_altername"
        Me.lbl_altername.Size = New System.Drawing.Size(133, 13)
        Me.lbl_altername.TabIndex = 15
        Me.lbl_altername.Text = "alter Teil vom Dateinamen:"
        '
        'rb_nachtext
        '
        Me.rb_nachtext.AutoSize = True
        Me.rb_nachtext.Checked = True
        Me.rb_nachtext.Location = New System.Drawing.Point(152, 93)
        Me.rb_nachtext.Name = "rb_nachtext"
        Me.rb_nachtext.Size = New System.Drawing.Size(109, 17)
        Me.rb_nachtext.TabIndex = 24
        Me.rb_nachtext.TabStop = True
        Me.rb_nachtext.Text = "nach Dateinamen"
        Me.rb_nachtext.UseVisualStyleBackColor = True
        '
        'cb_namenersetzen
        '
        Me.cb_namenersetzen.AutoSize = True
        Me.cb_namenersetzen.Location = New System.Drawing.Point(12, 50)
        Me.cb_namenersetzen.Name = "cb_namenersetzen"
        Me.cb_namenersetzen.Size = New System.Drawing.Size(15, 14)
        Me.cb_namenersetzen.TabIndex = 23
        Me.cb_namenersetzen.UseVisualStyleBackColor = True
        '
        'lbl_ersetzen
        '
        Me.lbl_ersetzen.AutoSize = True
        Me.lbl_ersetzen.Location = New System.Drawing.Point(186, 52)
        Me.lbl_ersetzen.Name = "lbl_ersetzen"
        Me.lbl_ersetzen.Size = New System.Drawing.Size(80, 13)
        Me.lbl_ersetzen.TabIndex = 16
        Me.lbl_ersetzen.Text = "ersetzen durch:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Text:"
        '
        'rb_vortext
        '
        Me.rb_vortext.AutoSize = True
        Me.rb_vortext.Location = New System.Drawing.Point(152, 113)
        Me.rb_vortext.Name = "rb_vortext"
        Me.rb_vortext.Size = New System.Drawing.Size(100, 17)
        Me.rb_vortext.TabIndex = 25
        Me.rb_vortext.Text = "vor Dateinamen"
        Me.rb_vortext.UseVisualStyleBackColor = True
        '
        'tb_ersetzendurch
        '
        Me.tb_ersetzendurch.Location = New System.Drawing.Point(266, 51)
        Me.tb_ersetzendurch.Name = "tb_ersetzendurch"
        Me.tb_ersetzendurch.Size = New System.Drawing.Size(150, 20)
        Me.tb_ersetzendurch.TabIndex = 17
        '
        'tb_anhang
        '
        Me.tb_anhang.Location = New System.Drawing.Point(38, 97)
        Me.tb_anhang.Name = "tb_anhang"
        Me.tb_anhang.Size = New System.Drawing.Size(100, 20)
        Me.tb_anhang.TabIndex = 21
        '
        'tb_vorhtext
        '
        Me.tb_vorhtext.Location = New System.Drawing.Point(36, 49)
        Me.tb_vorhtext.Name = "tb_vorhtext"
        Me.tb_vorhtext.Size = New System.Drawing.Size(150, 20)
        Me.tb_vorhtext.TabIndex = 14
        '
        'cbvornachtext
        '
        Me.cbvornachtext.AutoSize = True
        Me.cbvornachtext.Location = New System.Drawing.Point(12, 99)
        Me.cbvornachtext.Name = "cbvornachtext"
        Me.cbvornachtext.Size = New System.Drawing.Size(15, 14)
        Me.cbvornachtext.TabIndex = 26
        Me.cbvornachtext.UseVisualStyleBackColor = True
        '
        'tp_nummerngenerator
        '
        Me.tp_nummerngenerator.Controls.Add(Me.lbl_stellig)
        Me.tp_nummerngenerator.Controls.Add(Me.cb_stellen)
        Me.tp_nummerngenerator.Controls.Add(Me.cb_nummern_x_stellig)
        Me.tp_nummerngenerator.Controls.Add(Me.lbl_hinweisiamstrtnumber)
        Me.tp_nummerngenerator.Controls.Add(Me.tb_iamstartnumber)
        Me.tp_nummerngenerator.Controls.Add(Me.tb_iptnumber)
        Me.tp_nummerngenerator.Controls.Add(Me.tb_iamnumber)
        Me.tp_nummerngenerator.Controls.Add(Me.lbl_hinweisiptstartnumber)
        Me.tp_nummerngenerator.Controls.Add(Me.lbl_iptnumber)
        Me.tp_nummerngenerator.Controls.Add(Me.lbl_numberiam)
        Me.tp_nummerngenerator.Controls.Add(Me.tb_iptstartnumber)
        Me.tp_nummerngenerator.Location = New System.Drawing.Point(4, 22)
        Me.tp_nummerngenerator.Name = "tp_nummerngenerator"
        Me.tp_nummerngenerator.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_nummerngenerator.Size = New System.Drawing.Size(431, 141)
        Me.tp_nummerngenerator.TabIndex = 0
        Me.tp_nummerngenerator.Text = "Nummerngenerator"
        Me.tp_nummerngenerator.UseVisualStyleBackColor = True
        '
        'lbl_stellig
        '
        Me.lbl_stellig.AutoSize = True
        Me.lbl_stellig.Location = New System.Drawing.Point(160, 113)
        Me.lbl_stellig.Name = "lbl_stellig"
        Me.lbl_stellig.Size = New System.Drawing.Size(33, 13)
        Me.lbl_stellig.TabIndex = 39
        Me.lbl_stellig.Text = "stellig"
        '
        'cb_stellen
        '
        Me.cb_stellen.FormattingEnabled = True
        Me.cb_stellen.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cb_stellen.Location = New System.Drawing.Point(111, 110)
        Me.cb_stellen.Name = "cb_stellen"
        Me.cb_stellen.Size = New System.Drawing.Size(41, 21)
        Me.cb_stellen.TabIndex = 9
        Me.cb_stellen.Text = "2"
        '
        'cb_nummern_x_stellig
        '
        Me.cb_nummern_x_stellig.AutoSize = True
        Me.cb_nummern_x_stellig.Checked = True
        Me.cb_nummern_x_stellig.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_nummern_x_stellig.Location = New System.Drawing.Point(9, 112)
        Me.cb_nummern_x_stellig.Name = "cb_nummern_x_stellig"
        Me.cb_nummern_x_stellig.Size = New System.Drawing.Size(104, 17)
        Me.cb_nummern_x_stellig.TabIndex = 8
        Me.cb_nummern_x_stellig.Text = "Nummern immer "
        Me.cb_nummern_x_stellig.UseVisualStyleBackColor = True
        '
        'cb_bgtreerename
        '
        Me.cb_bgtreerename.AutoSize = True
        Me.cb_bgtreerename.Location = New System.Drawing.Point(16, 517)
        Me.cb_bgtreerename.Name = "cb_bgtreerename"
        Me.cb_bgtreerename.Size = New System.Drawing.Size(306, 17)
        Me.cb_bgtreerename.TabIndex = 32
        Me.cb_bgtreerename.Text = "Baugruppenname = Dateiname ( benötigt aktiven Inventor )"
        Me.cb_bgtreerename.UseVisualStyleBackColor = True
        '
        'bt_bgname
        '
        Me.bt_bgname.Location = New System.Drawing.Point(374, 468)
        Me.bt_bgname.Name = "bt_bgname"
        Me.bt_bgname.Size = New System.Drawing.Size(83, 23)
        Me.bt_bgname.TabIndex = 31
        Me.bt_bgname.Text = "BG-Treename"
        Me.bt_bgname.UseVisualStyleBackColor = True
        Me.bt_bgname.Visible = False
        '
        'cb_modelclean
        '
        Me.cb_modelclean.AutoSize = True
        Me.cb_modelclean.Location = New System.Drawing.Point(16, 469)
        Me.cb_modelclean.Name = "cb_modelclean"
        Me.cb_modelclean.Size = New System.Drawing.Size(299, 17)
        Me.cb_modelclean.TabIndex = 33
        Me.cb_modelclean.Text = "unterdrückte Objekte löschen ( benötigt aktiven Inventor )"
        Me.cb_modelclean.UseVisualStyleBackColor = True
        Me.cb_modelclean.Visible = False
        '
        'bt_bgclean
        '
        Me.bt_bgclean.Location = New System.Drawing.Point(374, 501)
        Me.bt_bgclean.Name = "bt_bgclean"
        Me.bt_bgclean.Size = New System.Drawing.Size(83, 23)
        Me.bt_bgclean.TabIndex = 34
        Me.bt_bgclean.Text = "BG-Clean"
        Me.bt_bgclean.UseVisualStyleBackColor = True
        Me.bt_bgclean.Visible = False
        '
        'cb_deleteidw
        '
        Me.cb_deleteidw.AutoSize = True
        Me.cb_deleteidw.Location = New System.Drawing.Point(39, 492)
        Me.cb_deleteidw.Name = "cb_deleteidw"
        Me.cb_deleteidw.Size = New System.Drawing.Size(345, 17)
        Me.cb_deleteidw.TabIndex = 35
        Me.cb_deleteidw.Text = "zugehörige Zeichnungen löschen ( Quellordner\gleicher Name.idw )"
        Me.cb_deleteidw.UseVisualStyleBackColor = True
        Me.cb_deleteidw.Visible = False
        '
        'cb_appendbez
        '
        Me.cb_appendbez.AutoSize = True
        Me.cb_appendbez.Enabled = False
        Me.cb_appendbez.Location = New System.Drawing.Point(18, 559)
        Me.cb_appendbez.Name = "cb_appendbez"
        Me.cb_appendbez.Size = New System.Drawing.Size(214, 17)
        Me.cb_appendbez.TabIndex = 36
        Me.cb_appendbez.Text = "Bezeichnung an Dateinamen anhängen"
        Me.cb_appendbez.UseVisualStyleBackColor = True
        Me.cb_appendbez.Visible = False
        '
        'gb_pfade
        '
        Me.gb_pfade.Controls.Add(Me.rb_copyall)
        Me.gb_pfade.Controls.Add(Me.tb_ordnernichtkopieren)
        Me.gb_pfade.Controls.Add(Me.rb_ordnerauslassen)
        Me.gb_pfade.Controls.Add(Me.cb_nurdateienpfad)
        Me.gb_pfade.Location = New System.Drawing.Point(16, 614)
        Me.gb_pfade.Name = "gb_pfade"
        Me.gb_pfade.Size = New System.Drawing.Size(437, 108)
        Me.gb_pfade.TabIndex = 38
        Me.gb_pfade.TabStop = False
        Me.gb_pfade.Text = "Optionen Pfade"
        '
        'rb_copyall
        '
        Me.rb_copyall.AutoSize = True
        Me.rb_copyall.Checked = True
        Me.rb_copyall.Location = New System.Drawing.Point(188, 19)
        Me.rb_copyall.Name = "rb_copyall"
        Me.rb_copyall.Size = New System.Drawing.Size(91, 17)
        Me.rb_copyall.TabIndex = 41
        Me.rb_copyall.TabStop = True
        Me.rb_copyall.Text = "Alles kopieren"
        Me.rb_copyall.UseVisualStyleBackColor = True
        '
        'tb_ordnernichtkopieren
        '
        Me.tb_ordnernichtkopieren.AllowDrop = True
        Me.tb_ordnernichtkopieren.Location = New System.Drawing.Point(14, 62)
        Me.tb_ordnernichtkopieren.Multiline = True
        Me.tb_ordnernichtkopieren.Name = "tb_ordnernichtkopieren"
        Me.tb_ordnernichtkopieren.Size = New System.Drawing.Size(390, 40)
        Me.tb_ordnernichtkopieren.TabIndex = 40
        Me.tb_ordnernichtkopieren.TabStop = False
        '
        'rb_ordnerauslassen
        '
        Me.rb_ordnerauslassen.AutoSize = True
        Me.rb_ordnerauslassen.Location = New System.Drawing.Point(14, 44)
        Me.rb_ordnerauslassen.Name = "rb_ordnerauslassen"
        Me.rb_ordnerauslassen.Size = New System.Drawing.Size(170, 17)
        Me.rb_ordnerauslassen.TabIndex = 39
        Me.rb_ordnerauslassen.Text = "Dateien aus Ordner auslassen:"
        Me.rb_ordnerauslassen.UseVisualStyleBackColor = True
        '
        'cb_nurdateienpfad
        '
        Me.cb_nurdateienpfad.AutoSize = True
        Me.cb_nurdateienpfad.Location = New System.Drawing.Point(14, 19)
        Me.cb_nurdateienpfad.Name = "cb_nurdateienpfad"
        Me.cb_nurdateienpfad.Size = New System.Drawing.Size(148, 17)
        Me.cb_nurdateienpfad.TabIndex = 38
        Me.cb_nurdateienpfad.Text = "nur Dateien aus Quellpfad"
        Me.cb_nurdateienpfad.UseVisualStyleBackColor = True
        '
        'fo_haupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 781)
        Me.Controls.Add(Me.gb_pfade)
        Me.Controls.Add(Me.cb_appendbez)
        Me.Controls.Add(Me.cb_deleteidw)
        Me.Controls.Add(Me.bt_bgclean)
        Me.Controls.Add(Me.cb_modelclean)
        Me.Controls.Add(Me.cb_bgtreerename)
        Me.Controls.Add(Me.bt_bgname)
        Me.Controls.Add(Me.tc_umbenennen)
        Me.Controls.Add(Me.bt_protokoll)
        Me.Controls.Add(Me.cb_bauteilbestandsnummer)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ss_hauptform)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cb_projektdatei)
        Me.Controls.Add(Me.bt_zielordner)
        Me.Controls.Add(Me.tb_neuerpfad)
        Me.Controls.Add(Me.bt_beenden)
        Me.Controls.Add(Me.bt_kopiestart)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fo_haupt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ss_hauptform.ResumeLayout(False)
        Me.ss_hauptform.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tc_umbenennen.ResumeLayout(False)
        Me.tp_suchenersetzen.ResumeLayout(False)
        Me.tp_suchenersetzen.PerformLayout()
        Me.tp_nummerngenerator.ResumeLayout(False)
        Me.tp_nummerngenerator.PerformLayout()
        Me.gb_pfade.ResumeLayout(False)
        Me.gb_pfade.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dlgFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents tb_quellpfad As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bt_kopiestart As System.Windows.Forms.Button
    Friend WithEvents bt_beenden As System.Windows.Forms.Button
    Friend WithEvents tb_neuerpfad As System.Windows.Forms.TextBox
    Friend WithEvents bt_zielordner As System.Windows.Forms.Button
    Friend WithEvents cb_projektdatei As System.Windows.Forms.CheckBox
    Friend WithEvents ofd_ivdatei As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_onlyivfile As System.Windows.Forms.RadioButton
    Friend WithEvents rb_kopieordneridw As System.Windows.Forms.RadioButton
    Friend WithEvents ss_hauptform As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tslbl_topmenue1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslbl_status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsslbl_anzahl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents bt_protokoll As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslbl_modus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_numberiam As System.Windows.Forms.Label
    Friend WithEvents lbl_iptnumber As System.Windows.Forms.Label
    Friend WithEvents tb_iamnumber As System.Windows.Forms.TextBox
    Friend WithEvents tb_iptnumber As System.Windows.Forms.TextBox
    Friend WithEvents cb_bauteilbestandsnummer As System.Windows.Forms.CheckBox
    Friend WithEvents tb_iamstartnumber As System.Windows.Forms.TextBox
    Friend WithEvents lbl_hinweisiptstartnumber As System.Windows.Forms.Label
    Friend WithEvents tb_iptstartnumber As System.Windows.Forms.TextBox
    Friend WithEvents lbl_hinweisiamstrtnumber As System.Windows.Forms.Label
    Friend WithEvents cb_firstdraw As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_hauptzeichnung As System.Windows.Forms.Label
    Friend WithEvents tc_umbenennen As System.Windows.Forms.TabControl
    Friend WithEvents tp_nummerngenerator As System.Windows.Forms.TabPage
    Friend WithEvents tp_suchenersetzen As System.Windows.Forms.TabPage
    Friend WithEvents lbl_altername As System.Windows.Forms.Label
    Friend WithEvents rb_nachtext As System.Windows.Forms.RadioButton
    Friend WithEvents cb_namenersetzen As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_ersetzen As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rb_vortext As System.Windows.Forms.RadioButton
    Friend WithEvents tb_ersetzendurch As System.Windows.Forms.TextBox
    Friend WithEvents tb_anhang As System.Windows.Forms.TextBox
    Friend WithEvents tb_vorhtext As System.Windows.Forms.TextBox
    Friend WithEvents cbvornachtext As System.Windows.Forms.CheckBox
    Friend WithEvents tslbl_verbindung As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cb_bgtreerename As System.Windows.Forms.CheckBox
    Friend WithEvents bt_bgname As System.Windows.Forms.Button
    Friend WithEvents cb_modelclean As System.Windows.Forms.CheckBox
    Friend WithEvents bt_bgclean As System.Windows.Forms.Button
    Friend WithEvents cb_deleteidw As System.Windows.Forms.CheckBox
    Friend WithEvents cb_appendbez As System.Windows.Forms.CheckBox
    Friend WithEvents cb_nummern_x_stellig As System.Windows.Forms.CheckBox
    Friend WithEvents gb_pfade As System.Windows.Forms.GroupBox
    Friend WithEvents rb_ordnerauslassen As System.Windows.Forms.RadioButton
    Friend WithEvents cb_nurdateienpfad As System.Windows.Forms.RadioButton
    Friend WithEvents tb_ordnernichtkopieren As System.Windows.Forms.TextBox
    Friend WithEvents rb_copyall As System.Windows.Forms.RadioButton
    Friend WithEvents rb_allivdatpfad As System.Windows.Forms.RadioButton
    Friend WithEvents rb_alliam As System.Windows.Forms.RadioButton
    Friend WithEvents cb_stellen As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_stellig As System.Windows.Forms.Label

End Class
End Namespace
