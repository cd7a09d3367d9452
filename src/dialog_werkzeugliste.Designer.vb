<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_werkzeugliste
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lbl_werkzeugnummer = New System.Windows.Forms.Label()
        Me.edt_nummer = New System.Windows.Forms.TextBox()
        Me.lbl_werkzeugname = New System.Windows.Forms.Label()
        Me.edt_name = New System.Windows.Forms.TextBox()
        Me.lbl_durchmesser = New System.Windows.Forms.Label()
        Me.edt_durchmesser = New System.Windows.Forms.TextBox()
        Me.lbl_zustellung = New System.Windows.Forms.Label()
        Me.edt_zustellung = New System.Windows.Forms.TextBox()
        Me.lbl_xyvorschub = New System.Windows.Forms.Label()
        Me.edt_lvorschub = New System.Windows.Forms.TextBox()
        Me.lbl_zvorschub = New System.Windows.Forms.Label()
        Me.edt_zvorschub = New System.Windows.Forms.TextBox()
        Me.chk_senkrechteintauchen = New System.Windows.Forms.CheckBox()
        Me.lbl_drehzahl = New System.Windows.Forms.Label()
        Me.edt_drehzahl = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OK_Button.Location = New System.Drawing.Point(95, 200)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(83, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Cancel_Button.Location = New System.Drawing.Point(183, 200)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(83, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'lbl_werkzeugnummer
        '
        Me.lbl_werkzeugnummer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_werkzeugnummer.ForeColor = System.Drawing.Color.DimGray
        Me.lbl_werkzeugnummer.Location = New System.Drawing.Point(7, 152)
        Me.lbl_werkzeugnummer.Name = "lbl_werkzeugnummer"
        Me.lbl_werkzeugnummer.Size = New System.Drawing.Size(128, 22)
        Me.lbl_werkzeugnummer.TabIndex = 420
        Me.lbl_werkzeugnummer.Text = "Werkzeugnummer:"
        Me.lbl_werkzeugnummer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_nummer
        '
        Me.edt_nummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_nummer.Location = New System.Drawing.Point(144, 152)
        Me.edt_nummer.Name = "edt_nummer"
        Me.edt_nummer.Size = New System.Drawing.Size(120, 20)
        Me.edt_nummer.TabIndex = 419
        Me.edt_nummer.Text = "1"
        '
        'lbl_werkzeugname
        '
        Me.lbl_werkzeugname.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_werkzeugname.Location = New System.Drawing.Point(7, 8)
        Me.lbl_werkzeugname.Name = "lbl_werkzeugname"
        Me.lbl_werkzeugname.Size = New System.Drawing.Size(128, 22)
        Me.lbl_werkzeugname.TabIndex = 422
        Me.lbl_werkzeugname.Text = "Bezeichnung:"
        Me.lbl_werkzeugname.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_name
        '
        Me.edt_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_name.Location = New System.Drawing.Point(144, 8)
        Me.edt_name.Name = "edt_name"
        Me.edt_name.Size = New System.Drawing.Size(120, 20)
        Me.edt_name.TabIndex = 421
        Me.edt_name.Text = "Fräser 6,0mm"
        '
        'lbl_durchmesser
        '
        Me.lbl_durchmesser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_durchmesser.Location = New System.Drawing.Point(7, 32)
        Me.lbl_durchmesser.Name = "lbl_durchmesser"
        Me.lbl_durchmesser.Size = New System.Drawing.Size(128, 22)
        Me.lbl_durchmesser.TabIndex = 424
        Me.lbl_durchmesser.Text = "Durchmesser:"
        Me.lbl_durchmesser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_durchmesser
        '
        Me.edt_durchmesser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_durchmesser.Location = New System.Drawing.Point(144, 32)
        Me.edt_durchmesser.Name = "edt_durchmesser"
        Me.edt_durchmesser.Size = New System.Drawing.Size(120, 20)
        Me.edt_durchmesser.TabIndex = 423
        Me.edt_durchmesser.Text = "6,00"
        '
        'lbl_zustellung
        '
        Me.lbl_zustellung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_zustellung.Location = New System.Drawing.Point(7, 56)
        Me.lbl_zustellung.Name = "lbl_zustellung"
        Me.lbl_zustellung.Size = New System.Drawing.Size(128, 22)
        Me.lbl_zustellung.TabIndex = 426
        Me.lbl_zustellung.Text = "Zustellung:"
        Me.lbl_zustellung.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_zustellung
        '
        Me.edt_zustellung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_zustellung.Location = New System.Drawing.Point(144, 56)
        Me.edt_zustellung.Name = "edt_zustellung"
        Me.edt_zustellung.Size = New System.Drawing.Size(120, 20)
        Me.edt_zustellung.TabIndex = 425
        Me.edt_zustellung.Text = "2,00"
        '
        'lbl_xyvorschub
        '
        Me.lbl_xyvorschub.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_xyvorschub.ForeColor = System.Drawing.Color.DimGray
        Me.lbl_xyvorschub.Location = New System.Drawing.Point(7, 80)
        Me.lbl_xyvorschub.Name = "lbl_xyvorschub"
        Me.lbl_xyvorschub.Size = New System.Drawing.Size(128, 22)
        Me.lbl_xyvorschub.TabIndex = 428
        Me.lbl_xyvorschub.Text = "Vorschub:"
        Me.lbl_xyvorschub.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_lvorschub
        '
        Me.edt_lvorschub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_lvorschub.Location = New System.Drawing.Point(144, 80)
        Me.edt_lvorschub.Name = "edt_lvorschub"
        Me.edt_lvorschub.Size = New System.Drawing.Size(120, 20)
        Me.edt_lvorschub.TabIndex = 427
        Me.edt_lvorschub.Text = "1000"
        '
        'lbl_zvorschub
        '
        Me.lbl_zvorschub.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_zvorschub.ForeColor = System.Drawing.Color.DimGray
        Me.lbl_zvorschub.Location = New System.Drawing.Point(7, 104)
        Me.lbl_zvorschub.Name = "lbl_zvorschub"
        Me.lbl_zvorschub.Size = New System.Drawing.Size(128, 22)
        Me.lbl_zvorschub.TabIndex = 430
        Me.lbl_zvorschub.Text = "Einstechvorschub:"
        Me.lbl_zvorschub.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_zvorschub
        '
        Me.edt_zvorschub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_zvorschub.Location = New System.Drawing.Point(144, 104)
        Me.edt_zvorschub.Name = "edt_zvorschub"
        Me.edt_zvorschub.Size = New System.Drawing.Size(120, 20)
        Me.edt_zvorschub.TabIndex = 429
        Me.edt_zvorschub.Text = "100"
        '
        'chk_senkrechteintauchen
        '
        Me.chk_senkrechteintauchen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_senkrechteintauchen.AutoSize = True
        Me.chk_senkrechteintauchen.Checked = True
        Me.chk_senkrechteintauchen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_senkrechteintauchen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chk_senkrechteintauchen.Location = New System.Drawing.Point(91, 176)
        Me.chk_senkrechteintauchen.Name = "chk_senkrechteintauchen"
        Me.chk_senkrechteintauchen.Size = New System.Drawing.Size(181, 19)
        Me.chk_senkrechteintauchen.TabIndex = 431
        Me.chk_senkrechteintauchen.Text = "Werkzeug kann einstechen"
        Me.chk_senkrechteintauchen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_senkrechteintauchen.UseVisualStyleBackColor = True
        '
        'lbl_drehzahl
        '
        Me.lbl_drehzahl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_drehzahl.ForeColor = System.Drawing.Color.DimGray
        Me.lbl_drehzahl.Location = New System.Drawing.Point(7, 128)
        Me.lbl_drehzahl.Name = "lbl_drehzahl"
        Me.lbl_drehzahl.Size = New System.Drawing.Size(128, 22)
        Me.lbl_drehzahl.TabIndex = 433
        Me.lbl_drehzahl.Text = "Drehzahl:"
        Me.lbl_drehzahl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_drehzahl
        '
        Me.edt_drehzahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.edt_drehzahl.Location = New System.Drawing.Point(143, 128)
        Me.edt_drehzahl.Name = "edt_drehzahl"
        Me.edt_drehzahl.Size = New System.Drawing.Size(120, 20)
        Me.edt_drehzahl.TabIndex = 432
        Me.edt_drehzahl.Text = "100"
        '
        'dialog_werkzeugliste
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(269, 227)
        Me.Controls.Add(Me.lbl_drehzahl)
        Me.Controls.Add(Me.edt_drehzahl)
        Me.Controls.Add(Me.chk_senkrechteintauchen)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.lbl_zvorschub)
        Me.Controls.Add(Me.edt_zvorschub)
        Me.Controls.Add(Me.lbl_xyvorschub)
        Me.Controls.Add(Me.edt_lvorschub)
        Me.Controls.Add(Me.lbl_zustellung)
        Me.Controls.Add(Me.edt_zustellung)
        Me.Controls.Add(Me.lbl_durchmesser)
        Me.Controls.Add(Me.edt_durchmesser)
        Me.Controls.Add(Me.lbl_werkzeugname)
        Me.Controls.Add(Me.edt_name)
        Me.Controls.Add(Me.lbl_werkzeugnummer)
        Me.Controls.Add(Me.edt_nummer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_werkzeugliste"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Werkzeugliste  bearbeiten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbl_werkzeugnummer As System.Windows.Forms.Label
    Friend WithEvents edt_nummer As System.Windows.Forms.TextBox
    Friend WithEvents lbl_werkzeugname As System.Windows.Forms.Label
    Friend WithEvents edt_name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_durchmesser As System.Windows.Forms.Label
    Friend WithEvents edt_durchmesser As System.Windows.Forms.TextBox
    Friend WithEvents lbl_zustellung As System.Windows.Forms.Label
    Friend WithEvents edt_zustellung As System.Windows.Forms.TextBox
    Friend WithEvents lbl_xyvorschub As System.Windows.Forms.Label
    Friend WithEvents edt_lvorschub As System.Windows.Forms.TextBox
    Friend WithEvents lbl_zvorschub As System.Windows.Forms.Label
    Friend WithEvents edt_zvorschub As System.Windows.Forms.TextBox
    Friend WithEvents chk_senkrechteintauchen As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_drehzahl As System.Windows.Forms.Label
    Friend WithEvents edt_drehzahl As System.Windows.Forms.TextBox

End Class
