<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_objektmodifizieren
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dialog_objektmodifizieren))
        Me.grp_basispunkt = New System.Windows.Forms.GroupBox
        Me.btn_frei = New System.Windows.Forms.Button
        Me.btn_auf_punkt = New System.Windows.Forms.Button
        Me.btn_auf_raster = New System.Windows.Forms.Button
        Me.chk_ru = New System.Windows.Forms.RadioButton
        Me.chk_ro = New System.Windows.Forms.RadioButton
        Me.chk_m = New System.Windows.Forms.RadioButton
        Me.chk_lu = New System.Windows.Forms.RadioButton
        Me.chk_lo = New System.Windows.Forms.RadioButton
        Me.edt_skalieren = New System.Windows.Forms.TextBox
        Me.edt_winkel = New System.Windows.Forms.TextBox
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_abbrechen = New System.Windows.Forms.Button
        Me.chk_horizontal = New System.Windows.Forms.CheckBox
        Me.chk_vertikal = New System.Windows.Forms.CheckBox
        Me.chk_kopieren = New System.Windows.Forms.CheckBox
        Me.lbl_skalieren = New System.Windows.Forms.Label
        Me.lbl_drehen = New System.Windows.Forms.Label
        Me.grp_basispunkt.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_basispunkt
        '
        Me.grp_basispunkt.Controls.Add(Me.btn_frei)
        Me.grp_basispunkt.Controls.Add(Me.btn_auf_punkt)
        Me.grp_basispunkt.Controls.Add(Me.btn_auf_raster)
        Me.grp_basispunkt.Controls.Add(Me.chk_ru)
        Me.grp_basispunkt.Controls.Add(Me.chk_ro)
        Me.grp_basispunkt.Controls.Add(Me.chk_m)
        Me.grp_basispunkt.Controls.Add(Me.chk_lu)
        Me.grp_basispunkt.Controls.Add(Me.chk_lo)
        Me.grp_basispunkt.Location = New System.Drawing.Point(8, 0)
        Me.grp_basispunkt.Name = "grp_basispunkt"
        Me.grp_basispunkt.Size = New System.Drawing.Size(336, 88)
        Me.grp_basispunkt.TabIndex = 1
        Me.grp_basispunkt.TabStop = False
        Me.grp_basispunkt.Text = "Basispunkt"
        '
        'btn_frei
        '
        Me.btn_frei.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_frei.Image = CType(resources.GetObject("btn_frei.Image"), System.Drawing.Image)
        Me.btn_frei.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_frei.Location = New System.Drawing.Point(248, 16)
        Me.btn_frei.Name = "btn_frei"
        Me.btn_frei.Size = New System.Drawing.Size(80, 60)
        Me.btn_frei.TabIndex = 66
        Me.btn_frei.Text = "Frei"
        Me.btn_frei.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_frei.UseVisualStyleBackColor = True
        '
        'btn_auf_punkt
        '
        Me.btn_auf_punkt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_auf_punkt.Image = CType(resources.GetObject("btn_auf_punkt.Image"), System.Drawing.Image)
        Me.btn_auf_punkt.Location = New System.Drawing.Point(88, 16)
        Me.btn_auf_punkt.Name = "btn_auf_punkt"
        Me.btn_auf_punkt.Size = New System.Drawing.Size(80, 60)
        Me.btn_auf_punkt.TabIndex = 67
        Me.btn_auf_punkt.Text = "Auf Punkt"
        Me.btn_auf_punkt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_auf_punkt.UseVisualStyleBackColor = True
        '
        'btn_auf_raster
        '
        Me.btn_auf_raster.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_auf_raster.Image = CType(resources.GetObject("btn_auf_raster.Image"), System.Drawing.Image)
        Me.btn_auf_raster.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_auf_raster.Location = New System.Drawing.Point(168, 16)
        Me.btn_auf_raster.Name = "btn_auf_raster"
        Me.btn_auf_raster.Size = New System.Drawing.Size(80, 60)
        Me.btn_auf_raster.TabIndex = 68
        Me.btn_auf_raster.Text = "Auf Raster"
        Me.btn_auf_raster.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_auf_raster.UseVisualStyleBackColor = True
        '
        'chk_ru
        '
        Me.chk_ru.AutoSize = True
        Me.chk_ru.Location = New System.Drawing.Point(64, 59)
        Me.chk_ru.Name = "chk_ru"
        Me.chk_ru.Size = New System.Drawing.Size(14, 13)
        Me.chk_ru.TabIndex = 4
        Me.chk_ru.UseVisualStyleBackColor = True
        '
        'chk_ro
        '
        Me.chk_ro.AutoSize = True
        Me.chk_ro.Location = New System.Drawing.Point(64, 19)
        Me.chk_ro.Name = "chk_ro"
        Me.chk_ro.Size = New System.Drawing.Size(14, 13)
        Me.chk_ro.TabIndex = 3
        Me.chk_ro.UseVisualStyleBackColor = True
        '
        'chk_m
        '
        Me.chk_m.AutoSize = True
        Me.chk_m.Checked = True
        Me.chk_m.Location = New System.Drawing.Point(40, 38)
        Me.chk_m.Name = "chk_m"
        Me.chk_m.Size = New System.Drawing.Size(14, 13)
        Me.chk_m.TabIndex = 2
        Me.chk_m.TabStop = True
        Me.chk_m.UseVisualStyleBackColor = True
        '
        'chk_lu
        '
        Me.chk_lu.AutoSize = True
        Me.chk_lu.Location = New System.Drawing.Point(16, 59)
        Me.chk_lu.Name = "chk_lu"
        Me.chk_lu.Size = New System.Drawing.Size(14, 13)
        Me.chk_lu.TabIndex = 1
        Me.chk_lu.UseVisualStyleBackColor = True
        '
        'chk_lo
        '
        Me.chk_lo.AutoSize = True
        Me.chk_lo.Location = New System.Drawing.Point(16, 19)
        Me.chk_lo.Name = "chk_lo"
        Me.chk_lo.Size = New System.Drawing.Size(14, 13)
        Me.chk_lo.TabIndex = 0
        Me.chk_lo.UseVisualStyleBackColor = True
        '
        'edt_skalieren
        '
        Me.edt_skalieren.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_skalieren.Location = New System.Drawing.Point(280, 120)
        Me.edt_skalieren.Name = "edt_skalieren"
        Me.edt_skalieren.Size = New System.Drawing.Size(64, 21)
        Me.edt_skalieren.TabIndex = 73
        '
        'edt_winkel
        '
        Me.edt_winkel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_winkel.Location = New System.Drawing.Point(280, 96)
        Me.edt_winkel.Name = "edt_winkel"
        Me.edt_winkel.Size = New System.Drawing.Size(64, 21)
        Me.edt_winkel.TabIndex = 74
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(174, 144)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(83, 24)
        Me.btn_OK.TabIndex = 422
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.Location = New System.Drawing.Point(262, 144)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(83, 24)
        Me.btn_abbrechen.TabIndex = 423
        Me.btn_abbrechen.Text = "Abbrechen"
        Me.btn_abbrechen.UseVisualStyleBackColor = True
        '
        'chk_horizontal
        '
        Me.chk_horizontal.AutoSize = True
        Me.chk_horizontal.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_horizontal.Location = New System.Drawing.Point(8, 96)
        Me.chk_horizontal.Name = "chk_horizontal"
        Me.chk_horizontal.Size = New System.Drawing.Size(134, 19)
        Me.chk_horizontal.TabIndex = 424
        Me.chk_horizontal.Text = "Horizontal spiegeln"
        Me.chk_horizontal.UseVisualStyleBackColor = True
        '
        'chk_vertikal
        '
        Me.chk_vertikal.AutoSize = True
        Me.chk_vertikal.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_vertikal.Location = New System.Drawing.Point(8, 120)
        Me.chk_vertikal.Name = "chk_vertikal"
        Me.chk_vertikal.Size = New System.Drawing.Size(120, 19)
        Me.chk_vertikal.TabIndex = 425
        Me.chk_vertikal.Text = "Vertikal spiegeln"
        Me.chk_vertikal.UseVisualStyleBackColor = True
        '
        'chk_kopieren
        '
        Me.chk_kopieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_kopieren.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_kopieren.Location = New System.Drawing.Point(88, 147)
        Me.chk_kopieren.Name = "chk_kopieren"
        Me.chk_kopieren.Size = New System.Drawing.Size(84, 19)
        Me.chk_kopieren.TabIndex = 428
        Me.chk_kopieren.Text = "kopieren"
        Me.chk_kopieren.UseVisualStyleBackColor = True
        '
        'lbl_skalieren
        '
        Me.lbl_skalieren.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_skalieren.Location = New System.Drawing.Point(160, 120)
        Me.lbl_skalieren.Name = "lbl_skalieren"
        Me.lbl_skalieren.Size = New System.Drawing.Size(112, 22)
        Me.lbl_skalieren.TabIndex = 444
        Me.lbl_skalieren.Text = "Skalieren:"
        Me.lbl_skalieren.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_drehen
        '
        Me.lbl_drehen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_drehen.Location = New System.Drawing.Point(160, 96)
        Me.lbl_drehen.Name = "lbl_drehen"
        Me.lbl_drehen.Size = New System.Drawing.Size(112, 22)
        Me.lbl_drehen.TabIndex = 443
        Me.lbl_drehen.Text = "Drehen:"
        Me.lbl_drehen.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dialog_objektmodifizieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(350, 173)
        Me.Controls.Add(Me.lbl_skalieren)
        Me.Controls.Add(Me.lbl_drehen)
        Me.Controls.Add(Me.chk_kopieren)
        Me.Controls.Add(Me.chk_vertikal)
        Me.Controls.Add(Me.chk_horizontal)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.edt_winkel)
        Me.Controls.Add(Me.edt_skalieren)
        Me.Controls.Add(Me.grp_basispunkt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_objektmodifizieren"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Objekte Bearbeiten"
        Me.TopMost = True
        Me.grp_basispunkt.ResumeLayout(False)
        Me.grp_basispunkt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp_basispunkt As System.Windows.Forms.GroupBox
    Friend WithEvents chk_ru As System.Windows.Forms.RadioButton
    Friend WithEvents chk_ro As System.Windows.Forms.RadioButton
    Friend WithEvents chk_m As System.Windows.Forms.RadioButton
    Friend WithEvents chk_lu As System.Windows.Forms.RadioButton
    Friend WithEvents chk_lo As System.Windows.Forms.RadioButton
    Friend WithEvents btn_frei As System.Windows.Forms.Button
    Friend WithEvents btn_auf_punkt As System.Windows.Forms.Button
    Friend WithEvents btn_auf_raster As System.Windows.Forms.Button
    Friend WithEvents edt_skalieren As System.Windows.Forms.TextBox
    Friend WithEvents edt_winkel As System.Windows.Forms.TextBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents chk_horizontal As System.Windows.Forms.CheckBox
    Friend WithEvents chk_vertikal As System.Windows.Forms.CheckBox
    Friend WithEvents chk_kopieren As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_skalieren As System.Windows.Forms.Label
    Friend WithEvents lbl_drehen As System.Windows.Forms.Label
End Class
