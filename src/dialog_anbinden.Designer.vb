<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_anbinden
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
        Me.lbl_l_anbindungslänge = New System.Windows.Forms.Label()
        Me.edt_anbindungslänge_loch = New System.Windows.Forms.TextBox()
        Me.lbl_l_anbindungsabstand = New System.Windows.Forms.Label()
        Me.edt_zusatzlänge_loch = New System.Windows.Forms.TextBox()
        Me.lbl_piece2 = New System.Windows.Forms.Label()
        Me.lbl_mmmin2 = New System.Windows.Forms.Label()
        Me.edt_minstück_loch = New System.Windows.Forms.TextBox()
        Me.lbl_lochumfang = New System.Windows.Forms.Label()
        Me.edt_minlänge_loch = New System.Windows.Forms.TextBox()
        Me.lbl_t_anbindungslänge = New System.Windows.Forms.Label()
        Me.edt_anbindungslänge_teil = New System.Windows.Forms.TextBox()
        Me.lbl_t_anbindungsabstand = New System.Windows.Forms.Label()
        Me.edt_zusatzlänge_teil = New System.Windows.Forms.TextBox()
        Me.lbl_piece1 = New System.Windows.Forms.Label()
        Me.lbl_mmmin1 = New System.Windows.Forms.Label()
        Me.edt_minstück_teil = New System.Windows.Forms.TextBox()
        Me.lbl_teilumfang = New System.Windows.Forms.Label()
        Me.edt_minlänge_teil = New System.Windows.Forms.TextBox()
        Me.chk_anbindungen_löcher = New System.Windows.Forms.CheckBox()
        Me.chk_anbindungen_teile = New System.Windows.Forms.CheckBox()
        Me.btn_abbrechen = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_l_anbindungslänge
        '
        Me.lbl_l_anbindungslänge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_l_anbindungslänge.Location = New System.Drawing.Point(8, 184)
        Me.lbl_l_anbindungslänge.Name = "lbl_l_anbindungslänge"
        Me.lbl_l_anbindungslänge.Size = New System.Drawing.Size(143, 22)
        Me.lbl_l_anbindungslänge.TabIndex = 1060
        Me.lbl_l_anbindungslänge.Text = "Anbindungslänge:"
        Me.lbl_l_anbindungslänge.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_anbindungslänge_loch
        '
        Me.edt_anbindungslänge_loch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_anbindungslänge_loch.Location = New System.Drawing.Point(160, 184)
        Me.edt_anbindungslänge_loch.Name = "edt_anbindungslänge_loch"
        Me.edt_anbindungslänge_loch.Size = New System.Drawing.Size(64, 20)
        Me.edt_anbindungslänge_loch.TabIndex = 1059
        Me.edt_anbindungslänge_loch.Text = "1"
        '
        'lbl_l_anbindungsabstand
        '
        Me.lbl_l_anbindungsabstand.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_l_anbindungsabstand.Location = New System.Drawing.Point(8, 160)
        Me.lbl_l_anbindungsabstand.Name = "lbl_l_anbindungsabstand"
        Me.lbl_l_anbindungsabstand.Size = New System.Drawing.Size(143, 22)
        Me.lbl_l_anbindungsabstand.TabIndex = 1057
        Me.lbl_l_anbindungsabstand.Text = "Anbindungsabstand:"
        Me.lbl_l_anbindungsabstand.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_zusatzlänge_loch
        '
        Me.edt_zusatzlänge_loch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_zusatzlänge_loch.Location = New System.Drawing.Point(160, 160)
        Me.edt_zusatzlänge_loch.Name = "edt_zusatzlänge_loch"
        Me.edt_zusatzlänge_loch.Size = New System.Drawing.Size(64, 20)
        Me.edt_zusatzlänge_loch.TabIndex = 1056
        Me.edt_zusatzlänge_loch.Text = "100"
        '
        'lbl_piece2
        '
        Me.lbl_piece2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_piece2.Location = New System.Drawing.Point(408, 136)
        Me.lbl_piece2.Name = "lbl_piece2"
        Me.lbl_piece2.Size = New System.Drawing.Size(48, 22)
        Me.lbl_piece2.TabIndex = 1055
        Me.lbl_piece2.Text = "Stück"
        '
        'lbl_mmmin2
        '
        Me.lbl_mmmin2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_mmmin2.Location = New System.Drawing.Point(232, 136)
        Me.lbl_mmmin2.Name = "lbl_mmmin2"
        Me.lbl_mmmin2.Size = New System.Drawing.Size(104, 22)
        Me.lbl_mmmin2.TabIndex = 1054
        Me.lbl_mmmin2.Text = "mm mindestens"
        '
        'edt_minstück_loch
        '
        Me.edt_minstück_loch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_minstück_loch.Location = New System.Drawing.Point(336, 136)
        Me.edt_minstück_loch.Name = "edt_minstück_loch"
        Me.edt_minstück_loch.Size = New System.Drawing.Size(64, 20)
        Me.edt_minstück_loch.TabIndex = 1053
        Me.edt_minstück_loch.Text = "1"
        '
        'lbl_lochumfang
        '
        Me.lbl_lochumfang.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_lochumfang.Location = New System.Drawing.Point(8, 136)
        Me.lbl_lochumfang.Name = "lbl_lochumfang"
        Me.lbl_lochumfang.Size = New System.Drawing.Size(143, 22)
        Me.lbl_lochumfang.TabIndex = 1052
        Me.lbl_lochumfang.Text = "Ab Lochumfang"
        Me.lbl_lochumfang.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_minlänge_loch
        '
        Me.edt_minlänge_loch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_minlänge_loch.Location = New System.Drawing.Point(160, 136)
        Me.edt_minlänge_loch.Name = "edt_minlänge_loch"
        Me.edt_minlänge_loch.Size = New System.Drawing.Size(64, 20)
        Me.edt_minlänge_loch.TabIndex = 1051
        Me.edt_minlänge_loch.Text = "30"
        '
        'lbl_t_anbindungslänge
        '
        Me.lbl_t_anbindungslänge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_t_anbindungslänge.Location = New System.Drawing.Point(8, 80)
        Me.lbl_t_anbindungslänge.Name = "lbl_t_anbindungslänge"
        Me.lbl_t_anbindungslänge.Size = New System.Drawing.Size(143, 22)
        Me.lbl_t_anbindungslänge.TabIndex = 1049
        Me.lbl_t_anbindungslänge.Text = "Anbindungslänge:"
        Me.lbl_t_anbindungslänge.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_anbindungslänge_teil
        '
        Me.edt_anbindungslänge_teil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_anbindungslänge_teil.Location = New System.Drawing.Point(160, 80)
        Me.edt_anbindungslänge_teil.Name = "edt_anbindungslänge_teil"
        Me.edt_anbindungslänge_teil.Size = New System.Drawing.Size(64, 20)
        Me.edt_anbindungslänge_teil.TabIndex = 1048
        Me.edt_anbindungslänge_teil.Text = "1"
        '
        'lbl_t_anbindungsabstand
        '
        Me.lbl_t_anbindungsabstand.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_t_anbindungsabstand.Location = New System.Drawing.Point(8, 56)
        Me.lbl_t_anbindungsabstand.Name = "lbl_t_anbindungsabstand"
        Me.lbl_t_anbindungsabstand.Size = New System.Drawing.Size(143, 22)
        Me.lbl_t_anbindungsabstand.TabIndex = 1046
        Me.lbl_t_anbindungsabstand.Text = "Anbindungsabstand:"
        Me.lbl_t_anbindungsabstand.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_zusatzlänge_teil
        '
        Me.edt_zusatzlänge_teil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_zusatzlänge_teil.Location = New System.Drawing.Point(160, 56)
        Me.edt_zusatzlänge_teil.Name = "edt_zusatzlänge_teil"
        Me.edt_zusatzlänge_teil.Size = New System.Drawing.Size(64, 20)
        Me.edt_zusatzlänge_teil.TabIndex = 1045
        Me.edt_zusatzlänge_teil.Text = "100"
        '
        'lbl_piece1
        '
        Me.lbl_piece1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_piece1.Location = New System.Drawing.Point(408, 32)
        Me.lbl_piece1.Name = "lbl_piece1"
        Me.lbl_piece1.Size = New System.Drawing.Size(48, 22)
        Me.lbl_piece1.TabIndex = 1044
        Me.lbl_piece1.Text = "Stück"
        '
        'lbl_mmmin1
        '
        Me.lbl_mmmin1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_mmmin1.Location = New System.Drawing.Point(232, 32)
        Me.lbl_mmmin1.Name = "lbl_mmmin1"
        Me.lbl_mmmin1.Size = New System.Drawing.Size(104, 22)
        Me.lbl_mmmin1.TabIndex = 1043
        Me.lbl_mmmin1.Text = "mm mindestens"
        '
        'edt_minstück_teil
        '
        Me.edt_minstück_teil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_minstück_teil.Location = New System.Drawing.Point(336, 32)
        Me.edt_minstück_teil.Name = "edt_minstück_teil"
        Me.edt_minstück_teil.Size = New System.Drawing.Size(64, 20)
        Me.edt_minstück_teil.TabIndex = 1042
        Me.edt_minstück_teil.Text = "1"
        '
        'lbl_teilumfang
        '
        Me.lbl_teilumfang.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_teilumfang.Location = New System.Drawing.Point(8, 32)
        Me.lbl_teilumfang.Name = "lbl_teilumfang"
        Me.lbl_teilumfang.Size = New System.Drawing.Size(143, 22)
        Me.lbl_teilumfang.TabIndex = 1041
        Me.lbl_teilumfang.Text = "Ab Teileumfang"
        Me.lbl_teilumfang.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_minlänge_teil
        '
        Me.edt_minlänge_teil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_minlänge_teil.Location = New System.Drawing.Point(160, 32)
        Me.edt_minlänge_teil.Name = "edt_minlänge_teil"
        Me.edt_minlänge_teil.Size = New System.Drawing.Size(64, 20)
        Me.edt_minlänge_teil.TabIndex = 1040
        Me.edt_minlänge_teil.Text = "30"
        '
        'chk_anbindungen_löcher
        '
        Me.chk_anbindungen_löcher.AutoSize = True
        Me.chk_anbindungen_löcher.Checked = True
        Me.chk_anbindungen_löcher.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_anbindungen_löcher.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chk_anbindungen_löcher.Location = New System.Drawing.Point(8, 112)
        Me.chk_anbindungen_löcher.Name = "chk_anbindungen_löcher"
        Me.chk_anbindungen_löcher.Size = New System.Drawing.Size(301, 19)
        Me.chk_anbindungen_löcher.TabIndex = 1039
        Me.chk_anbindungen_löcher.Text = "Automatisch Anbindungen an Löchern erzeugen:"
        Me.chk_anbindungen_löcher.UseVisualStyleBackColor = True
        '
        'chk_anbindungen_teile
        '
        Me.chk_anbindungen_teile.AutoSize = True
        Me.chk_anbindungen_teile.Checked = True
        Me.chk_anbindungen_teile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_anbindungen_teile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chk_anbindungen_teile.Location = New System.Drawing.Point(8, 8)
        Me.chk_anbindungen_teile.Name = "chk_anbindungen_teile"
        Me.chk_anbindungen_teile.Size = New System.Drawing.Size(287, 19)
        Me.chk_anbindungen_teile.TabIndex = 1038
        Me.chk_anbindungen_teile.Text = "Automatisch Anbindungen an Teilen erzeugen:"
        Me.chk_anbindungen_teile.UseVisualStyleBackColor = True
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_abbrechen.Location = New System.Drawing.Point(352, 208)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(104, 24)
        Me.btn_abbrechen.TabIndex = 1063
        Me.btn_abbrechen.Text = "Abbrechen"
        Me.btn_abbrechen.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_OK.Location = New System.Drawing.Point(246, 208)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(104, 24)
        Me.btn_OK.TabIndex = 1062
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'dialog_anbinden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(459, 235)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.lbl_l_anbindungslänge)
        Me.Controls.Add(Me.edt_anbindungslänge_loch)
        Me.Controls.Add(Me.lbl_l_anbindungsabstand)
        Me.Controls.Add(Me.edt_zusatzlänge_loch)
        Me.Controls.Add(Me.lbl_piece2)
        Me.Controls.Add(Me.lbl_mmmin2)
        Me.Controls.Add(Me.edt_minstück_loch)
        Me.Controls.Add(Me.lbl_lochumfang)
        Me.Controls.Add(Me.edt_minlänge_loch)
        Me.Controls.Add(Me.lbl_t_anbindungslänge)
        Me.Controls.Add(Me.edt_anbindungslänge_teil)
        Me.Controls.Add(Me.lbl_t_anbindungsabstand)
        Me.Controls.Add(Me.edt_zusatzlänge_teil)
        Me.Controls.Add(Me.lbl_piece1)
        Me.Controls.Add(Me.lbl_mmmin1)
        Me.Controls.Add(Me.edt_minstück_teil)
        Me.Controls.Add(Me.lbl_teilumfang)
        Me.Controls.Add(Me.edt_minlänge_teil)
        Me.Controls.Add(Me.chk_anbindungen_löcher)
        Me.Controls.Add(Me.chk_anbindungen_teile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_anbinden"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Anbinden"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_l_anbindungslänge As System.Windows.Forms.Label
    Friend WithEvents edt_anbindungslänge_loch As System.Windows.Forms.TextBox
    Friend WithEvents lbl_l_anbindungsabstand As System.Windows.Forms.Label
    Friend WithEvents edt_zusatzlänge_loch As System.Windows.Forms.TextBox
    Friend WithEvents lbl_piece2 As System.Windows.Forms.Label
    Friend WithEvents lbl_mmmin2 As System.Windows.Forms.Label
    Friend WithEvents edt_minstück_loch As System.Windows.Forms.TextBox
    Friend WithEvents lbl_lochumfang As System.Windows.Forms.Label
    Friend WithEvents edt_minlänge_loch As System.Windows.Forms.TextBox
    Friend WithEvents lbl_t_anbindungslänge As System.Windows.Forms.Label
    Friend WithEvents edt_anbindungslänge_teil As System.Windows.Forms.TextBox
    Friend WithEvents lbl_t_anbindungsabstand As System.Windows.Forms.Label
    Friend WithEvents edt_zusatzlänge_teil As System.Windows.Forms.TextBox
    Friend WithEvents lbl_piece1 As System.Windows.Forms.Label
    Friend WithEvents lbl_mmmin1 As System.Windows.Forms.Label
    Friend WithEvents edt_minstück_teil As System.Windows.Forms.TextBox
    Friend WithEvents lbl_teilumfang As System.Windows.Forms.Label
    Friend WithEvents edt_minlänge_teil As System.Windows.Forms.TextBox
    Friend WithEvents chk_anbindungen_löcher As System.Windows.Forms.CheckBox
    Friend WithEvents chk_anbindungen_teile As System.Windows.Forms.CheckBox
    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
End Class
