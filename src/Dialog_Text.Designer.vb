<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Text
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
        Me.edt_text = New System.Windows.Forms.TextBox()
        Me.edt_schriftgröße = New System.Windows.Forms.TextBox()
        Me.btn_abbrechen = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.edt_frästiefe = New System.Windows.Forms.TextBox()
        Me.chk_kreisförmig = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbl_startwinkel = New System.Windows.Forms.Label()
        Me.lbl_durchmesser = New System.Windows.Forms.Label()
        Me.edt_startwinkel = New System.Windows.Forms.TextBox()
        Me.edt_durchmesser = New System.Windows.Forms.TextBox()
        Me.lbl_texthöhe = New System.Windows.Forms.Label()
        Me.lbl_tiefe = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'edt_text
        '
        Me.edt_text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_text.Location = New System.Drawing.Point(8, 8)
        Me.edt_text.Multiline = True
        Me.edt_text.Name = "edt_text"
        Me.edt_text.Size = New System.Drawing.Size(256, 112)
        Me.edt_text.TabIndex = 1001
        '
        'edt_schriftgröße
        '
        Me.edt_schriftgröße.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_schriftgröße.Location = New System.Drawing.Point(80, 128)
        Me.edt_schriftgröße.Name = "edt_schriftgröße"
        Me.edt_schriftgröße.Size = New System.Drawing.Size(56, 21)
        Me.edt_schriftgröße.TabIndex = 1002
        Me.edt_schriftgröße.Text = "10"
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_abbrechen.Location = New System.Drawing.Point(160, 256)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(104, 24)
        Me.btn_abbrechen.TabIndex = 425
        Me.btn_abbrechen.Text = "Abbrechen"
        Me.btn_abbrechen.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.Location = New System.Drawing.Point(48, 256)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(104, 24)
        Me.btn_OK.TabIndex = 1007
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'edt_frästiefe
        '
        Me.edt_frästiefe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_frästiefe.Location = New System.Drawing.Point(208, 128)
        Me.edt_frästiefe.Name = "edt_frästiefe"
        Me.edt_frästiefe.Size = New System.Drawing.Size(56, 21)
        Me.edt_frästiefe.TabIndex = 1003
        Me.edt_frästiefe.Text = "0,5"
        '
        'chk_kreisförmig
        '
        Me.chk_kreisförmig.AutoSize = True
        Me.chk_kreisförmig.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_kreisförmig.Location = New System.Drawing.Point(8, 16)
        Me.chk_kreisförmig.Name = "chk_kreisförmig"
        Me.chk_kreisförmig.Size = New System.Drawing.Size(161, 19)
        Me.chk_kreisförmig.TabIndex = 1004
        Me.chk_kreisförmig.Text = "Kreisförmig beschriften"
        Me.chk_kreisförmig.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl_startwinkel)
        Me.GroupBox2.Controls.Add(Me.lbl_durchmesser)
        Me.GroupBox2.Controls.Add(Me.edt_startwinkel)
        Me.GroupBox2.Controls.Add(Me.edt_durchmesser)
        Me.GroupBox2.Controls.Add(Me.chk_kreisförmig)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 96)
        Me.GroupBox2.TabIndex = 430
        Me.GroupBox2.TabStop = False
        '
        'lbl_startwinkel
        '
        Me.lbl_startwinkel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_startwinkel.Location = New System.Drawing.Point(8, 66)
        Me.lbl_startwinkel.Name = "lbl_startwinkel"
        Me.lbl_startwinkel.Size = New System.Drawing.Size(96, 22)
        Me.lbl_startwinkel.TabIndex = 1008
        Me.lbl_startwinkel.Text = "Startwinkel:"
        Me.lbl_startwinkel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_durchmesser
        '
        Me.lbl_durchmesser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_durchmesser.Location = New System.Drawing.Point(8, 42)
        Me.lbl_durchmesser.Name = "lbl_durchmesser"
        Me.lbl_durchmesser.Size = New System.Drawing.Size(96, 22)
        Me.lbl_durchmesser.TabIndex = 1007
        Me.lbl_durchmesser.Text = "Durchmesser:"
        Me.lbl_durchmesser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_startwinkel
        '
        Me.edt_startwinkel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_startwinkel.Location = New System.Drawing.Point(104, 64)
        Me.edt_startwinkel.Name = "edt_startwinkel"
        Me.edt_startwinkel.Size = New System.Drawing.Size(64, 21)
        Me.edt_startwinkel.TabIndex = 1006
        Me.edt_startwinkel.Text = "10"
        '
        'edt_durchmesser
        '
        Me.edt_durchmesser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_durchmesser.Location = New System.Drawing.Point(104, 40)
        Me.edt_durchmesser.Name = "edt_durchmesser"
        Me.edt_durchmesser.Size = New System.Drawing.Size(64, 21)
        Me.edt_durchmesser.TabIndex = 1005
        Me.edt_durchmesser.Text = "10"
        '
        'lbl_texthöhe
        '
        Me.lbl_texthöhe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_texthöhe.Location = New System.Drawing.Point(8, 129)
        Me.lbl_texthöhe.Name = "lbl_texthöhe"
        Me.lbl_texthöhe.Size = New System.Drawing.Size(72, 22)
        Me.lbl_texthöhe.TabIndex = 1008
        Me.lbl_texthöhe.Text = "Texthöhe:"
        Me.lbl_texthöhe.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_tiefe
        '
        Me.lbl_tiefe.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tiefe.Location = New System.Drawing.Point(136, 130)
        Me.lbl_tiefe.Name = "lbl_tiefe"
        Me.lbl_tiefe.Size = New System.Drawing.Size(72, 22)
        Me.lbl_tiefe.TabIndex = 1009
        Me.lbl_tiefe.Text = "Tiefe:"
        Me.lbl_tiefe.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Dialog_Text
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(268, 286)
        Me.Controls.Add(Me.lbl_tiefe)
        Me.Controls.Add(Me.lbl_texthöhe)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.edt_frästiefe)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.edt_schriftgröße)
        Me.Controls.Add(Me.edt_text)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Text"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Beschriftung"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents edt_text As System.Windows.Forms.TextBox
    Friend WithEvents edt_schriftgröße As System.Windows.Forms.TextBox
    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents edt_frästiefe As System.Windows.Forms.TextBox
    Friend WithEvents chk_kreisförmig As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents edt_startwinkel As System.Windows.Forms.TextBox
    Friend WithEvents edt_durchmesser As System.Windows.Forms.TextBox
    Friend WithEvents lbl_startwinkel As System.Windows.Forms.Label
    Friend WithEvents lbl_durchmesser As System.Windows.Forms.Label
    Friend WithEvents lbl_texthöhe As System.Windows.Forms.Label
    Friend WithEvents lbl_tiefe As System.Windows.Forms.Label
End Class
