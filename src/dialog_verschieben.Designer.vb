<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_verschieben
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dialog_verschieben))
        Me.grp_basispunkt = New System.Windows.Forms.GroupBox
        Me.btn_frei = New System.Windows.Forms.Button
        Me.btn_auf_punkt = New System.Windows.Forms.Button
        Me.btn_auf_raster = New System.Windows.Forms.Button
        Me.chk_ru = New System.Windows.Forms.RadioButton
        Me.chk_ro = New System.Windows.Forms.RadioButton
        Me.chk_m = New System.Windows.Forms.RadioButton
        Me.chk_lu = New System.Windows.Forms.RadioButton
        Me.chk_lo = New System.Windows.Forms.RadioButton
        Me.grp_zielpunkt = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chk_um_xy = New System.Windows.Forms.CheckBox
        Me.edt_dy = New System.Windows.Forms.TextBox
        Me.edt_dx = New System.Windows.Forms.TextBox
        Me.btn_frei2 = New System.Windows.Forms.Button
        Me.btn_auf_punkt2 = New System.Windows.Forms.Button
        Me.btn_auf_raster2 = New System.Windows.Forms.Button
        Me.btn_abbrechen = New System.Windows.Forms.Button
        Me.btn_OK = New System.Windows.Forms.Button
        Me.chk_kopieren = New System.Windows.Forms.CheckBox
        Me.grp_basispunkt.SuspendLayout()
        Me.grp_zielpunkt.SuspendLayout()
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
        Me.grp_basispunkt.Location = New System.Drawing.Point(8, 8)
        Me.grp_basispunkt.Name = "grp_basispunkt"
        Me.grp_basispunkt.Size = New System.Drawing.Size(336, 88)
        Me.grp_basispunkt.TabIndex = 2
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
        'grp_zielpunkt
        '
        Me.grp_zielpunkt.Controls.Add(Me.Label1)
        Me.grp_zielpunkt.Controls.Add(Me.Label3)
        Me.grp_zielpunkt.Controls.Add(Me.chk_um_xy)
        Me.grp_zielpunkt.Controls.Add(Me.edt_dy)
        Me.grp_zielpunkt.Controls.Add(Me.edt_dx)
        Me.grp_zielpunkt.Controls.Add(Me.btn_frei2)
        Me.grp_zielpunkt.Controls.Add(Me.btn_auf_punkt2)
        Me.grp_zielpunkt.Controls.Add(Me.btn_auf_raster2)
        Me.grp_zielpunkt.Location = New System.Drawing.Point(8, 104)
        Me.grp_zielpunkt.Name = "grp_zielpunkt"
        Me.grp_zielpunkt.Size = New System.Drawing.Size(336, 96)
        Me.grp_zielpunkt.TabIndex = 3
        Me.grp_zielpunkt.TabStop = False
        Me.grp_zielpunkt.Text = "Zielpunkt"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 15)
        Me.Label1.TabIndex = 433
        Me.Label1.Text = "Y:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 15)
        Me.Label3.TabIndex = 432
        Me.Label3.Text = "X:"
        '
        'chk_um_xy
        '
        Me.chk_um_xy.AutoSize = True
        Me.chk_um_xy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_um_xy.Location = New System.Drawing.Point(16, 16)
        Me.chk_um_xy.Name = "chk_um_xy"
        Me.chk_um_xy.Size = New System.Drawing.Size(65, 19)
        Me.chk_um_xy.TabIndex = 430
        Me.chk_um_xy.Text = "Um XY:"
        Me.chk_um_xy.UseVisualStyleBackColor = True
        '
        'edt_dy
        '
        Me.edt_dy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_dy.Location = New System.Drawing.Point(40, 64)
        Me.edt_dy.Name = "edt_dy"
        Me.edt_dy.Size = New System.Drawing.Size(40, 21)
        Me.edt_dy.TabIndex = 1001
        Me.edt_dy.Text = "0"
        '
        'edt_dx
        '
        Me.edt_dx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_dx.Location = New System.Drawing.Point(40, 40)
        Me.edt_dx.Name = "edt_dx"
        Me.edt_dx.Size = New System.Drawing.Size(40, 21)
        Me.edt_dx.TabIndex = 1000
        Me.edt_dx.Text = "0"
        '
        'btn_frei2
        '
        Me.btn_frei2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_frei2.Image = CType(resources.GetObject("btn_frei2.Image"), System.Drawing.Image)
        Me.btn_frei2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_frei2.Location = New System.Drawing.Point(248, 16)
        Me.btn_frei2.Name = "btn_frei2"
        Me.btn_frei2.Size = New System.Drawing.Size(80, 60)
        Me.btn_frei2.TabIndex = 66
        Me.btn_frei2.Text = "Frei"
        Me.btn_frei2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_frei2.UseVisualStyleBackColor = True
        '
        'btn_auf_punkt2
        '
        Me.btn_auf_punkt2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_auf_punkt2.Image = CType(resources.GetObject("btn_auf_punkt2.Image"), System.Drawing.Image)
        Me.btn_auf_punkt2.Location = New System.Drawing.Point(88, 16)
        Me.btn_auf_punkt2.Name = "btn_auf_punkt2"
        Me.btn_auf_punkt2.Size = New System.Drawing.Size(80, 60)
        Me.btn_auf_punkt2.TabIndex = 67
        Me.btn_auf_punkt2.Text = "Auf Punkt"
        Me.btn_auf_punkt2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_auf_punkt2.UseVisualStyleBackColor = True
        '
        'btn_auf_raster2
        '
        Me.btn_auf_raster2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_auf_raster2.Image = CType(resources.GetObject("btn_auf_raster2.Image"), System.Drawing.Image)
        Me.btn_auf_raster2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_auf_raster2.Location = New System.Drawing.Point(168, 16)
        Me.btn_auf_raster2.Name = "btn_auf_raster2"
        Me.btn_auf_raster2.Size = New System.Drawing.Size(80, 60)
        Me.btn_auf_raster2.TabIndex = 68
        Me.btn_auf_raster2.Text = "Auf Raster"
        Me.btn_auf_raster2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_auf_raster2.UseVisualStyleBackColor = True
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_abbrechen.Location = New System.Drawing.Point(240, 208)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(104, 24)
        Me.btn_abbrechen.TabIndex = 427
        Me.btn_abbrechen.Text = "Abbrechen"
        Me.btn_abbrechen.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.Location = New System.Drawing.Point(128, 208)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(104, 24)
        Me.btn_OK.TabIndex = 426
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'chk_kopieren
        '
        Me.chk_kopieren.AutoSize = True
        Me.chk_kopieren.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_kopieren.Location = New System.Drawing.Point(8, 208)
        Me.chk_kopieren.Name = "chk_kopieren"
        Me.chk_kopieren.Size = New System.Drawing.Size(76, 19)
        Me.chk_kopieren.TabIndex = 429
        Me.chk_kopieren.Text = "kopieren"
        Me.chk_kopieren.UseVisualStyleBackColor = True
        '
        'dialog_verschieben
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(349, 238)
        Me.Controls.Add(Me.chk_kopieren)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.grp_zielpunkt)
        Me.Controls.Add(Me.grp_basispunkt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_verschieben"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verschieben"
        Me.TopMost = True
        Me.grp_basispunkt.ResumeLayout(False)
        Me.grp_basispunkt.PerformLayout()
        Me.grp_zielpunkt.ResumeLayout(False)
        Me.grp_zielpunkt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp_basispunkt As System.Windows.Forms.GroupBox
    Friend WithEvents btn_frei As System.Windows.Forms.Button
    Friend WithEvents btn_auf_punkt As System.Windows.Forms.Button
    Friend WithEvents btn_auf_raster As System.Windows.Forms.Button
    Friend WithEvents chk_ru As System.Windows.Forms.RadioButton
    Friend WithEvents chk_ro As System.Windows.Forms.RadioButton
    Friend WithEvents chk_m As System.Windows.Forms.RadioButton
    Friend WithEvents chk_lu As System.Windows.Forms.RadioButton
    Friend WithEvents chk_lo As System.Windows.Forms.RadioButton
    Friend WithEvents grp_zielpunkt As System.Windows.Forms.GroupBox
    Friend WithEvents btn_frei2 As System.Windows.Forms.Button
    Friend WithEvents btn_auf_punkt2 As System.Windows.Forms.Button
    Friend WithEvents btn_auf_raster2 As System.Windows.Forms.Button
    Friend WithEvents edt_dy As System.Windows.Forms.TextBox
    Friend WithEvents edt_dx As System.Windows.Forms.TextBox
    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents chk_um_xy As System.Windows.Forms.CheckBox
    Friend WithEvents chk_kopieren As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
