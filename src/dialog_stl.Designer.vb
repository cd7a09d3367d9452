<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dialog_stl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dialog_stl))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btn_oben = New System.Windows.Forms.Button
        Me.btn_vorne = New System.Windows.Forms.Button
        Me.btn_unten = New System.Windows.Forms.Button
        Me.btn_links = New System.Windows.Forms.Button
        Me.btn_rechts = New System.Windows.Forms.Button
        Me.btn_hinten = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(80, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 224)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btn_oben
        '
        Me.btn_oben.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_oben.Location = New System.Drawing.Point(170, 8)
        Me.btn_oben.Name = "btn_oben"
        Me.btn_oben.Size = New System.Drawing.Size(72, 32)
        Me.btn_oben.TabIndex = 1
        Me.btn_oben.Text = "Oben"
        Me.btn_oben.UseVisualStyleBackColor = True
        '
        'btn_vorne
        '
        Me.btn_vorne.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_vorne.Location = New System.Drawing.Point(72, 208)
        Me.btn_vorne.Name = "btn_vorne"
        Me.btn_vorne.Size = New System.Drawing.Size(72, 32)
        Me.btn_vorne.TabIndex = 2
        Me.btn_vorne.Text = "Vorne"
        Me.btn_vorne.UseVisualStyleBackColor = True
        '
        'btn_unten
        '
        Me.btn_unten.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_unten.Location = New System.Drawing.Point(170, 264)
        Me.btn_unten.Name = "btn_unten"
        Me.btn_unten.Size = New System.Drawing.Size(72, 32)
        Me.btn_unten.TabIndex = 3
        Me.btn_unten.Text = "Unten"
        Me.btn_unten.UseVisualStyleBackColor = True
        '
        'btn_links
        '
        Me.btn_links.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_links.Location = New System.Drawing.Point(8, 128)
        Me.btn_links.Name = "btn_links"
        Me.btn_links.Size = New System.Drawing.Size(72, 32)
        Me.btn_links.TabIndex = 4
        Me.btn_links.Text = "Links"
        Me.btn_links.UseVisualStyleBackColor = True
        '
        'btn_rechts
        '
        Me.btn_rechts.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_rechts.Location = New System.Drawing.Point(320, 128)
        Me.btn_rechts.Name = "btn_rechts"
        Me.btn_rechts.Size = New System.Drawing.Size(72, 32)
        Me.btn_rechts.TabIndex = 5
        Me.btn_rechts.Text = "Rechts"
        Me.btn_rechts.UseVisualStyleBackColor = True
        '
        'btn_hinten
        '
        Me.btn_hinten.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_hinten.Location = New System.Drawing.Point(312, 16)
        Me.btn_hinten.Name = "btn_hinten"
        Me.btn_hinten.Size = New System.Drawing.Size(72, 32)
        Me.btn_hinten.TabIndex = 6
        Me.btn_hinten.Text = "Hinten"
        Me.btn_hinten.UseVisualStyleBackColor = True
        '
        'dialog_stl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(403, 307)
        Me.Controls.Add(Me.btn_hinten)
        Me.Controls.Add(Me.btn_rechts)
        Me.Controls.Add(Me.btn_links)
        Me.Controls.Add(Me.btn_unten)
        Me.Controls.Add(Me.btn_vorne)
        Me.Controls.Add(Me.btn_oben)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dialog_stl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "STL Einlesen"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_oben As System.Windows.Forms.Button
    Friend WithEvents btn_vorne As System.Windows.Forms.Button
    Friend WithEvents btn_unten As System.Windows.Forms.Button
    Friend WithEvents btn_links As System.Windows.Forms.Button
    Friend WithEvents btn_rechts As System.Windows.Forms.Button
    Friend WithEvents btn_hinten As System.Windows.Forms.Button
End Class
