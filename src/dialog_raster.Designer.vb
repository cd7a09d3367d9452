<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_raster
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
        Me.edt_rastery = New System.Windows.Forms.TextBox()
        Me.lbl_rastery = New System.Windows.Forms.Label()
        Me.lbl_rasterx = New System.Windows.Forms.Label()
        Me.edt_rasterx = New System.Windows.Forms.TextBox()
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
        'edt_rastery
        '
        Me.edt_rastery.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_rastery.Location = New System.Drawing.Point(72, 33)
        Me.edt_rastery.Name = "edt_rastery"
        Me.edt_rastery.Size = New System.Drawing.Size(41, 21)
        Me.edt_rastery.TabIndex = 1002
        '
        'lbl_rastery
        '
        Me.lbl_rastery.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_rastery.Location = New System.Drawing.Point(0, 35)
        Me.lbl_rastery.Name = "lbl_rastery"
        Me.lbl_rastery.Size = New System.Drawing.Size(71, 23)
        Me.lbl_rastery.TabIndex = 424
        Me.lbl_rastery.Text = "Raster-Y:"
        Me.lbl_rastery.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_rasterx
        '
        Me.lbl_rasterx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_rasterx.Location = New System.Drawing.Point(0, 10)
        Me.lbl_rasterx.Name = "lbl_rasterx"
        Me.lbl_rasterx.Size = New System.Drawing.Size(71, 22)
        Me.lbl_rasterx.TabIndex = 423
        Me.lbl_rasterx.Text = "Raster-X:"
        Me.lbl_rasterx.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'edt_rasterx
        '
        Me.edt_rasterx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edt_rasterx.Location = New System.Drawing.Point(72, 8)
        Me.edt_rasterx.Name = "edt_rasterx"
        Me.edt_rasterx.Size = New System.Drawing.Size(41, 21)
        Me.edt_rasterx.TabIndex = 1001
        '
        'dialog_raster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(120, 84)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.edt_rastery)
        Me.Controls.Add(Me.lbl_rastery)
        Me.Controls.Add(Me.lbl_rasterx)
        Me.Controls.Add(Me.edt_rasterx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_raster"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Raster"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents edt_rastery As System.Windows.Forms.TextBox
    Friend WithEvents lbl_rastery As System.Windows.Forms.Label
    Friend WithEvents lbl_rasterx As System.Windows.Forms.Label
    Friend WithEvents edt_rasterx As System.Windows.Forms.TextBox
End Class
