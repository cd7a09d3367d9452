Partial Class hauptklasse
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(hauptklasse))
        Me.dlg_dateiöffnen = New System.Windows.Forms.OpenFileDialog
        Me.menü = New System.Windows.Forms.MenuStrip
        Me.mnu_datei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_dateiöffnen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_dateispeichern = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_objektehinzufügen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_ncprogramm = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_bearbeiten = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_löschen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_ssd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_verschieben = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_kacheln = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_fräsreihenfolgeanzeigen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_fräsreihenfolge = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_anbinden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_zeichnung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_zeichnungskalieren = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_zeichnung_spiegeln_h = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_zeichnung_spiegeln_v = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_ansicht = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_zoomin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_zoomout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_raster = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_rohmaterialblock = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_dxfausblenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_werkzeuge = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_werkzeuglisteöffnen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_werkzeuglistespeichern = New System.Windows.Forms.ToolStripMenuItem
        Me.Anzeige = New System.Windows.Forms.PictureBox
        Me.dlg_projektspeichern = New System.Windows.Forms.SaveFileDialog
        Me.btn_selektieren = New System.Windows.Forms.Button
        Me.btn_bohrung = New System.Windows.Forms.Button
        Me.btn_loch = New System.Windows.Forms.Button
        Me.btn_teil = New System.Windows.Forms.Button
        Me.btn_gravur = New System.Windows.Forms.Button
        Me.Tabs = New System.Windows.Forms.TabControl
        Me.tab_teil_erstellen = New System.Windows.Forms.TabPage
        Me.grp_werkzeugliste = New System.Windows.Forms.GroupBox
        Me.dg_werkzeuge = New System.Windows.Forms.DataGridView
        Me.cname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cdiameter = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.czustellung = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btn_zeige_werkzeugverwendung = New System.Windows.Forms.Button
        Me.btn_werkzeug_add = New System.Windows.Forms.Button
        Me.btn_werkzeug_edit = New System.Windows.Forms.Button
        Me.btn_werkzeug_delete = New System.Windows.Forms.Button
        Me.btn_anfahrpunkt = New System.Windows.Forms.Button
        Me.btn_Startpunkt = New System.Windows.Forms.Button
        Me.btn_zauberstab = New System.Windows.Forms.Button
        Me.btn_rechts = New System.Windows.Forms.Button
        Me.btn_ohne = New System.Windows.Forms.Button
        Me.btn_links = New System.Windows.Forms.Button
        Me.edt_konturname = New System.Windows.Forms.TextBox
        Me.btn_anbinden = New System.Windows.Forms.Button
        Me.btn_text = New System.Windows.Forms.Button
        Me.btn_räumen = New System.Windows.Forms.Button
        Me.Hinweislabel = New System.Windows.Forms.Label
        Me.btn_eckenfreifräsen = New System.Windows.Forms.Button
        Me.btn_frei = New System.Windows.Forms.Button
        Me.btn_räuminsel = New System.Windows.Forms.Button
        Me.btn_auf_punkt = New System.Windows.Forms.Button
        Me.btn_auf_raster = New System.Windows.Forms.Button
        Me.btn_halbautomatisch = New System.Windows.Forms.Button
        Me.edt_tiefe = New System.Windows.Forms.TextBox
        Me.btn_punktweise = New System.Windows.Forms.Button
        Me.btn_automatisch = New System.Windows.Forms.Button
        Me.edt_reihenfolge = New System.Windows.Forms.TextBox
        Me.progress = New System.Windows.Forms.ProgressBar
        Me.btn_vorschau = New System.Windows.Forms.Button
        Me.edt_unterbrechungslänge = New System.Windows.Forms.TextBox
        Me.btn_nullpunkt = New System.Windows.Forms.Button
        Me.edt_starttiefe = New System.Windows.Forms.TextBox
        Me.tab_einstellungen = New System.Windows.Forms.TabPage
        Me.grp_grundeinstellungen = New System.Windows.Forms.GroupBox
        Me.edt_maxkreispunkte = New System.Windows.Forms.TextBox
        Me.lbl_maxkreispunkte = New System.Windows.Forms.Label
        Me.edt_minkreispunkte = New System.Windows.Forms.TextBox
        Me.lbl_minkreispunkte = New System.Windows.Forms.Label
        Me.edt_kreisauflösung = New System.Windows.Forms.TextBox
        Me.lbl_kreisauflösung = New System.Windows.Forms.Label
        Me.chk_schnellefräserradiuskorrektur = New System.Windows.Forms.CheckBox
        Me.chk_gleichlauf = New System.Windows.Forms.RadioButton
        Me.chk_gegenlauf = New System.Windows.Forms.RadioButton
        Me.edt_sicherheitshöhe = New System.Windows.Forms.TextBox
        Me.lbl_sicherheitshöhe = New System.Windows.Forms.Label
        Me.grp_registrierung = New System.Windows.Forms.GroupBox
        Me.lbl_lizenzinfo = New System.Windows.Forms.Label
        Me.btn_registrieren = New System.Windows.Forms.Button
        Me.edt_lizenzschlüssel = New System.Windows.Forms.TextBox
        Me.grp_nc = New System.Windows.Forms.GroupBox
        Me.btn_einstellungenladen = New System.Windows.Forms.Button
        Me.btn_einstellungenspeichern = New System.Windows.Forms.Button
        Me.lbl_voreinstellungen = New System.Windows.Forms.Label
        Me.lst_voreinstellungen = New System.Windows.Forms.ComboBox
        Me.chk_kommentare = New System.Windows.Forms.CheckBox
        Me.chk_werkzeugwechsel = New System.Windows.Forms.CheckBox
        Me.edt_kommentarlänge = New System.Windows.Forms.TextBox
        Me.lbl_kommentarlänge = New System.Windows.Forms.Label
        Me.edt_kommentarende = New System.Windows.Forms.TextBox
        Me.lbl_kommentarende = New System.Windows.Forms.Label
        Me.edt_kommentarstart = New System.Windows.Forms.TextBox
        Me.lbl_kommentarstart = New System.Windows.Forms.Label
        Me.chk_drehzahlbefehl = New System.Windows.Forms.CheckBox
        Me.chk_vorschubbefehl = New System.Windows.Forms.CheckBox
        Me.edt_drehzahlbefehl = New System.Windows.Forms.TextBox
        Me.edt_positionierbefehl = New System.Windows.Forms.TextBox
        Me.lbl_positionierbefehl = New System.Windows.Forms.Label
        Me.edt_werkzeugwechsel = New System.Windows.Forms.TextBox
        Me.edt_dezimaltrennzeichen = New System.Windows.Forms.TextBox
        Me.lbl_dezimaltrennzeichen = New System.Windows.Forms.Label
        Me.edt_vorschubbefehl = New System.Windows.Forms.TextBox
        Me.edt_bewegungsbefehl = New System.Windows.Forms.TextBox
        Me.lbl_bewegungsbefehl = New System.Windows.Forms.Label
        Me.chk_zumdrehen = New System.Windows.Forms.CheckBox
        Me.chk_yumdrehen = New System.Windows.Forms.CheckBox
        Me.chk_xumdrehen = New System.Windows.Forms.CheckBox
        Me.edt_zachse = New System.Windows.Forms.TextBox
        Me.edt_yachse = New System.Windows.Forms.TextBox
        Me.lbl_achseobenunten = New System.Windows.Forms.Label
        Me.lbl_achsehintenvorne = New System.Windows.Forms.Label
        Me.lbl_achselinksrechts = New System.Windows.Forms.Label
        Me.edt_xachse = New System.Windows.Forms.TextBox
        Me.lbl_dateiendung = New System.Windows.Forms.Label
        Me.edt_dateiendung = New System.Windows.Forms.TextBox
        Me.edt_programmende = New System.Windows.Forms.TextBox
        Me.chk_programmende = New System.Windows.Forms.CheckBox
        Me.chk_programmstart = New System.Windows.Forms.CheckBox
        Me.edt_programmstart = New System.Windows.Forms.TextBox
        Me.dlg_toolopen = New System.Windows.Forms.OpenFileDialog
        Me.dlg_toolsave = New System.Windows.Forms.SaveFileDialog
        Me.nc_save = New System.Windows.Forms.SaveFileDialog
        Me.tut_save = New System.Windows.Forms.SaveFileDialog
        Me.tut_open = New System.Windows.Forms.OpenFileDialog
        Me.schrift_save = New System.Windows.Forms.SaveFileDialog
        Me.schrift_open = New System.Windows.Forms.OpenFileDialog
        Me.dlg_projektöffnen = New System.Windows.Forms.OpenFileDialog
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Test2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlg_open_einstellungen = New System.Windows.Forms.OpenFileDialog
        Me.dlg_save_einstellungen = New System.Windows.Forms.SaveFileDialog
        Me.menü.SuspendLayout()
        CType(Me.Anzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tabs.SuspendLayout()
        Me.tab_teil_erstellen.SuspendLayout()
        Me.grp_werkzeugliste.SuspendLayout()
        CType(Me.dg_werkzeuge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_einstellungen.SuspendLayout()
        Me.grp_grundeinstellungen.SuspendLayout()
        Me.grp_registrierung.SuspendLayout()
        Me.grp_nc.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlg_dateiöffnen
        '
        Me.dlg_dateiöffnen.Filter = "Calleza|*.dxf;*.e25;*.stl;*.plt|Calleza Projektdateien|*.e25|DXF Dateien|*.dxf|S" & _
            "TL Dateien|*.stl|HPGL Dateien|*.plt|Alle Dateien|*.*"
        '
        'menü
        '
        Me.menü.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_datei, Me.mnu_bearbeiten, Me.mnu_zeichnung, Me.mnu_ansicht, Me.mnu_werkzeuge})
        Me.menü.Location = New System.Drawing.Point(0, 0)
        Me.menü.Name = "menü"
        Me.menü.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.menü.Size = New System.Drawing.Size(984, 24)
        Me.menü.TabIndex = 5
        Me.menü.Text = "MenuStrip1"
        '
        'mnu_datei
        '
        Me.mnu_datei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_dateiöffnen, Me.mnu_dateispeichern, Me.mnu_objektehinzufügen, Me.mnu_ncprogramm})
        Me.mnu_datei.Name = "mnu_datei"
        Me.mnu_datei.Size = New System.Drawing.Size(46, 20)
        Me.mnu_datei.Text = "Datei"
        '
        'mnu_dateiöffnen
        '
        Me.mnu_dateiöffnen.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mnu_dateiöffnen.Name = "mnu_dateiöffnen"
        Me.mnu_dateiöffnen.Size = New System.Drawing.Size(198, 22)
        Me.mnu_dateiöffnen.Text = "Öffnen"
        '
        'mnu_dateispeichern
        '
        Me.mnu_dateispeichern.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mnu_dateispeichern.Name = "mnu_dateispeichern"
        Me.mnu_dateispeichern.Size = New System.Drawing.Size(198, 22)
        Me.mnu_dateispeichern.Text = "Speichern"
        '
        'mnu_objektehinzufügen
        '
        Me.mnu_objektehinzufügen.Name = "mnu_objektehinzufügen"
        Me.mnu_objektehinzufügen.Size = New System.Drawing.Size(198, 22)
        Me.mnu_objektehinzufügen.Text = "Objekte Hinzufügen"
        '
        'mnu_ncprogramm
        '
        Me.mnu_ncprogramm.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.mnu_ncprogramm.Name = "mnu_ncprogramm"
        Me.mnu_ncprogramm.Size = New System.Drawing.Size(198, 22)
        Me.mnu_ncprogramm.Text = "NC Programm erstellen"
        '
        'mnu_bearbeiten
        '
        Me.mnu_bearbeiten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_löschen, Me.ToolStripSeparator3, Me.mnu_ssd, Me.mnu_verschieben, Me.mnu_kacheln, Me.ToolStripSeparator2, Me.mnu_fräsreihenfolgeanzeigen, Me.mnu_fräsreihenfolge, Me.ToolStripSeparator1, Me.mnu_anbinden})
        Me.mnu_bearbeiten.Name = "mnu_bearbeiten"
        Me.mnu_bearbeiten.Size = New System.Drawing.Size(75, 20)
        Me.mnu_bearbeiten.Text = "Bearbeiten"
        '
        'mnu_löschen
        '
        Me.mnu_löschen.Name = "mnu_löschen"
        Me.mnu_löschen.ShortcutKeyDisplayString = ""
        Me.mnu_löschen.Size = New System.Drawing.Size(229, 22)
        Me.mnu_löschen.Text = "Löschen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(226, 6)
        '
        'mnu_ssd
        '
        Me.mnu_ssd.Name = "mnu_ssd"
        Me.mnu_ssd.Size = New System.Drawing.Size(229, 22)
        Me.mnu_ssd.Text = "Skalieren, Spiegeln, Drehen..."
        '
        'mnu_verschieben
        '
        Me.mnu_verschieben.Name = "mnu_verschieben"
        Me.mnu_verschieben.Size = New System.Drawing.Size(229, 22)
        Me.mnu_verschieben.Text = "Verschieben"
        '
        'mnu_kacheln
        '
        Me.mnu_kacheln.Name = "mnu_kacheln"
        Me.mnu_kacheln.ShortcutKeyDisplayString = ""
        Me.mnu_kacheln.Size = New System.Drawing.Size(229, 22)
        Me.mnu_kacheln.Text = "Objekte Kacheln"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(226, 6)
        '
        'mnu_fräsreihenfolgeanzeigen
        '
        Me.mnu_fräsreihenfolgeanzeigen.Name = "mnu_fräsreihenfolgeanzeigen"
        Me.mnu_fräsreihenfolgeanzeigen.Size = New System.Drawing.Size(229, 22)
        Me.mnu_fräsreihenfolgeanzeigen.Text = "Fräsreihenfolge anzeigen"
        '
        'mnu_fräsreihenfolge
        '
        Me.mnu_fräsreihenfolge.Name = "mnu_fräsreihenfolge"
        Me.mnu_fräsreihenfolge.Size = New System.Drawing.Size(229, 22)
        Me.mnu_fräsreihenfolge.Text = "Fräsreihenfolge neu festlegen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(226, 6)
        '
        'mnu_anbinden
        '
        Me.mnu_anbinden.Name = "mnu_anbinden"
        Me.mnu_anbinden.Size = New System.Drawing.Size(229, 22)
        Me.mnu_anbinden.Text = "Automatisch anbinden"
        '
        'mnu_zeichnung
        '
        Me.mnu_zeichnung.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_zeichnungskalieren, Me.mnu_zeichnung_spiegeln_h, Me.mnu_zeichnung_spiegeln_v})
        Me.mnu_zeichnung.Name = "mnu_zeichnung"
        Me.mnu_zeichnung.Size = New System.Drawing.Size(76, 20)
        Me.mnu_zeichnung.Text = "Zeichnung"
        '
        'mnu_zeichnungskalieren
        '
        Me.mnu_zeichnungskalieren.Name = "mnu_zeichnungskalieren"
        Me.mnu_zeichnungskalieren.Size = New System.Drawing.Size(177, 22)
        Me.mnu_zeichnungskalieren.Text = "Skalieren"
        '
        'mnu_zeichnung_spiegeln_h
        '
        Me.mnu_zeichnung_spiegeln_h.Name = "mnu_zeichnung_spiegeln_h"
        Me.mnu_zeichnung_spiegeln_h.Size = New System.Drawing.Size(177, 22)
        Me.mnu_zeichnung_spiegeln_h.Text = "Horizontal Spiegeln"
        '
        'mnu_zeichnung_spiegeln_v
        '
        Me.mnu_zeichnung_spiegeln_v.Name = "mnu_zeichnung_spiegeln_v"
        Me.mnu_zeichnung_spiegeln_v.Size = New System.Drawing.Size(177, 22)
        Me.mnu_zeichnung_spiegeln_v.Text = "Vertikal Spiegeln"
        '
        'mnu_ansicht
        '
        Me.mnu_ansicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_zoomin, Me.mnu_zoomout, Me.mnu_raster, Me.mnu_rohmaterialblock, Me.mnu_dxfausblenden})
        Me.mnu_ansicht.Name = "mnu_ansicht"
        Me.mnu_ansicht.Size = New System.Drawing.Size(59, 20)
        Me.mnu_ansicht.Text = "Ansicht"
        '
        'mnu_zoomin
        '
        Me.mnu_zoomin.Name = "mnu_zoomin"
        Me.mnu_zoomin.Size = New System.Drawing.Size(167, 22)
        Me.mnu_zoomin.Text = "Zoom +"
        '
        'mnu_zoomout
        '
        Me.mnu_zoomout.Name = "mnu_zoomout"
        Me.mnu_zoomout.Size = New System.Drawing.Size(167, 22)
        Me.mnu_zoomout.Text = "Zoom -"
        '
        'mnu_raster
        '
        Me.mnu_raster.Name = "mnu_raster"
        Me.mnu_raster.Size = New System.Drawing.Size(167, 22)
        Me.mnu_raster.Text = "Raster"
        '
        'mnu_rohmaterialblock
        '
        Me.mnu_rohmaterialblock.Name = "mnu_rohmaterialblock"
        Me.mnu_rohmaterialblock.Size = New System.Drawing.Size(167, 22)
        Me.mnu_rohmaterialblock.Text = "Rohmaterialblock"
        '
        'mnu_dxfausblenden
        '
        Me.mnu_dxfausblenden.CheckOnClick = True
        Me.mnu_dxfausblenden.Name = "mnu_dxfausblenden"
        Me.mnu_dxfausblenden.Size = New System.Drawing.Size(167, 22)
        Me.mnu_dxfausblenden.Text = "DXF Ausblenden"
        '
        'mnu_werkzeuge
        '
        Me.mnu_werkzeuge.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_werkzeuglisteöffnen, Me.mnu_werkzeuglistespeichern})
        Me.mnu_werkzeuge.Name = "mnu_werkzeuge"
        Me.mnu_werkzeuge.Size = New System.Drawing.Size(77, 20)
        Me.mnu_werkzeuge.Text = "Werkzeuge"
        '
        'mnu_werkzeuglisteöffnen
        '
        Me.mnu_werkzeuglisteöffnen.Name = "mnu_werkzeuglisteöffnen"
        Me.mnu_werkzeuglisteöffnen.Size = New System.Drawing.Size(201, 22)
        Me.mnu_werkzeuglisteöffnen.Text = "Werkzeugliste öffnen"
        '
        'mnu_werkzeuglistespeichern
        '
        Me.mnu_werkzeuglistespeichern.Name = "mnu_werkzeuglistespeichern"
        Me.mnu_werkzeuglistespeichern.Size = New System.Drawing.Size(201, 22)
        Me.mnu_werkzeuglistespeichern.Text = "Werkzeugliste speichern"
        '
        'Anzeige
        '
        Me.Anzeige.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Anzeige.BackColor = System.Drawing.Color.White
        Me.Anzeige.ImageLocation = ""
        Me.Anzeige.Location = New System.Drawing.Point(0, 0)
        Me.Anzeige.Margin = New System.Windows.Forms.Padding(0)
        Me.Anzeige.Name = "Anzeige"
        Me.Anzeige.Size = New System.Drawing.Size(980, 656)
        Me.Anzeige.TabIndex = 2
        Me.Anzeige.TabStop = False
        '
        'dlg_projektspeichern
        '
        Me.dlg_projektspeichern.Filter = "Calleza 2,5D Dateien|*.e25|Alle Dateien|*.*"
        '
        'btn_selektieren
        '
        Me.btn_selektieren.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_selektieren.Image = CType(resources.GetObject("btn_selektieren.Image"), System.Drawing.Image)
        Me.btn_selektieren.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_selektieren.Location = New System.Drawing.Point(0, 0)
        Me.btn_selektieren.Name = "btn_selektieren"
        Me.btn_selektieren.Size = New System.Drawing.Size(80, 60)
        Me.btn_selektieren.TabIndex = 56
        Me.btn_selektieren.Text = "Wählen"
        Me.btn_selektieren.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_selektieren, "Ermöglicht die Auswahl von Objekten")
        Me.btn_selektieren.UseVisualStyleBackColor = True
        '
        'btn_bohrung
        '
        Me.btn_bohrung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_bohrung.Image = CType(resources.GetObject("btn_bohrung.Image"), System.Drawing.Image)
        Me.btn_bohrung.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_bohrung.Location = New System.Drawing.Point(0, 320)
        Me.btn_bohrung.Name = "btn_bohrung"
        Me.btn_bohrung.Size = New System.Drawing.Size(80, 60)
        Me.btn_bohrung.TabIndex = 57
        Me.btn_bohrung.Text = "Bohrung"
        Me.btn_bohrung.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_bohrung, "Erstellt eine Bohrung im Werkzeugdurchmesser")
        Me.btn_bohrung.UseVisualStyleBackColor = True
        '
        'btn_loch
        '
        Me.btn_loch.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_loch.Image = CType(resources.GetObject("btn_loch.Image"), System.Drawing.Image)
        Me.btn_loch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_loch.Location = New System.Drawing.Point(0, 192)
        Me.btn_loch.Name = "btn_loch"
        Me.btn_loch.Size = New System.Drawing.Size(80, 60)
        Me.btn_loch.TabIndex = 58
        Me.btn_loch.Text = "Loch"
        Me.btn_loch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_loch, "Erstellt ein neues Loch")
        Me.btn_loch.UseVisualStyleBackColor = True
        '
        'btn_teil
        '
        Me.btn_teil.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_teil.Image = CType(resources.GetObject("btn_teil.Image"), System.Drawing.Image)
        Me.btn_teil.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_teil.Location = New System.Drawing.Point(0, 128)
        Me.btn_teil.Name = "btn_teil"
        Me.btn_teil.Size = New System.Drawing.Size(80, 60)
        Me.btn_teil.TabIndex = 59
        Me.btn_teil.Text = "Teil"
        Me.btn_teil.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_teil, "Erstellt ein neues Teil")
        Me.btn_teil.UseVisualStyleBackColor = True
        '
        'btn_gravur
        '
        Me.btn_gravur.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_gravur.Image = CType(resources.GetObject("btn_gravur.Image"), System.Drawing.Image)
        Me.btn_gravur.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_gravur.Location = New System.Drawing.Point(0, 256)
        Me.btn_gravur.Name = "btn_gravur"
        Me.btn_gravur.Size = New System.Drawing.Size(80, 60)
        Me.btn_gravur.TabIndex = 60
        Me.btn_gravur.Text = "Gravur"
        Me.btn_gravur.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_gravur, "Erstellt eine Gravur mit oder ohne Radiuskorrektur")
        Me.btn_gravur.UseVisualStyleBackColor = True
        '
        'Tabs
        '
        Me.Tabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Tabs.Controls.Add(Me.tab_teil_erstellen)
        Me.Tabs.Controls.Add(Me.tab_einstellungen)
        Me.Tabs.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Tabs.Location = New System.Drawing.Point(0, 24)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Size = New System.Drawing.Size(986, 680)
        Me.Tabs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.Tabs.TabIndex = 61
        '
        'tab_teil_erstellen
        '
        Me.tab_teil_erstellen.Controls.Add(Me.grp_werkzeugliste)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_anfahrpunkt)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_Startpunkt)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_zauberstab)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_rechts)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_ohne)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_links)
        Me.tab_teil_erstellen.Controls.Add(Me.edt_konturname)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_anbinden)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_text)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_räumen)
        Me.tab_teil_erstellen.Controls.Add(Me.Hinweislabel)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_eckenfreifräsen)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_frei)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_räuminsel)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_auf_punkt)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_auf_raster)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_halbautomatisch)
        Me.tab_teil_erstellen.Controls.Add(Me.edt_tiefe)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_punktweise)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_automatisch)
        Me.tab_teil_erstellen.Controls.Add(Me.edt_reihenfolge)
        Me.tab_teil_erstellen.Controls.Add(Me.progress)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_vorschau)
        Me.tab_teil_erstellen.Controls.Add(Me.edt_unterbrechungslänge)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_nullpunkt)
        Me.tab_teil_erstellen.Controls.Add(Me.edt_starttiefe)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_gravur)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_teil)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_loch)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_selektieren)
        Me.tab_teil_erstellen.Controls.Add(Me.btn_bohrung)
        Me.tab_teil_erstellen.Controls.Add(Me.Anzeige)
        Me.tab_teil_erstellen.Location = New System.Drawing.Point(4, 24)
        Me.tab_teil_erstellen.Name = "tab_teil_erstellen"
        Me.tab_teil_erstellen.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_teil_erstellen.Size = New System.Drawing.Size(978, 652)
        Me.tab_teil_erstellen.TabIndex = 0
        Me.tab_teil_erstellen.Text = "Teil erstellen"
        Me.tab_teil_erstellen.UseVisualStyleBackColor = True
        '
        'grp_werkzeugliste
        '
        Me.grp_werkzeugliste.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp_werkzeugliste.Controls.Add(Me.dg_werkzeuge)
        Me.grp_werkzeugliste.Controls.Add(Me.btn_zeige_werkzeugverwendung)
        Me.grp_werkzeugliste.Controls.Add(Me.btn_werkzeug_add)
        Me.grp_werkzeugliste.Controls.Add(Me.btn_werkzeug_edit)
        Me.grp_werkzeugliste.Controls.Add(Me.btn_werkzeug_delete)
        Me.grp_werkzeugliste.Location = New System.Drawing.Point(640, 0)
        Me.grp_werkzeugliste.Name = "grp_werkzeugliste"
        Me.grp_werkzeugliste.Size = New System.Drawing.Size(336, 256)
        Me.grp_werkzeugliste.TabIndex = 1019
        Me.grp_werkzeugliste.TabStop = False
        Me.grp_werkzeugliste.Text = "Werkzeugliste"
        '
        'dg_werkzeuge
        '
        Me.dg_werkzeuge.AllowUserToAddRows = False
        Me.dg_werkzeuge.AllowUserToDeleteRows = False
        Me.dg_werkzeuge.AllowUserToResizeColumns = False
        Me.dg_werkzeuge.AllowUserToResizeRows = False
        Me.dg_werkzeuge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg_werkzeuge.BackgroundColor = System.Drawing.Color.White
        Me.dg_werkzeuge.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg_werkzeuge.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cname, Me.cdiameter, Me.czustellung})
        Me.dg_werkzeuge.Location = New System.Drawing.Point(8, 16)
        Me.dg_werkzeuge.Name = "dg_werkzeuge"
        Me.dg_werkzeuge.Size = New System.Drawing.Size(320, 208)
        Me.dg_werkzeuge.TabIndex = 0
        '
        'cname
        '
        Me.cname.HeaderText = "Name"
        Me.cname.Name = "cname"
        Me.cname.Width = 155
        '
        'cdiameter
        '
        Me.cdiameter.HeaderText = "ø"
        Me.cdiameter.Name = "cdiameter"
        Me.cdiameter.Width = 50
        '
        'czustellung
        '
        Me.czustellung.HeaderText = "Zust."
        Me.czustellung.Name = "czustellung"
        Me.czustellung.Width = 50
        '
        'btn_zeige_werkzeugverwendung
        '
        Me.btn_zeige_werkzeugverwendung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_zeige_werkzeugverwendung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_zeige_werkzeugverwendung.Location = New System.Drawing.Point(248, 224)
        Me.btn_zeige_werkzeugverwendung.Name = "btn_zeige_werkzeugverwendung"
        Me.btn_zeige_werkzeugverwendung.Size = New System.Drawing.Size(80, 24)
        Me.btn_zeige_werkzeugverwendung.TabIndex = 89
        Me.btn_zeige_werkzeugverwendung.Text = "Suchen"
        Me.btn_zeige_werkzeugverwendung.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_zeige_werkzeugverwendung, "Hebt alle mit dem aktuellen Werkzeug erstellten Objekte hervor")
        Me.btn_zeige_werkzeugverwendung.UseVisualStyleBackColor = True
        '
        'btn_werkzeug_add
        '
        Me.btn_werkzeug_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_werkzeug_add.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_werkzeug_add.Location = New System.Drawing.Point(8, 224)
        Me.btn_werkzeug_add.Name = "btn_werkzeug_add"
        Me.btn_werkzeug_add.Size = New System.Drawing.Size(80, 24)
        Me.btn_werkzeug_add.TabIndex = 86
        Me.btn_werkzeug_add.Text = "Hinzufügen"
        Me.btn_werkzeug_add.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_werkzeug_add, "Fügt ein neues Werkzeug hinzu")
        Me.btn_werkzeug_add.UseVisualStyleBackColor = True
        '
        'btn_werkzeug_edit
        '
        Me.btn_werkzeug_edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_werkzeug_edit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_werkzeug_edit.Location = New System.Drawing.Point(88, 224)
        Me.btn_werkzeug_edit.Name = "btn_werkzeug_edit"
        Me.btn_werkzeug_edit.Size = New System.Drawing.Size(80, 24)
        Me.btn_werkzeug_edit.TabIndex = 87
        Me.btn_werkzeug_edit.Text = "Bearbeiten"
        Me.btn_werkzeug_edit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_werkzeug_edit, "Bearbeitet das aktuell ausgewählte Werkzeug")
        Me.btn_werkzeug_edit.UseVisualStyleBackColor = True
        '
        'btn_werkzeug_delete
        '
        Me.btn_werkzeug_delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_werkzeug_delete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_werkzeug_delete.Location = New System.Drawing.Point(168, 224)
        Me.btn_werkzeug_delete.Name = "btn_werkzeug_delete"
        Me.btn_werkzeug_delete.Size = New System.Drawing.Size(80, 24)
        Me.btn_werkzeug_delete.TabIndex = 88
        Me.btn_werkzeug_delete.Text = "Löschen"
        Me.btn_werkzeug_delete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_werkzeug_delete, "Löscht das aktuell ausgewählte Werkzeug")
        Me.btn_werkzeug_delete.UseVisualStyleBackColor = True
        '
        'btn_anfahrpunkt
        '
        Me.btn_anfahrpunkt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_anfahrpunkt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_anfahrpunkt.Image = CType(resources.GetObject("btn_anfahrpunkt.Image"), System.Drawing.Image)
        Me.btn_anfahrpunkt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_anfahrpunkt.Location = New System.Drawing.Point(816, 384)
        Me.btn_anfahrpunkt.Name = "btn_anfahrpunkt"
        Me.btn_anfahrpunkt.Size = New System.Drawing.Size(80, 60)
        Me.btn_anfahrpunkt.TabIndex = 1018
        Me.btn_anfahrpunkt.Text = "Anfahren"
        Me.btn_anfahrpunkt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_anfahrpunkt, "Legt einen Anfahrpunkt neben der Fräsbahn fest")
        Me.btn_anfahrpunkt.UseVisualStyleBackColor = True
        '
        'btn_Startpunkt
        '
        Me.btn_Startpunkt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Startpunkt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Startpunkt.Image = CType(resources.GetObject("btn_Startpunkt.Image"), System.Drawing.Image)
        Me.btn_Startpunkt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Startpunkt.Location = New System.Drawing.Point(736, 384)
        Me.btn_Startpunkt.Name = "btn_Startpunkt"
        Me.btn_Startpunkt.Size = New System.Drawing.Size(80, 60)
        Me.btn_Startpunkt.TabIndex = 1017
        Me.btn_Startpunkt.Text = "Startpunkt"
        Me.btn_Startpunkt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_Startpunkt, "Legt den Startpunkt fest an dem der Fräser in die Kontur eintaucht")
        Me.btn_Startpunkt.UseVisualStyleBackColor = True
        '
        'btn_zauberstab
        '
        Me.btn_zauberstab.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_zauberstab.Image = CType(resources.GetObject("btn_zauberstab.Image"), System.Drawing.Image)
        Me.btn_zauberstab.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_zauberstab.Location = New System.Drawing.Point(0, 64)
        Me.btn_zauberstab.Name = "btn_zauberstab"
        Me.btn_zauberstab.Size = New System.Drawing.Size(80, 60)
        Me.btn_zauberstab.TabIndex = 1016
        Me.btn_zauberstab.Text = "Automatik"
        Me.btn_zauberstab.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_zauberstab, "Erkennt Teile und Löcher in einer Zeichnung automatisch")
        Me.btn_zauberstab.UseVisualStyleBackColor = True
        Me.btn_zauberstab.Visible = False
        '
        'btn_rechts
        '
        Me.btn_rechts.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_rechts.Image = CType(resources.GetObject("btn_rechts.Image"), System.Drawing.Image)
        Me.btn_rechts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_rechts.Location = New System.Drawing.Point(240, 128)
        Me.btn_rechts.Name = "btn_rechts"
        Me.btn_rechts.Size = New System.Drawing.Size(80, 60)
        Me.btn_rechts.TabIndex = 1015
        Me.btn_rechts.Text = "Rechts"
        Me.btn_rechts.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_rechts, "Gravur mit rechts von der Linie liegender Radiuskorrektur")
        Me.btn_rechts.UseVisualStyleBackColor = True
        Me.btn_rechts.Visible = False
        '
        'btn_ohne
        '
        Me.btn_ohne.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ohne.Image = CType(resources.GetObject("btn_ohne.Image"), System.Drawing.Image)
        Me.btn_ohne.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ohne.Location = New System.Drawing.Point(160, 128)
        Me.btn_ohne.Name = "btn_ohne"
        Me.btn_ohne.Size = New System.Drawing.Size(80, 60)
        Me.btn_ohne.TabIndex = 1014
        Me.btn_ohne.Text = "Ohne"
        Me.btn_ohne.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_ohne, "Gravur direkt auf der Linie ohne Radiuskorrektur")
        Me.btn_ohne.UseVisualStyleBackColor = True
        Me.btn_ohne.Visible = False
        '
        'btn_links
        '
        Me.btn_links.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_links.Image = CType(resources.GetObject("btn_links.Image"), System.Drawing.Image)
        Me.btn_links.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_links.Location = New System.Drawing.Point(80, 128)
        Me.btn_links.Name = "btn_links"
        Me.btn_links.Size = New System.Drawing.Size(80, 60)
        Me.btn_links.TabIndex = 1013
        Me.btn_links.Text = "Links"
        Me.btn_links.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_links, "Gravur mit links von der Linie liegender Radiuskorrektur")
        Me.btn_links.UseVisualStyleBackColor = True
        Me.btn_links.Visible = False
        '
        'edt_konturname
        '
        Me.edt_konturname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edt_konturname.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_konturname.Location = New System.Drawing.Point(856, 264)
        Me.edt_konturname.Name = "edt_konturname"
        Me.edt_konturname.Size = New System.Drawing.Size(120, 21)
        Me.edt_konturname.TabIndex = 1001
        Me.ToolTips.SetToolTip(Me.edt_konturname, "Hier kannst du einen beliebigen Namen für das Objekt vergeben." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Der Name di" & _
                "ent nur zu deiner Orientierung - du musst hier nichts angeben.")
        '
        'btn_anbinden
        '
        Me.btn_anbinden.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_anbinden.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_anbinden.Image = CType(resources.GetObject("btn_anbinden.Image"), System.Drawing.Image)
        Me.btn_anbinden.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_anbinden.Location = New System.Drawing.Point(896, 384)
        Me.btn_anbinden.Name = "btn_anbinden"
        Me.btn_anbinden.Size = New System.Drawing.Size(80, 60)
        Me.btn_anbinden.TabIndex = 1006
        Me.btn_anbinden.Text = "Anbinden"
        Me.btn_anbinden.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_anbinden, "Erzeugt Anbindungsstege um das Teil mit dem umgebenden Material zu verbinden")
        Me.btn_anbinden.UseVisualStyleBackColor = True
        '
        'btn_text
        '
        Me.btn_text.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_text.Image = CType(resources.GetObject("btn_text.Image"), System.Drawing.Image)
        Me.btn_text.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_text.Location = New System.Drawing.Point(0, 384)
        Me.btn_text.Name = "btn_text"
        Me.btn_text.Size = New System.Drawing.Size(80, 60)
        Me.btn_text.TabIndex = 1009
        Me.btn_text.Text = "Text"
        Me.btn_text.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_text, "Graviert einen Text")
        Me.btn_text.UseVisualStyleBackColor = True
        '
        'btn_räumen
        '
        Me.btn_räumen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_räumen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_räumen.Image = CType(resources.GetObject("btn_räumen.Image"), System.Drawing.Image)
        Me.btn_räumen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_räumen.Location = New System.Drawing.Point(816, 512)
        Me.btn_räumen.Name = "btn_räumen"
        Me.btn_räumen.Size = New System.Drawing.Size(80, 60)
        Me.btn_räumen.TabIndex = 1007
        Me.btn_räumen.Text = "Tasche"
        Me.btn_räumen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_räumen, "Fräst das Loch komplett aus")
        Me.btn_räumen.UseVisualStyleBackColor = True
        Me.btn_räumen.Visible = False
        '
        'Hinweislabel
        '
        Me.Hinweislabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Hinweislabel.Font = New System.Drawing.Font("Arial", 20.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Hinweislabel.ForeColor = System.Drawing.Color.DimGray
        Me.Hinweislabel.Location = New System.Drawing.Point(0, 588)
        Me.Hinweislabel.Name = "Hinweislabel"
        Me.Hinweislabel.Size = New System.Drawing.Size(976, 40)
        Me.Hinweislabel.TabIndex = 87
        Me.Hinweislabel.Text = "Hinweislabel"
        Me.Hinweislabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Hinweislabel.Visible = False
        '
        'btn_eckenfreifräsen
        '
        Me.btn_eckenfreifräsen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_eckenfreifräsen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_eckenfreifräsen.Image = CType(resources.GetObject("btn_eckenfreifräsen.Image"), System.Drawing.Image)
        Me.btn_eckenfreifräsen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_eckenfreifräsen.Location = New System.Drawing.Point(896, 448)
        Me.btn_eckenfreifräsen.Name = "btn_eckenfreifräsen"
        Me.btn_eckenfreifräsen.Size = New System.Drawing.Size(80, 60)
        Me.btn_eckenfreifräsen.TabIndex = 1010
        Me.btn_eckenfreifräsen.Text = "Ecke frei"
        Me.btn_eckenfreifräsen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_eckenfreifräsen, "Fräst Ecken frei")
        Me.btn_eckenfreifräsen.UseVisualStyleBackColor = True
        '
        'btn_frei
        '
        Me.btn_frei.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_frei.Image = CType(resources.GetObject("btn_frei.Image"), System.Drawing.Image)
        Me.btn_frei.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_frei.Location = New System.Drawing.Point(240, 0)
        Me.btn_frei.Name = "btn_frei"
        Me.btn_frei.Size = New System.Drawing.Size(80, 60)
        Me.btn_frei.TabIndex = 62
        Me.btn_frei.Text = "Frei"
        Me.btn_frei.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_frei, "Erzeugt den neuen Punkt exakt an der Klickposition")
        Me.btn_frei.UseVisualStyleBackColor = True
        Me.btn_frei.Visible = False
        '
        'btn_räuminsel
        '
        Me.btn_räuminsel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_räuminsel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_räuminsel.Image = CType(resources.GetObject("btn_räuminsel.Image"), System.Drawing.Image)
        Me.btn_räuminsel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_räuminsel.Location = New System.Drawing.Point(896, 512)
        Me.btn_räuminsel.Name = "btn_räuminsel"
        Me.btn_räuminsel.Size = New System.Drawing.Size(80, 60)
        Me.btn_räuminsel.TabIndex = 1008
        Me.btn_räuminsel.Text = "Insel"
        Me.btn_räuminsel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_räuminsel, "Erzeugt Inseln innerhalb ausgefräster Löcher")
        Me.btn_räuminsel.UseVisualStyleBackColor = True
        Me.btn_räuminsel.Visible = False
        '
        'btn_auf_punkt
        '
        Me.btn_auf_punkt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_auf_punkt.Image = CType(resources.GetObject("btn_auf_punkt.Image"), System.Drawing.Image)
        Me.btn_auf_punkt.Location = New System.Drawing.Point(80, 0)
        Me.btn_auf_punkt.Name = "btn_auf_punkt"
        Me.btn_auf_punkt.Size = New System.Drawing.Size(80, 60)
        Me.btn_auf_punkt.TabIndex = 63
        Me.btn_auf_punkt.Text = "Auf Punkt"
        Me.btn_auf_punkt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_auf_punkt, "Richtet neue Punkte an Zeichnungspunkten aus")
        Me.btn_auf_punkt.UseVisualStyleBackColor = True
        Me.btn_auf_punkt.Visible = False
        '
        'btn_auf_raster
        '
        Me.btn_auf_raster.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_auf_raster.Image = CType(resources.GetObject("btn_auf_raster.Image"), System.Drawing.Image)
        Me.btn_auf_raster.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_auf_raster.Location = New System.Drawing.Point(160, 0)
        Me.btn_auf_raster.Name = "btn_auf_raster"
        Me.btn_auf_raster.Size = New System.Drawing.Size(80, 60)
        Me.btn_auf_raster.TabIndex = 65
        Me.btn_auf_raster.Text = "Auf Raster"
        Me.btn_auf_raster.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_auf_raster, "Richtet neue Punkte am Raster aus")
        Me.btn_auf_raster.UseVisualStyleBackColor = True
        Me.btn_auf_raster.Visible = False
        '
        'btn_halbautomatisch
        '
        Me.btn_halbautomatisch.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_halbautomatisch.Image = CType(resources.GetObject("btn_halbautomatisch.Image"), System.Drawing.Image)
        Me.btn_halbautomatisch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_halbautomatisch.Location = New System.Drawing.Point(160, 64)
        Me.btn_halbautomatisch.Name = "btn_halbautomatisch"
        Me.btn_halbautomatisch.Size = New System.Drawing.Size(80, 60)
        Me.btn_halbautomatisch.TabIndex = 76
        Me.btn_halbautomatisch.Text = "Halbautom."
        Me.btn_halbautomatisch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_halbautomatisch, "Erzeugt eine Kontur halbautomatisch." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bei Abzweigungsmöglichkeiten kannst du ents" & _
                "cheiden in welche Richtung die Kontur weiterverfolgt wird.")
        Me.btn_halbautomatisch.UseVisualStyleBackColor = True
        Me.btn_halbautomatisch.Visible = False
        '
        'edt_tiefe
        '
        Me.edt_tiefe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edt_tiefe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_tiefe.Location = New System.Drawing.Point(928, 288)
        Me.edt_tiefe.Name = "edt_tiefe"
        Me.edt_tiefe.Size = New System.Drawing.Size(48, 21)
        Me.edt_tiefe.TabIndex = 1002
        Me.ToolTips.SetToolTip(Me.edt_tiefe, "Frästiefe des aktuellen Objekts." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Auto: Frästiefe wird erst später beim erstell" & _
                "en des Programms abgefragt (sinnvoll für reine 2D Teile)")
        '
        'btn_punktweise
        '
        Me.btn_punktweise.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_punktweise.Image = CType(resources.GetObject("btn_punktweise.Image"), System.Drawing.Image)
        Me.btn_punktweise.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_punktweise.Location = New System.Drawing.Point(240, 64)
        Me.btn_punktweise.Name = "btn_punktweise"
        Me.btn_punktweise.Size = New System.Drawing.Size(80, 60)
        Me.btn_punktweise.TabIndex = 75
        Me.btn_punktweise.Text = "Punktw."
        Me.btn_punktweise.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_punktweise, "Erstellt eine Kontur Punkt für Punkt")
        Me.btn_punktweise.UseVisualStyleBackColor = True
        Me.btn_punktweise.Visible = False
        '
        'btn_automatisch
        '
        Me.btn_automatisch.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_automatisch.Image = CType(resources.GetObject("btn_automatisch.Image"), System.Drawing.Image)
        Me.btn_automatisch.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_automatisch.Location = New System.Drawing.Point(80, 64)
        Me.btn_automatisch.Name = "btn_automatisch"
        Me.btn_automatisch.Size = New System.Drawing.Size(80, 60)
        Me.btn_automatisch.TabIndex = 74
        Me.btn_automatisch.Text = "Autom."
        Me.btn_automatisch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_automatisch, "Versucht die Kontur vollautomatisch zu erzeugen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Funktioniert nur bei eindeutigen, ni" & _
                "cht unterbrochenen Konturen zuverlässig.")
        Me.btn_automatisch.UseVisualStyleBackColor = True
        Me.btn_automatisch.Visible = False
        '
        'edt_reihenfolge
        '
        Me.edt_reihenfolge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edt_reihenfolge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_reihenfolge.Location = New System.Drawing.Point(928, 336)
        Me.edt_reihenfolge.Name = "edt_reihenfolge"
        Me.edt_reihenfolge.Size = New System.Drawing.Size(48, 21)
        Me.edt_reihenfolge.TabIndex = 1004
        Me.ToolTips.SetToolTip(Me.edt_reihenfolge, "Fräsreihenfolge." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Auto: Calleza darf die Reihenfolge selbst bestimmen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Es dürfen Zahlen dop" & _
                "pelt verwendet werden und auch Lücken zwischen den Zahlen sein.")
        '
        'progress
        '
        Me.progress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.progress.Location = New System.Drawing.Point(1, 627)
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(976, 24)
        Me.progress.TabIndex = 86
        Me.progress.Visible = False
        '
        'btn_vorschau
        '
        Me.btn_vorschau.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_vorschau.Location = New System.Drawing.Point(0, 512)
        Me.btn_vorschau.Name = "btn_vorschau"
        Me.btn_vorschau.Size = New System.Drawing.Size(80, 60)
        Me.btn_vorschau.TabIndex = 85
        Me.btn_vorschau.Text = "Vorschau"
        Me.btn_vorschau.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_vorschau, "Erzeugt eine Vorschau des fertigen NC-Programms")
        Me.btn_vorschau.UseVisualStyleBackColor = True
        '
        'edt_unterbrechungslänge
        '
        Me.edt_unterbrechungslänge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edt_unterbrechungslänge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_unterbrechungslänge.Location = New System.Drawing.Point(928, 360)
        Me.edt_unterbrechungslänge.Name = "edt_unterbrechungslänge"
        Me.edt_unterbrechungslänge.Size = New System.Drawing.Size(48, 21)
        Me.edt_unterbrechungslänge.TabIndex = 1005
        Me.ToolTips.SetToolTip(Me.edt_unterbrechungslänge, "Länge des Anbindungssteges")
        '
        'btn_nullpunkt
        '
        Me.btn_nullpunkt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_nullpunkt.Image = CType(resources.GetObject("btn_nullpunkt.Image"), System.Drawing.Image)
        Me.btn_nullpunkt.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_nullpunkt.Location = New System.Drawing.Point(0, 448)
        Me.btn_nullpunkt.Name = "btn_nullpunkt"
        Me.btn_nullpunkt.Size = New System.Drawing.Size(80, 60)
        Me.btn_nullpunkt.TabIndex = 77
        Me.btn_nullpunkt.Text = "Nullpunkt"
        Me.btn_nullpunkt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTips.SetToolTip(Me.btn_nullpunkt, "Legt den Nullpunkt an die gewünschte Stelle")
        Me.btn_nullpunkt.UseVisualStyleBackColor = True
        '
        'edt_starttiefe
        '
        Me.edt_starttiefe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edt_starttiefe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_starttiefe.Location = New System.Drawing.Point(928, 312)
        Me.edt_starttiefe.Name = "edt_starttiefe"
        Me.edt_starttiefe.Size = New System.Drawing.Size(48, 21)
        Me.edt_starttiefe.TabIndex = 1003
        Me.ToolTips.SetToolTip(Me.edt_starttiefe, "Starttiefe des Objekts, falls es unterhalb der Oberfläche liegt (2.5D fräsen)")
        '
        'tab_einstellungen
        '
        Me.tab_einstellungen.BackColor = System.Drawing.Color.White
        Me.tab_einstellungen.Controls.Add(Me.grp_grundeinstellungen)
        Me.tab_einstellungen.Controls.Add(Me.grp_registrierung)
        Me.tab_einstellungen.Controls.Add(Me.grp_nc)
        Me.tab_einstellungen.Location = New System.Drawing.Point(4, 24)
        Me.tab_einstellungen.Name = "tab_einstellungen"
        Me.tab_einstellungen.Size = New System.Drawing.Size(978, 652)
        Me.tab_einstellungen.TabIndex = 3
        Me.tab_einstellungen.Text = "Einstellungen"
        '
        'grp_grundeinstellungen
        '
        Me.grp_grundeinstellungen.Controls.Add(Me.edt_maxkreispunkte)
        Me.grp_grundeinstellungen.Controls.Add(Me.lbl_maxkreispunkte)
        Me.grp_grundeinstellungen.Controls.Add(Me.edt_minkreispunkte)
        Me.grp_grundeinstellungen.Controls.Add(Me.lbl_minkreispunkte)
        Me.grp_grundeinstellungen.Controls.Add(Me.edt_kreisauflösung)
        Me.grp_grundeinstellungen.Controls.Add(Me.lbl_kreisauflösung)
        Me.grp_grundeinstellungen.Controls.Add(Me.chk_schnellefräserradiuskorrektur)
        Me.grp_grundeinstellungen.Controls.Add(Me.chk_gleichlauf)
        Me.grp_grundeinstellungen.Controls.Add(Me.chk_gegenlauf)
        Me.grp_grundeinstellungen.Controls.Add(Me.edt_sicherheitshöhe)
        Me.grp_grundeinstellungen.Controls.Add(Me.lbl_sicherheitshöhe)
        Me.grp_grundeinstellungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_grundeinstellungen.Location = New System.Drawing.Point(8, 8)
        Me.grp_grundeinstellungen.Name = "grp_grundeinstellungen"
        Me.grp_grundeinstellungen.Size = New System.Drawing.Size(792, 104)
        Me.grp_grundeinstellungen.TabIndex = 602
        Me.grp_grundeinstellungen.TabStop = False
        Me.grp_grundeinstellungen.Text = "Grundeinstellungen"
        '
        'edt_maxkreispunkte
        '
        Me.edt_maxkreispunkte.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_maxkreispunkte.Location = New System.Drawing.Point(392, 72)
        Me.edt_maxkreispunkte.Name = "edt_maxkreispunkte"
        Me.edt_maxkreispunkte.Size = New System.Drawing.Size(62, 21)
        Me.edt_maxkreispunkte.TabIndex = 413
        Me.edt_maxkreispunkte.Text = "100"
        '
        'lbl_maxkreispunkte
        '
        Me.lbl_maxkreispunkte.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_maxkreispunkte.Location = New System.Drawing.Point(248, 72)
        Me.lbl_maxkreispunkte.Name = "lbl_maxkreispunkte"
        Me.lbl_maxkreispunkte.Size = New System.Drawing.Size(144, 22)
        Me.lbl_maxkreispunkte.TabIndex = 412
        Me.lbl_maxkreispunkte.Text = "Max. Kreispunkte:"
        Me.lbl_maxkreispunkte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_minkreispunkte
        '
        Me.edt_minkreispunkte.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_minkreispunkte.Location = New System.Drawing.Point(392, 48)
        Me.edt_minkreispunkte.Name = "edt_minkreispunkte"
        Me.edt_minkreispunkte.Size = New System.Drawing.Size(62, 21)
        Me.edt_minkreispunkte.TabIndex = 411
        Me.edt_minkreispunkte.Text = "20"
        '
        'lbl_minkreispunkte
        '
        Me.lbl_minkreispunkte.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_minkreispunkte.Location = New System.Drawing.Point(256, 48)
        Me.lbl_minkreispunkte.Name = "lbl_minkreispunkte"
        Me.lbl_minkreispunkte.Size = New System.Drawing.Size(136, 22)
        Me.lbl_minkreispunkte.TabIndex = 410
        Me.lbl_minkreispunkte.Text = "Min. Kreispunkte:"
        Me.lbl_minkreispunkte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_kreisauflösung
        '
        Me.edt_kreisauflösung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_kreisauflösung.Location = New System.Drawing.Point(392, 24)
        Me.edt_kreisauflösung.Name = "edt_kreisauflösung"
        Me.edt_kreisauflösung.Size = New System.Drawing.Size(62, 21)
        Me.edt_kreisauflösung.TabIndex = 409
        Me.edt_kreisauflösung.Text = "0,25"
        '
        'lbl_kreisauflösung
        '
        Me.lbl_kreisauflösung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_kreisauflösung.Location = New System.Drawing.Point(256, 24)
        Me.lbl_kreisauflösung.Name = "lbl_kreisauflösung"
        Me.lbl_kreisauflösung.Size = New System.Drawing.Size(136, 22)
        Me.lbl_kreisauflösung.TabIndex = 408
        Me.lbl_kreisauflösung.Text = "Kreisauflösung (mm):"
        Me.lbl_kreisauflösung.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_schnellefräserradiuskorrektur
        '
        Me.chk_schnellefräserradiuskorrektur.AutoSize = True
        Me.chk_schnellefräserradiuskorrektur.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_schnellefräserradiuskorrektur.Location = New System.Drawing.Point(512, 24)
        Me.chk_schnellefräserradiuskorrektur.Name = "chk_schnellefräserradiuskorrektur"
        Me.chk_schnellefräserradiuskorrektur.Size = New System.Drawing.Size(205, 19)
        Me.chk_schnellefräserradiuskorrektur.TabIndex = 407
        Me.chk_schnellefräserradiuskorrektur.Text = "Schnelle Fräserradiuskorrektur"
        Me.chk_schnellefräserradiuskorrektur.UseVisualStyleBackColor = True
        '
        'chk_gleichlauf
        '
        Me.chk_gleichlauf.AutoSize = True
        Me.chk_gleichlauf.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_gleichlauf.Location = New System.Drawing.Point(512, 72)
        Me.chk_gleichlauf.Name = "chk_gleichlauf"
        Me.chk_gleichlauf.Size = New System.Drawing.Size(118, 19)
        Me.chk_gleichlauf.TabIndex = 406
        Me.chk_gleichlauf.Text = "Gleichlauffräsen"
        Me.chk_gleichlauf.UseVisualStyleBackColor = True
        '
        'chk_gegenlauf
        '
        Me.chk_gegenlauf.AutoSize = True
        Me.chk_gegenlauf.Checked = True
        Me.chk_gegenlauf.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_gegenlauf.Location = New System.Drawing.Point(512, 48)
        Me.chk_gegenlauf.Name = "chk_gegenlauf"
        Me.chk_gegenlauf.Size = New System.Drawing.Size(119, 19)
        Me.chk_gegenlauf.TabIndex = 405
        Me.chk_gegenlauf.TabStop = True
        Me.chk_gegenlauf.Text = "Gegenlauffräsen"
        Me.chk_gegenlauf.UseVisualStyleBackColor = True
        '
        'edt_sicherheitshöhe
        '
        Me.edt_sicherheitshöhe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_sicherheitshöhe.Location = New System.Drawing.Point(136, 24)
        Me.edt_sicherheitshöhe.Name = "edt_sicherheitshöhe"
        Me.edt_sicherheitshöhe.Size = New System.Drawing.Size(62, 21)
        Me.edt_sicherheitshöhe.TabIndex = 402
        Me.edt_sicherheitshöhe.Text = "2"
        '
        'lbl_sicherheitshöhe
        '
        Me.lbl_sicherheitshöhe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sicherheitshöhe.Location = New System.Drawing.Point(16, 24)
        Me.lbl_sicherheitshöhe.Name = "lbl_sicherheitshöhe"
        Me.lbl_sicherheitshöhe.Size = New System.Drawing.Size(118, 21)
        Me.lbl_sicherheitshöhe.TabIndex = 23
        Me.lbl_sicherheitshöhe.Text = "Sicherheitshöhe:"
        Me.lbl_sicherheitshöhe.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grp_registrierung
        '
        Me.grp_registrierung.Controls.Add(Me.lbl_lizenzinfo)
        Me.grp_registrierung.Controls.Add(Me.btn_registrieren)
        Me.grp_registrierung.Controls.Add(Me.edt_lizenzschlüssel)
        Me.grp_registrierung.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_registrierung.Location = New System.Drawing.Point(8, 584)
        Me.grp_registrierung.Name = "grp_registrierung"
        Me.grp_registrierung.Size = New System.Drawing.Size(792, 64)
        Me.grp_registrierung.TabIndex = 602
        Me.grp_registrierung.TabStop = False
        Me.grp_registrierung.Text = "Registrierung"
        '
        'lbl_lizenzinfo
        '
        Me.lbl_lizenzinfo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_lizenzinfo.Location = New System.Drawing.Point(440, 29)
        Me.lbl_lizenzinfo.Name = "lbl_lizenzinfo"
        Me.lbl_lizenzinfo.Size = New System.Drawing.Size(272, 23)
        Me.lbl_lizenzinfo.TabIndex = 707
        Me.lbl_lizenzinfo.Text = "Bestellen unter: www.cam-shop.example"
        Me.lbl_lizenzinfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_registrieren
        '
        Me.btn_registrieren.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_registrieren.Location = New System.Drawing.Point(303, 28)
        Me.btn_registrieren.Name = "btn_registrieren"
        Me.btn_registrieren.Size = New System.Drawing.Size(120, 24)
        Me.btn_registrieren.TabIndex = 706
        Me.btn_registrieren.Text = "Registrieren"
        Me.btn_registrieren.UseVisualStyleBackColor = True
        '
        'edt_lizenzschlüssel
        '
        Me.edt_lizenzschlüssel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_lizenzschlüssel.Location = New System.Drawing.Point(8, 30)
        Me.edt_lizenzschlüssel.Name = "edt_lizenzschlüssel"
        Me.edt_lizenzschlüssel.Size = New System.Drawing.Size(288, 21)
        Me.edt_lizenzschlüssel.TabIndex = 705
        Me.edt_lizenzschlüssel.Text = "Bitte hier den Registrierungsschlüssel eingeben"
        '
        'grp_nc
        '
        Me.grp_nc.Controls.Add(Me.btn_einstellungenladen)
        Me.grp_nc.Controls.Add(Me.btn_einstellungenspeichern)
        Me.grp_nc.Controls.Add(Me.lbl_voreinstellungen)
        Me.grp_nc.Controls.Add(Me.lst_voreinstellungen)
        Me.grp_nc.Controls.Add(Me.chk_kommentare)
        Me.grp_nc.Controls.Add(Me.chk_werkzeugwechsel)
        Me.grp_nc.Controls.Add(Me.edt_kommentarlänge)
        Me.grp_nc.Controls.Add(Me.lbl_kommentarlänge)
        Me.grp_nc.Controls.Add(Me.edt_kommentarende)
        Me.grp_nc.Controls.Add(Me.lbl_kommentarende)
        Me.grp_nc.Controls.Add(Me.edt_kommentarstart)
        Me.grp_nc.Controls.Add(Me.lbl_kommentarstart)
        Me.grp_nc.Controls.Add(Me.chk_drehzahlbefehl)
        Me.grp_nc.Controls.Add(Me.chk_vorschubbefehl)
        Me.grp_nc.Controls.Add(Me.edt_drehzahlbefehl)
        Me.grp_nc.Controls.Add(Me.edt_positionierbefehl)
        Me.grp_nc.Controls.Add(Me.lbl_positionierbefehl)
        Me.grp_nc.Controls.Add(Me.edt_werkzeugwechsel)
        Me.grp_nc.Controls.Add(Me.edt_dezimaltrennzeichen)
        Me.grp_nc.Controls.Add(Me.lbl_dezimaltrennzeichen)
        Me.grp_nc.Controls.Add(Me.edt_vorschubbefehl)
        Me.grp_nc.Controls.Add(Me.edt_bewegungsbefehl)
        Me.grp_nc.Controls.Add(Me.lbl_bewegungsbefehl)
        Me.grp_nc.Controls.Add(Me.chk_zumdrehen)
        Me.grp_nc.Controls.Add(Me.chk_yumdrehen)
        Me.grp_nc.Controls.Add(Me.chk_xumdrehen)
        Me.grp_nc.Controls.Add(Me.edt_zachse)
        Me.grp_nc.Controls.Add(Me.edt_yachse)
        Me.grp_nc.Controls.Add(Me.lbl_achseobenunten)
        Me.grp_nc.Controls.Add(Me.lbl_achsehintenvorne)
        Me.grp_nc.Controls.Add(Me.lbl_achselinksrechts)
        Me.grp_nc.Controls.Add(Me.edt_xachse)
        Me.grp_nc.Controls.Add(Me.lbl_dateiendung)
        Me.grp_nc.Controls.Add(Me.edt_dateiendung)
        Me.grp_nc.Controls.Add(Me.edt_programmende)
        Me.grp_nc.Controls.Add(Me.chk_programmende)
        Me.grp_nc.Controls.Add(Me.chk_programmstart)
        Me.grp_nc.Controls.Add(Me.edt_programmstart)
        Me.grp_nc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_nc.Location = New System.Drawing.Point(8, 112)
        Me.grp_nc.Name = "grp_nc"
        Me.grp_nc.Size = New System.Drawing.Size(792, 472)
        Me.grp_nc.TabIndex = 601
        Me.grp_nc.TabStop = False
        Me.grp_nc.Text = "NC-Code Optionen"
        '
        'btn_einstellungenladen
        '
        Me.btn_einstellungenladen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_einstellungenladen.Location = New System.Drawing.Point(616, 24)
        Me.btn_einstellungenladen.Name = "btn_einstellungenladen"
        Me.btn_einstellungenladen.Size = New System.Drawing.Size(168, 24)
        Me.btn_einstellungenladen.TabIndex = 628
        Me.btn_einstellungenladen.Text = "Einstellungen laden"
        Me.btn_einstellungenladen.UseVisualStyleBackColor = True
        '
        'btn_einstellungenspeichern
        '
        Me.btn_einstellungenspeichern.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_einstellungenspeichern.Location = New System.Drawing.Point(432, 24)
        Me.btn_einstellungenspeichern.Name = "btn_einstellungenspeichern"
        Me.btn_einstellungenspeichern.Size = New System.Drawing.Size(176, 24)
        Me.btn_einstellungenspeichern.TabIndex = 627
        Me.btn_einstellungenspeichern.Text = "Einstellungen speichern"
        Me.btn_einstellungenspeichern.UseVisualStyleBackColor = True
        '
        'lbl_voreinstellungen
        '
        Me.lbl_voreinstellungen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_voreinstellungen.Location = New System.Drawing.Point(8, 24)
        Me.lbl_voreinstellungen.Name = "lbl_voreinstellungen"
        Me.lbl_voreinstellungen.Size = New System.Drawing.Size(104, 22)
        Me.lbl_voreinstellungen.TabIndex = 626
        Me.lbl_voreinstellungen.Text = "Voreinstellung:"
        Me.lbl_voreinstellungen.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lst_voreinstellungen
        '
        Me.lst_voreinstellungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lst_voreinstellungen.FormattingEnabled = True
        Me.lst_voreinstellungen.Location = New System.Drawing.Point(112, 24)
        Me.lst_voreinstellungen.Name = "lst_voreinstellungen"
        Me.lst_voreinstellungen.Size = New System.Drawing.Size(312, 23)
        Me.lst_voreinstellungen.TabIndex = 625
        '
        'chk_kommentare
        '
        Me.chk_kommentare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_kommentare.AutoSize = True
        Me.chk_kommentare.Checked = True
        Me.chk_kommentare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_kommentare.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_kommentare.Location = New System.Drawing.Point(472, 304)
        Me.chk_kommentare.Name = "chk_kommentare"
        Me.chk_kommentare.Size = New System.Drawing.Size(156, 19)
        Me.chk_kommentare.TabIndex = 622
        Me.chk_kommentare.Text = "Kommentare erzeugen"
        Me.chk_kommentare.UseVisualStyleBackColor = True
        '
        'chk_werkzeugwechsel
        '
        Me.chk_werkzeugwechsel.AutoSize = True
        Me.chk_werkzeugwechsel.Checked = True
        Me.chk_werkzeugwechsel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_werkzeugwechsel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_werkzeugwechsel.Location = New System.Drawing.Point(8, 328)
        Me.chk_werkzeugwechsel.Name = "chk_werkzeugwechsel"
        Me.chk_werkzeugwechsel.Size = New System.Drawing.Size(135, 19)
        Me.chk_werkzeugwechsel.TabIndex = 621
        Me.chk_werkzeugwechsel.Text = "Werkzeugwechsel:"
        Me.chk_werkzeugwechsel.UseVisualStyleBackColor = True
        '
        'edt_kommentarlänge
        '
        Me.edt_kommentarlänge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_kommentarlänge.Location = New System.Drawing.Point(584, 376)
        Me.edt_kommentarlänge.Name = "edt_kommentarlänge"
        Me.edt_kommentarlänge.Size = New System.Drawing.Size(40, 21)
        Me.edt_kommentarlänge.TabIndex = 620
        Me.edt_kommentarlänge.Text = "100"
        '
        'lbl_kommentarlänge
        '
        Me.lbl_kommentarlänge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_kommentarlänge.Location = New System.Drawing.Point(437, 376)
        Me.lbl_kommentarlänge.Name = "lbl_kommentarlänge"
        Me.lbl_kommentarlänge.Size = New System.Drawing.Size(143, 22)
        Me.lbl_kommentarlänge.TabIndex = 619
        Me.lbl_kommentarlänge.Text = "Max. Kommentarlänge:"
        Me.lbl_kommentarlänge.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_kommentarende
        '
        Me.edt_kommentarende.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_kommentarende.Location = New System.Drawing.Point(584, 352)
        Me.edt_kommentarende.Name = "edt_kommentarende"
        Me.edt_kommentarende.Size = New System.Drawing.Size(40, 21)
        Me.edt_kommentarende.TabIndex = 618
        Me.edt_kommentarende.Text = ")"
        '
        'lbl_kommentarende
        '
        Me.lbl_kommentarende.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_kommentarende.Location = New System.Drawing.Point(437, 352)
        Me.lbl_kommentarende.Name = "lbl_kommentarende"
        Me.lbl_kommentarende.Size = New System.Drawing.Size(143, 22)
        Me.lbl_kommentarende.TabIndex = 617
        Me.lbl_kommentarende.Text = "Kommentarende:"
        Me.lbl_kommentarende.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_kommentarstart
        '
        Me.edt_kommentarstart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_kommentarstart.Location = New System.Drawing.Point(584, 328)
        Me.edt_kommentarstart.Name = "edt_kommentarstart"
        Me.edt_kommentarstart.Size = New System.Drawing.Size(40, 21)
        Me.edt_kommentarstart.TabIndex = 616
        Me.edt_kommentarstart.Text = "("
        '
        'lbl_kommentarstart
        '
        Me.lbl_kommentarstart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_kommentarstart.Location = New System.Drawing.Point(437, 328)
        Me.lbl_kommentarstart.Name = "lbl_kommentarstart"
        Me.lbl_kommentarstart.Size = New System.Drawing.Size(143, 22)
        Me.lbl_kommentarstart.TabIndex = 615
        Me.lbl_kommentarstart.Text = "Kommentarstart:"
        Me.lbl_kommentarstart.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_drehzahlbefehl
        '
        Me.chk_drehzahlbefehl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_drehzahlbefehl.AutoSize = True
        Me.chk_drehzahlbefehl.Checked = True
        Me.chk_drehzahlbefehl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_drehzahlbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_drehzahlbefehl.Location = New System.Drawing.Point(504, 216)
        Me.chk_drehzahlbefehl.Name = "chk_drehzahlbefehl"
        Me.chk_drehzahlbefehl.Size = New System.Drawing.Size(79, 19)
        Me.chk_drehzahlbefehl.TabIndex = 613
        Me.chk_drehzahlbefehl.Text = "Drehzahl:"
        Me.chk_drehzahlbefehl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_drehzahlbefehl.UseVisualStyleBackColor = True
        '
        'chk_vorschubbefehl
        '
        Me.chk_vorschubbefehl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_vorschubbefehl.AutoSize = True
        Me.chk_vorschubbefehl.Checked = True
        Me.chk_vorschubbefehl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_vorschubbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_vorschubbefehl.Location = New System.Drawing.Point(500, 192)
        Me.chk_vorschubbefehl.Name = "chk_vorschubbefehl"
        Me.chk_vorschubbefehl.Size = New System.Drawing.Size(83, 19)
        Me.chk_vorschubbefehl.TabIndex = 612
        Me.chk_vorschubbefehl.Text = "Vorschub:"
        Me.chk_vorschubbefehl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_vorschubbefehl.UseVisualStyleBackColor = True
        '
        'edt_drehzahlbefehl
        '
        Me.edt_drehzahlbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_drehzahlbefehl.Location = New System.Drawing.Point(584, 216)
        Me.edt_drehzahlbefehl.Name = "edt_drehzahlbefehl"
        Me.edt_drehzahlbefehl.Size = New System.Drawing.Size(40, 21)
        Me.edt_drehzahlbefehl.TabIndex = 609
        Me.edt_drehzahlbefehl.Text = "S"
        '
        'edt_positionierbefehl
        '
        Me.edt_positionierbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_positionierbefehl.Location = New System.Drawing.Point(584, 248)
        Me.edt_positionierbefehl.Name = "edt_positionierbefehl"
        Me.edt_positionierbefehl.Size = New System.Drawing.Size(40, 21)
        Me.edt_positionierbefehl.TabIndex = 607
        Me.edt_positionierbefehl.Text = "G00"
        '
        'lbl_positionierbefehl
        '
        Me.lbl_positionierbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_positionierbefehl.Location = New System.Drawing.Point(437, 248)
        Me.lbl_positionierbefehl.Name = "lbl_positionierbefehl"
        Me.lbl_positionierbefehl.Size = New System.Drawing.Size(143, 22)
        Me.lbl_positionierbefehl.TabIndex = 606
        Me.lbl_positionierbefehl.Text = "Positionieren:"
        Me.lbl_positionierbefehl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_werkzeugwechsel
        '
        Me.edt_werkzeugwechsel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_werkzeugwechsel.Location = New System.Drawing.Point(6, 352)
        Me.edt_werkzeugwechsel.Multiline = True
        Me.edt_werkzeugwechsel.Name = "edt_werkzeugwechsel"
        Me.edt_werkzeugwechsel.Size = New System.Drawing.Size(418, 108)
        Me.edt_werkzeugwechsel.TabIndex = 604
        Me.edt_werkzeugwechsel.Text = "M05" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "M00 (<werkzeugname>)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "M03"
        '
        'edt_dezimaltrennzeichen
        '
        Me.edt_dezimaltrennzeichen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_dezimaltrennzeichen.Location = New System.Drawing.Point(584, 408)
        Me.edt_dezimaltrennzeichen.Name = "edt_dezimaltrennzeichen"
        Me.edt_dezimaltrennzeichen.Size = New System.Drawing.Size(40, 21)
        Me.edt_dezimaltrennzeichen.TabIndex = 427
        Me.edt_dezimaltrennzeichen.Text = "."
        '
        'lbl_dezimaltrennzeichen
        '
        Me.lbl_dezimaltrennzeichen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_dezimaltrennzeichen.Location = New System.Drawing.Point(437, 408)
        Me.lbl_dezimaltrennzeichen.Name = "lbl_dezimaltrennzeichen"
        Me.lbl_dezimaltrennzeichen.Size = New System.Drawing.Size(143, 22)
        Me.lbl_dezimaltrennzeichen.TabIndex = 426
        Me.lbl_dezimaltrennzeichen.Text = "Dezimaltrennzeichen:"
        Me.lbl_dezimaltrennzeichen.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_vorschubbefehl
        '
        Me.edt_vorschubbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_vorschubbefehl.Location = New System.Drawing.Point(584, 192)
        Me.edt_vorschubbefehl.Name = "edt_vorschubbefehl"
        Me.edt_vorschubbefehl.Size = New System.Drawing.Size(40, 21)
        Me.edt_vorschubbefehl.TabIndex = 424
        Me.edt_vorschubbefehl.Text = "F"
        '
        'edt_bewegungsbefehl
        '
        Me.edt_bewegungsbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_bewegungsbefehl.Location = New System.Drawing.Point(584, 272)
        Me.edt_bewegungsbefehl.Name = "edt_bewegungsbefehl"
        Me.edt_bewegungsbefehl.Size = New System.Drawing.Size(40, 21)
        Me.edt_bewegungsbefehl.TabIndex = 422
        Me.edt_bewegungsbefehl.Text = "G01"
        '
        'lbl_bewegungsbefehl
        '
        Me.lbl_bewegungsbefehl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bewegungsbefehl.Location = New System.Drawing.Point(437, 272)
        Me.lbl_bewegungsbefehl.Name = "lbl_bewegungsbefehl"
        Me.lbl_bewegungsbefehl.Size = New System.Drawing.Size(143, 22)
        Me.lbl_bewegungsbefehl.TabIndex = 421
        Me.lbl_bewegungsbefehl.Text = "Fräsen:"
        Me.lbl_bewegungsbefehl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_zumdrehen
        '
        Me.chk_zumdrehen.AutoSize = True
        Me.chk_zumdrehen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_zumdrehen.Location = New System.Drawing.Point(628, 163)
        Me.chk_zumdrehen.Name = "chk_zumdrehen"
        Me.chk_zumdrehen.Size = New System.Drawing.Size(85, 19)
        Me.chk_zumdrehen.TabIndex = 420
        Me.chk_zumdrehen.Text = "Umdrehen"
        Me.chk_zumdrehen.UseVisualStyleBackColor = True
        '
        'chk_yumdrehen
        '
        Me.chk_yumdrehen.AutoSize = True
        Me.chk_yumdrehen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_yumdrehen.Location = New System.Drawing.Point(628, 139)
        Me.chk_yumdrehen.Name = "chk_yumdrehen"
        Me.chk_yumdrehen.Size = New System.Drawing.Size(85, 19)
        Me.chk_yumdrehen.TabIndex = 419
        Me.chk_yumdrehen.Text = "Umdrehen"
        Me.chk_yumdrehen.UseVisualStyleBackColor = True
        '
        'chk_xumdrehen
        '
        Me.chk_xumdrehen.AutoSize = True
        Me.chk_xumdrehen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_xumdrehen.Location = New System.Drawing.Point(628, 114)
        Me.chk_xumdrehen.Name = "chk_xumdrehen"
        Me.chk_xumdrehen.Size = New System.Drawing.Size(85, 19)
        Me.chk_xumdrehen.TabIndex = 418
        Me.chk_xumdrehen.Text = "Umdrehen"
        Me.chk_xumdrehen.UseVisualStyleBackColor = True
        '
        'edt_zachse
        '
        Me.edt_zachse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_zachse.Location = New System.Drawing.Point(584, 160)
        Me.edt_zachse.Name = "edt_zachse"
        Me.edt_zachse.Size = New System.Drawing.Size(40, 21)
        Me.edt_zachse.TabIndex = 417
        Me.edt_zachse.Text = "Z"
        '
        'edt_yachse
        '
        Me.edt_yachse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_yachse.Location = New System.Drawing.Point(584, 136)
        Me.edt_yachse.Name = "edt_yachse"
        Me.edt_yachse.Size = New System.Drawing.Size(40, 21)
        Me.edt_yachse.TabIndex = 416
        Me.edt_yachse.Text = "Y"
        '
        'lbl_achseobenunten
        '
        Me.lbl_achseobenunten.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_achseobenunten.Location = New System.Drawing.Point(437, 160)
        Me.lbl_achseobenunten.Name = "lbl_achseobenunten"
        Me.lbl_achseobenunten.Size = New System.Drawing.Size(143, 22)
        Me.lbl_achseobenunten.TabIndex = 415
        Me.lbl_achseobenunten.Text = "Achse Hoch / Runter:"
        Me.lbl_achseobenunten.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_achsehintenvorne
        '
        Me.lbl_achsehintenvorne.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_achsehintenvorne.Location = New System.Drawing.Point(437, 136)
        Me.lbl_achsehintenvorne.Name = "lbl_achsehintenvorne"
        Me.lbl_achsehintenvorne.Size = New System.Drawing.Size(143, 22)
        Me.lbl_achsehintenvorne.TabIndex = 414
        Me.lbl_achsehintenvorne.Text = "Achse Vor / Zurück:"
        Me.lbl_achsehintenvorne.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_achselinksrechts
        '
        Me.lbl_achselinksrechts.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_achselinksrechts.Location = New System.Drawing.Point(437, 115)
        Me.lbl_achselinksrechts.Name = "lbl_achselinksrechts"
        Me.lbl_achselinksrechts.Size = New System.Drawing.Size(143, 22)
        Me.lbl_achselinksrechts.TabIndex = 413
        Me.lbl_achselinksrechts.Text = "Achse Links / Rechts:"
        Me.lbl_achselinksrechts.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_xachse
        '
        Me.edt_xachse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_xachse.Location = New System.Drawing.Point(584, 112)
        Me.edt_xachse.Name = "edt_xachse"
        Me.edt_xachse.Size = New System.Drawing.Size(40, 21)
        Me.edt_xachse.TabIndex = 412
        Me.edt_xachse.Text = "X"
        '
        'lbl_dateiendung
        '
        Me.lbl_dateiendung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_dateiendung.Location = New System.Drawing.Point(437, 440)
        Me.lbl_dateiendung.Name = "lbl_dateiendung"
        Me.lbl_dateiendung.Size = New System.Drawing.Size(143, 22)
        Me.lbl_dateiendung.TabIndex = 410
        Me.lbl_dateiendung.Text = "Dateiendung:"
        Me.lbl_dateiendung.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_dateiendung
        '
        Me.edt_dateiendung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_dateiendung.Location = New System.Drawing.Point(584, 440)
        Me.edt_dateiendung.Name = "edt_dateiendung"
        Me.edt_dateiendung.Size = New System.Drawing.Size(40, 21)
        Me.edt_dateiendung.TabIndex = 409
        Me.edt_dateiendung.Text = "nc"
        '
        'edt_programmende
        '
        Me.edt_programmende.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_programmende.Location = New System.Drawing.Point(6, 216)
        Me.edt_programmende.Multiline = True
        Me.edt_programmende.Name = "edt_programmende"
        Me.edt_programmende.Size = New System.Drawing.Size(418, 106)
        Me.edt_programmende.TabIndex = 304
        Me.edt_programmende.Text = "M05" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "M30"
        '
        'chk_programmende
        '
        Me.chk_programmende.AutoSize = True
        Me.chk_programmende.Checked = True
        Me.chk_programmende.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_programmende.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_programmende.Location = New System.Drawing.Point(8, 194)
        Me.chk_programmende.Name = "chk_programmende"
        Me.chk_programmende.Size = New System.Drawing.Size(118, 19)
        Me.chk_programmende.TabIndex = 303
        Me.chk_programmende.Text = "Programmende:"
        Me.chk_programmende.UseVisualStyleBackColor = True
        '
        'chk_programmstart
        '
        Me.chk_programmstart.AutoSize = True
        Me.chk_programmstart.Checked = True
        Me.chk_programmstart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_programmstart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_programmstart.Location = New System.Drawing.Point(7, 61)
        Me.chk_programmstart.Name = "chk_programmstart"
        Me.chk_programmstart.Size = New System.Drawing.Size(117, 19)
        Me.chk_programmstart.TabIndex = 301
        Me.chk_programmstart.Text = "Programmstart:"
        Me.chk_programmstart.UseVisualStyleBackColor = True
        '
        'edt_programmstart
        '
        Me.edt_programmstart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_programmstart.Location = New System.Drawing.Point(6, 82)
        Me.edt_programmstart.Multiline = True
        Me.edt_programmstart.Name = "edt_programmstart"
        Me.edt_programmstart.Size = New System.Drawing.Size(418, 107)
        Me.edt_programmstart.TabIndex = 302
        Me.edt_programmstart.Text = "G90" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "M03"
        '
        'dlg_toolopen
        '
        Me.dlg_toolopen.Filter = "Werkzeuglisten|*.wzl|Alle Dateien|*.*"
        '
        'dlg_toolsave
        '
        Me.dlg_toolsave.Filter = "Werkzeuglisten|*.wzl|Alle Dateien|*.*"
        '
        'nc_save
        '
        Me.nc_save.Filter = "NC Programme|*.nc|Alle Dateien|*.*"
        '
        'tut_save
        '
        Me.tut_save.Filter = "Tutorials|*.tut|Alle Dateien|*.*"
        '
        'tut_open
        '
        Me.tut_open.Filter = "Tutorials|*.tut|Alle Dateien|*.*"
        '
        'schrift_save
        '
        Me.schrift_save.Filter = "Calleza Schriftdateien|*.esd|Alle Dateien|*.*"
        '
        'schrift_open
        '
        Me.schrift_open.Filter = "Calleza Schriftdateien|*.esd|Alle Dateien|*.*"
        '
        'dlg_projektöffnen
        '
        Me.dlg_projektöffnen.FileName = "OpenFileDialog1"
        Me.dlg_projektöffnen.Filter = "Calleza 2,5D Dateien|*.e25|Alle Dateien|*.*"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestToolStripMenuItem, Me.Test2ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(100, 48)
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.TestToolStripMenuItem.Text = "Test"
        '
        'Test2ToolStripMenuItem
        '
        Me.Test2ToolStripMenuItem.Name = "Test2ToolStripMenuItem"
        Me.Test2ToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.Test2ToolStripMenuItem.Text = "test2"
        '
        'dlg_open_einstellungen
        '
        Me.dlg_open_einstellungen.FileName = "OpenFileDialog1"
        Me.dlg_open_einstellungen.Filter = "*.e2e|*.e2e"
        '
        'dlg_save_einstellungen
        '
        Me.dlg_save_einstellungen.Filter = "*.e2e|*.e2e"
        '
        'hauptklasse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.MenuBar
        Me.ClientSize = New System.Drawing.Size(984, 702)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.menü)
        Me.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.menü
        Me.MinimumSize = New System.Drawing.Size(1000, 740)
        Me.Name = "hauptklasse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calleza 2.5D Version 3.005 von BelveDor / CysaNex.de"
        Me.menü.ResumeLayout(False)
        Me.menü.PerformLayout()
        CType(Me.Anzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tabs.ResumeLayout(False)
        Me.tab_teil_erstellen.ResumeLayout(False)
        Me.tab_teil_erstellen.PerformLayout()
        Me.grp_werkzeugliste.ResumeLayout(False)
        CType(Me.dg_werkzeuge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_einstellungen.ResumeLayout(False)
        Me.grp_grundeinstellungen.ResumeLayout(False)
        Me.grp_grundeinstellungen.PerformLayout()
        Me.grp_registrierung.ResumeLayout(False)
        Me.grp_registrierung.PerformLayout()
        Me.grp_nc.ResumeLayout(False)
        Me.grp_nc.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
