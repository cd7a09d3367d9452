' Declares one part of a partial Windows Forms main window. It holds integer codes for interaction
' modes, side offsets, chaining modes, point-snapping modes and contour kinds. It also holds
' geometric tolerances, limits, grid cell indices and the state that the rest of the class reads
' and writes. Fields marked Shared exist once for the whole program, so every instance of the form
' sees the same points, pointers and project data, while the other fields belong to each form. The
' constructor must run InitializeComponent before any WithEvents control is used, and Dispose
' releases the designer container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class hauptklasse
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

    ''' <summary>
    ''' Interaction mode codes are not contiguous: 10, 11, 13 to 15, 21 and 22 are unused. A new
    ''' mode therefore needs a value not yet taken, and the codes cannot serve as a dense array
    ''' index.
    ''' </summary>
    Public Const am_none = 0
    Public Const am_selektieren = 1  'auch Selektion löschen
    Public Const am_teil = 2
    Public Const am_loch = 3
    Public Const am_gravur = 4
    Public Const am_bohrung = 5
    Public Const am_basepoint = 6
    Public Const am_targetpoint = 7
    Public Const am_nullpunkt = 8
    Public Const am_anbinden = 9
    Public Const am_text = 12
    Public Const am_objektbearbeiten = 16
    Public Const am_verschieben = 17
    Public Const am_basispunkt_verschieben = 18
    Public Const am_zielpunkt_verschieben = 19
    Public Const am_kacheln = 20
    Public Const am_anfahrpunkt2 = 23

    ''' <summary>
    ''' The two sides carry opposite signs, +1 and -1, with 0 meaning neither side.
    ''' </summary>
    Public Const otyp_ohne = 0
    Public Const otyp_links = 1
    Public Const otyp_rechts = -1

    Public Const kem_none = 0    'Nichts
    Public Const kem_auto = 1    'Automatik
    Public Const kem_halbauto = 2
    Public Const kem_punktweise = 3

    Public Const psm_none = 0    'Nichts
    Public Const psm_punkt = 1   'Punkt
    Public Const psm_raster = 2  'Auf Raster
    Public Const psm_frei = 3    'Frei

    ''' <summary>
    ''' Contour kind codes are numbered apart from the mode codes above. kt_loch is 2 while am_loch
    ''' is 3, and kt_teil is 1, which among the modes means am_selektieren. A mode value therefore
    ''' has to be translated, not copied, into a kind.
    ''' </summary>
    Public Const kt_none = 0
    Public Const kt_teil = 1
    Public Const kt_loch = 2
    Public Const kt_gravur = 3
    Public Const kt_bohrung = 4

    Public wegmessen As Boolean = False
    Public automatiktiefenichtabfragen As Boolean = False

    ''' <summary>
    ''' Win32 import. Per the user32 contract, the returned Short is negative, with its high bit
    ''' set, when the key with that virtual-key code is down at the moment of the call. Callers can
    ''' therefore test the result for less than zero.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32.dll" (ByVal vKey As Integer) As Short

    ''' <summary>
    ''' Because these are Shared, a single nullpunkt, basispunkt and zielpunkt exist for the whole
    ''' program rather than one per form instance.
    ''' </summary>
    Public Shared nullpunkt As punktstruktur
    Public Shared basispunkt As punktstruktur
    Public Shared zielpunkt As punktstruktur

    ''' <summary>
    ''' Declared without bounds, so it is Nothing until some code assigns or ReDims it, and reading
    ''' an element before that throws.
    ''' </summary>
    Public Shared rotateddxf() As linienstruktur3d

    Public Shared aktuellereihenfolge As Integer
    Public schrift As New schriftklasse

    Public Shared projektname As String
    Public Shared objektgruppe As Integer
    Public Shared rohmaterialblockbreite As Single
    Public Shared rohmaterialblocklänge As Single

    'Lizenzinformationen
    Public Const c_produkt = 2
    Public Const c_version = 3
    Public lizenzinfo As New class_lizenz
    Public shareware As Boolean

    Public Shared räumbasisobjekt As Integer

    Public reihenfolge As Integer

    ''' <summary>
    ''' The ! suffix types these as Single; c_oben is the negative value and c_unten the positive
    ''' one.
    ''' </summary>
    Public Const c_oben = -5.0!
    Public Const c_unten = 5.0!
    ''' <summary>
    ''' c_max and c_min are symmetric bounds of plus and minus 1E8. c_automatik has the same value
    ''' as c_max, so a stored 100000000 cannot be told apart from c_automatik by comparison alone.
    ''' </summary>
    Public Const c_max = 100000000.0!
    Public Const c_min = -100000000.0!
    Public Const c_automatik = 100000000.0!

    Public Const c_klicktoleranz = 25.0!  'in Pixeln!!
    Public Const c_selektionsmehrdeutigkeitstoleranz = 5.0!
    Public Const c_abbremshöhe = 0.5!

    ''' <summary>
    ''' Cell indices 0 to 5 within a tool grid row must match the column order, so moving or
    ''' inserting a column means renumbering these constants.
    ''' </summary>
    Public Const cell_werkzeug_nummer = 0
    Public Const cell_werkzeug_name = 1
    Public Const cell_werkzeug_durchmesser = 2
    Public Const cell_werkzeug_zustellung = 3
    Public Const cell_werkzeug_lvorschub = 4
    Public Const cell_werkzeug_zvorschub = 5

    Public Const identischekonturtoleranz = 0.01!

    Public Const Schnittpunkttoleranz = 0.05!

    ''' <summary>
    ''' Of the three chaining tolerances, the half-automatic one (0.5) is five times the automatic
    ''' one (0.1) and fifty times its preferred-point variant (0.01).
    ''' </summary>
    Public Const konturkettentoleranz_halbautomatik = 0.5!
    Public Const konturkettentoleranz_halbautomatik_vorzugspunkt = 0.01!
    Public Const konturkettentoleranz_automatik = 0.1!

    ''' <summary>
    ''' Shared Integer counters start at 0 and are shared by every form instance, so they are not
    ''' reset when a new form is created.
    ''' </summary>
    Public Shared fräsprogrammzeiger As Integer
    Public Shared konturausschnittzeiger As Integer
    ''' <summary>
    ''' Upper limit of 99999 temporary contour points; being a Const, it cannot change at run time.
    ''' </summary>
    Public Const max_tempkonturpunkte = 99999
    Public Shared tempkonturzeiger As Integer
    Public Shared halbautomatikverzweigungenzeiger As Integer

    Public Shared maus_auswahlbereich As bereichsstruktur

    Public Shared datenverzeichnis As String

    ''' <summary>
    ''' Starts False for every new form instance and changes only when other code assigns it.
    ''' </summary>
    Public initialisiert As Boolean = False

    ''' <summary>
    ''' Held in a Byte, so the settings version can only range from 0 to 255; it is currently 2.
    ''' </summary>
    Public nc_einstellungsversion As Byte = 2

