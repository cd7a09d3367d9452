<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_preview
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
        Me.scroll_sim = New System.Windows.Forms.HScrollBar()
        Me.lbl_preview = New System.Windows.Forms.Label()
        Me.chk_räumkonturenausblenden = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'scroll_sim
        '
        'LargeChange 2: programmieren sets Maximum one past the last object, so the bar reaches it.
        Me.scroll_sim.LargeChange = 2
        Me.scroll_sim.Location = New System.Drawing.Point(8, 8)
        Me.scroll_sim.Name = "scroll_sim"
        Me.scroll_sim.Size = New System.Drawing.Size(264, 20)
        Me.scroll_sim.TabIndex = 0
        '
        'lbl_preview
        '
        Me.lbl_preview.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_preview.Location = New System.Drawing.Point(8, 32)
        Me.lbl_preview.Name = "lbl_preview"
        Me.lbl_preview.Size = New System.Drawing.Size(264, 20)
        Me.lbl_preview.TabIndex = 1
        '
        'chk_räumkonturenausblenden
        '
        Me.chk_räumkonturenausblenden.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_räumkonturenausblenden.Location = New System.Drawing.Point(8, 56)
        Me.chk_räumkonturenausblenden.Name = "chk_räumkonturenausblenden"
        Me.chk_räumkonturenausblenden.Size = New System.Drawing.Size(264, 20)
        Me.chk_räumkonturenausblenden.TabIndex = 2
        Me.chk_räumkonturenausblenden.Text = "Räumkonturen ausblenden"
        Me.chk_räumkonturenausblenden.UseVisualStyleBackColor = True
        '
        'dialog_preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(280, 84)
        Me.Controls.Add(Me.scroll_sim)
        Me.Controls.Add(Me.lbl_preview)
        Me.Controls.Add(Me.chk_räumkonturenausblenden)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_preview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Vorschau"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents scroll_sim As System.Windows.Forms.HScrollBar
    Friend WithEvents lbl_preview As System.Windows.Forms.Label
    Friend WithEvents chk_räumkonturenausblenden As System.Windows.Forms.CheckBox
End Class
