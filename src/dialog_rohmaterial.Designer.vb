<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_rohmaterial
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
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.edt_breite = New System.Windows.Forms.TextBox()
        Me.lbl_breite = New System.Windows.Forms.Label()
        Me.lbl_länge = New System.Windows.Forms.Label()
        Me.edt_länge = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OK.Location = New System.Drawing.Point(8, 57)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(104, 24)
        Me.btn_OK.TabIndex = 1003
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'edt_breite
        '
        Me.edt_breite.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_breite.Location = New System.Drawing.Point(73, 33)
        Me.edt_breite.Name = "edt_breite"
        Me.edt_breite.Size = New System.Drawing.Size(40, 21)
        Me.edt_breite.TabIndex = 1002
        Me.edt_breite.Text = "1"
        '
        'lbl_breite
        '
        Me.lbl_breite.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_breite.Location = New System.Drawing.Point(0, 35)
        Me.lbl_breite.Name = "lbl_breite"
        Me.lbl_breite.Size = New System.Drawing.Size(71, 23)
        Me.lbl_breite.TabIndex = 424
        Me.lbl_breite.Text = "Breite:"
        Me.lbl_breite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_länge
        '
        Me.lbl_länge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_länge.Location = New System.Drawing.Point(8, 10)
        Me.lbl_länge.Name = "lbl_länge"
        Me.lbl_länge.Size = New System.Drawing.Size(64, 22)
        Me.lbl_länge.TabIndex = 423
        Me.lbl_länge.Text = "Länge:"
        Me.lbl_länge.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_länge
        '
        Me.edt_länge.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_länge.Location = New System.Drawing.Point(72, 8)
        Me.edt_länge.Name = "edt_länge"
        Me.edt_länge.Size = New System.Drawing.Size(41, 21)
        Me.edt_länge.TabIndex = 1001
        Me.edt_länge.Text = "1"
        '
        'dialog_rohmaterial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(120, 84)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.edt_breite)
        Me.Controls.Add(Me.lbl_breite)
        Me.Controls.Add(Me.lbl_länge)
        Me.Controls.Add(Me.edt_länge)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_rohmaterial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rohmaterialblock"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents edt_breite As System.Windows.Forms.TextBox
    Friend WithEvents lbl_breite As System.Windows.Forms.Label
    Friend WithEvents lbl_länge As System.Windows.Forms.Label
    Friend WithEvents edt_länge As System.Windows.Forms.TextBox
End Class