#End Region

    ''' <summary>
    ''' Builds the controls through InitializeComponent. The WithEvents fields below remain Nothing
    ''' until that call returns, so nothing may touch them earlier.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when no designer component was created, hence the check. disposing
        ' is False on the finalizer path, where managed objects must be left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always reached, so the base form releases its handle and child controls whether or not
        ' components existed.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls. Assigning a new
    ''' object to such a field detaches the handlers from the old control and attaches them to the
    ''' new one.
    ''' </summary>
    Friend WithEvents mnu_verschieben As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_rohmaterialblock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_kacheln As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hinweislabel As System.Windows.Forms.Label
    Friend WithEvents lbl_dateiendung As System.Windows.Forms.Label
    Friend WithEvents edt_dateiendung As System.Windows.Forms.TextBox
    Friend WithEvents schrift_save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents schrift_open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chk_zumdrehen As System.Windows.Forms.CheckBox
    Friend WithEvents chk_yumdrehen As System.Windows.Forms.CheckBox
    Friend WithEvents chk_xumdrehen As System.Windows.Forms.CheckBox
    Friend WithEvents edt_zachse As System.Windows.Forms.TextBox
    Friend WithEvents edt_yachse As System.Windows.Forms.TextBox
    Friend WithEvents lbl_achseobenunten As System.Windows.Forms.Label
    Friend WithEvents lbl_achsehintenvorne As System.Windows.Forms.Label
    Friend WithEvents lbl_achselinksrechts As System.Windows.Forms.Label
    Friend WithEvents edt_xachse As System.Windows.Forms.TextBox
    Friend WithEvents edt_bewegungsbefehl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_bewegungsbefehl As System.Windows.Forms.Label
    Friend WithEvents edt_vorschubbefehl As System.Windows.Forms.TextBox
    Friend WithEvents edt_dezimaltrennzeichen As System.Windows.Forms.TextBox
    Friend WithEvents lbl_dezimaltrennzeichen As System.Windows.Forms.Label
    Friend WithEvents grp_grundeinstellungen As System.Windows.Forms.GroupBox
    Friend WithEvents edt_maxkreispunkte As System.Windows.Forms.TextBox
    Friend WithEvents lbl_maxkreispunkte As System.Windows.Forms.Label
    Friend WithEvents edt_minkreispunkte As System.Windows.Forms.TextBox
    Friend WithEvents lbl_minkreispunkte As System.Windows.Forms.Label
    Friend WithEvents edt_kreisauflösung As System.Windows.Forms.TextBox
    Friend WithEvents lbl_kreisauflösung As System.Windows.Forms.Label
    Friend WithEvents chk_schnellefräserradiuskorrektur As System.Windows.Forms.CheckBox
    Friend WithEvents chk_gleichlauf As System.Windows.Forms.RadioButton
    Friend WithEvents chk_gegenlauf As System.Windows.Forms.RadioButton
    Friend WithEvents edt_sicherheitshöhe As System.Windows.Forms.TextBox
    Friend WithEvents lbl_sicherheitshöhe As System.Windows.Forms.Label
    Friend WithEvents dlg_projektöffnen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Test2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dg_werkzeuge As System.Windows.Forms.DataGridView
    Friend WithEvents btn_werkzeug_add As System.Windows.Forms.Button
    Friend WithEvents btn_werkzeug_delete As System.Windows.Forms.Button
    Friend WithEvents btn_werkzeug_edit As System.Windows.Forms.Button
    Friend WithEvents mnu_dxfausblenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_text As System.Windows.Forms.Button
    Friend WithEvents btn_eckenfreifräsen As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btn_zeige_werkzeugverwendung As System.Windows.Forms.Button
    Friend WithEvents mnu_zeichnung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_zeichnungskalieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_zeichnung_spiegeln_h As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_zeichnung_spiegeln_v As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents edt_positionierbefehl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_positionierbefehl As System.Windows.Forms.Label
    Friend WithEvents edt_drehzahlbefehl As System.Windows.Forms.TextBox
    Friend WithEvents btn_rechts As System.Windows.Forms.Button
    Friend WithEvents btn_ohne As System.Windows.Forms.Button
    Friend WithEvents btn_links As System.Windows.Forms.Button
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents btn_zauberstab As System.Windows.Forms.Button
    Friend WithEvents chk_drehzahlbefehl As System.Windows.Forms.CheckBox
    Friend WithEvents chk_vorschubbefehl As System.Windows.Forms.CheckBox
    Friend WithEvents chk_kommentare As System.Windows.Forms.CheckBox
    Friend WithEvents chk_werkzeugwechsel As System.Windows.Forms.CheckBox
    Friend WithEvents edt_kommentarlänge As System.Windows.Forms.TextBox
    Friend WithEvents lbl_kommentarlänge As System.Windows.Forms.Label
    Friend WithEvents edt_kommentarende As System.Windows.Forms.TextBox
    Friend WithEvents lbl_kommentarende As System.Windows.Forms.Label
    Friend WithEvents edt_kommentarstart As System.Windows.Forms.TextBox
    Friend WithEvents lbl_kommentarstart As System.Windows.Forms.Label
    Friend WithEvents btn_einstellungenladen As System.Windows.Forms.Button
    Friend WithEvents btn_einstellungenspeichern As System.Windows.Forms.Button
    Friend WithEvents lbl_voreinstellungen As System.Windows.Forms.Label
    Friend WithEvents lst_voreinstellungen As System.Windows.Forms.ComboBox
    Friend WithEvents btn_anfahrpunkt As System.Windows.Forms.Button
    Friend WithEvents btn_Startpunkt As System.Windows.Forms.Button
    Friend WithEvents grp_werkzeugliste As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_anbinden As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separate OpenFileDialog and SaveFileDialog objects each keep their own properties, such as
    ''' filter and file name, between uses.
    ''' </summary>
    Friend WithEvents dlg_open_einstellungen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlg_save_einstellungen As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cdiameter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents czustellung As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
