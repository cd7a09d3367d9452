<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_kacheln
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
		Me.edt_anzahly = New System.Windows.Forms.TextBox
		Me.lbl_anzahly = New System.Windows.Forms.Label
		Me.lbl_anzahlx = New System.Windows.Forms.Label
		Me.edt_anzahlx = New System.Windows.Forms.TextBox
		Me.edt_abstandy = New System.Windows.Forms.TextBox
		Me.lbl_abstandy = New System.Windows.Forms.Label
		Me.lbl_abstandx = New System.Windows.Forms.Label
		Me.edt_abstandx = New System.Windows.Forms.TextBox
		Me.btn_abbrechen = New System.Windows.Forms.Button
		Me.btn_OK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'edt_anzahly
		'
		Me.edt_anzahly.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.edt_anzahly.Location = New System.Drawing.Point(73, 33)
		Me.edt_anzahly.Name = "edt_anzahly"
		Me.edt_anzahly.Size = New System.Drawing.Size(40, 21)
		Me.edt_anzahly.TabIndex = 1003
		Me.edt_anzahly.Text = "1"
		'
		'lbl_anzahly
		'
		Me.lbl_anzahly.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lbl_anzahly.Location = New System.Drawing.Point(8, 33)
		Me.lbl_anzahly.Name = "lbl_anzahly"
		Me.lbl_anzahly.Size = New System.Drawing.Size(63, 23)
		Me.lbl_anzahly.TabIndex = 423
		Me.lbl_anzahly.Text = "Anzahl Y:"
		Me.lbl_anzahly.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lbl_anzahlx
		'
		Me.lbl_anzahlx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lbl_anzahlx.Location = New System.Drawing.Point(8, 8)
		Me.lbl_anzahlx.Name = "lbl_anzahlx"
		Me.lbl_anzahlx.Size = New System.Drawing.Size(64, 22)
		Me.lbl_anzahlx.TabIndex = 422
		Me.lbl_anzahlx.Text = "Anzahl X:"
		Me.lbl_anzahlx.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'edt_anzahlx
		'
		Me.edt_anzahlx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.edt_anzahlx.Location = New System.Drawing.Point(72, 8)
		Me.edt_anzahlx.Name = "edt_anzahlx"
		Me.edt_anzahlx.Size = New System.Drawing.Size(41, 21)
		Me.edt_anzahlx.TabIndex = 1001
		Me.edt_anzahlx.Text = "1"
		'
		'edt_abstandy
		'
		Me.edt_abstandy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.edt_abstandy.Location = New System.Drawing.Point(209, 32)
		Me.edt_abstandy.Name = "edt_abstandy"
		Me.edt_abstandy.Size = New System.Drawing.Size(40, 21)
		Me.edt_abstandy.TabIndex = 1004
		Me.edt_abstandy.Text = "10"
		'
		'lbl_abstandy
		'
		Me.lbl_abstandy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lbl_abstandy.Location = New System.Drawing.Point(120, 35)
		Me.lbl_abstandy.Name = "lbl_abstandy"
		Me.lbl_abstandy.Size = New System.Drawing.Size(80, 23)
		Me.lbl_abstandy.TabIndex = 427
		Me.lbl_abstandy.Text = "Abstand Y:"
		Me.lbl_abstandy.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lbl_abstandx
		'
		Me.lbl_abstandx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lbl_abstandx.Location = New System.Drawing.Point(120, 10)
		Me.lbl_abstandx.Name = "lbl_abstandx"
		Me.lbl_abstandx.Size = New System.Drawing.Size(80, 22)
		Me.lbl_abstandx.TabIndex = 426
		Me.lbl_abstandx.Text = "Abstand X:"
		Me.lbl_abstandx.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'edt_abstandx
		'
		Me.edt_abstandx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.edt_abstandx.Location = New System.Drawing.Point(208, 8)
		Me.edt_abstandx.Name = "edt_abstandx"
		Me.edt_abstandx.Size = New System.Drawing.Size(41, 21)
		Me.edt_abstandx.TabIndex = 1002
		Me.edt_abstandx.Text = "10"
		'
		'btn_abbrechen
		'
		Me.btn_abbrechen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.btn_abbrechen.Location = New System.Drawing.Point(146, 64)
		Me.btn_abbrechen.Name = "btn_abbrechen"
		Me.btn_abbrechen.Size = New System.Drawing.Size(104, 24)
		Me.btn_abbrechen.TabIndex = 1006
		Me.btn_abbrechen.Text = "Abbrechen"
		Me.btn_abbrechen.UseVisualStyleBackColor = True
		'
		'btn_OK
		'
		Me.btn_OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.btn_OK.Location = New System.Drawing.Point(40, 64)
		Me.btn_OK.Name = "btn_OK"
		Me.btn_OK.Size = New System.Drawing.Size(104, 24)
		Me.btn_OK.TabIndex = 1005
		Me.btn_OK.Text = "OK"
		Me.btn_OK.UseVisualStyleBackColor = True
		'
		'dialog_kacheln
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(255, 95)
		Me.Controls.Add(Me.btn_abbrechen)
		Me.Controls.Add(Me.btn_OK)
		Me.Controls.Add(Me.edt_abstandy)
		Me.Controls.Add(Me.lbl_abstandy)
		Me.Controls.Add(Me.lbl_abstandx)
		Me.Controls.Add(Me.edt_abstandx)
		Me.Controls.Add(Me.edt_anzahly)
		Me.Controls.Add(Me.lbl_anzahly)
		Me.Controls.Add(Me.lbl_anzahlx)
		Me.Controls.Add(Me.edt_anzahlx)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dialog_kacheln"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Kacheln"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents edt_anzahly As System.Windows.Forms.TextBox
    Friend WithEvents lbl_anzahly As System.Windows.Forms.Label
    Friend WithEvents lbl_anzahlx As System.Windows.Forms.Label
    Friend WithEvents edt_anzahlx As System.Windows.Forms.TextBox
    Friend WithEvents edt_abstandy As System.Windows.Forms.TextBox
    Friend WithEvents lbl_abstandy As System.Windows.Forms.Label
    Friend WithEvents lbl_abstandx As System.Windows.Forms.Label
    Friend WithEvents edt_abstandx As System.Windows.Forms.TextBox
    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
End Class
