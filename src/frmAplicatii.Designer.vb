<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAplicatii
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAplicatii))
        Me.lblNumeClient = New System.Windows.Forms.Label
        Me.cboAplicatii = New System.Windows.Forms.ComboBox
        Me.lblAplicatii = New System.Windows.Forms.Label
        Me.lblAdresaIP = New System.Windows.Forms.Label
        Me.btnSalvare = New System.Windows.Forms.Button
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAnulare = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblNumeClient
        '
        Me.lblNumeClient.AutoSize = True
        Me.lblNumeClient.Location = New System.Drawing.Point(13, 13)
        Me.lblNumeClient.Name = "lblNumeClient"
        Me.lblNumeClient.Size = New System.Drawing.Size(94, 13)
        Me.lblNumeClient.TabIndex = 0
        Me.lblNumeClient.Text = "Adaugare aplicatii "
        '
        'cboAplicatii
        '
        Me.cboAplicatii.FormattingEnabled = True
        Me.cboAplicatii.Location = New System.Drawing.Point(69, 76)
        Me.cboAplicatii.Name = "cboAplicatii"
        Me.cboAplicatii.Size = New System.Drawing.Size(121, 21)
        Me.cboAplicatii.TabIndex = 1
        '
        'lblAplicatii
        '
        Me.lblAplicatii.AutoSize = True
        Me.lblAplicatii.Location = New System.Drawing.Point(13, 77)
        Me.lblAplicatii.Name = "lblAplicatii"
        Me.lblAplicatii.Size = New System.Drawing.Size(46, 13)
        Me.lblAplicatii.TabIndex = 2
        Me.lblAplicatii.Text = "Aplicatii:"
        '
        'lblAdresaIP
        '
        Me.lblAdresaIP.AutoSize = True
        Me.lblAdresaIP.Location = New System.Drawing.Point(12, 29)
        Me.lblAdresaIP.Name = "lblAdresaIP"
        Me.lblAdresaIP.Size = New System.Drawing.Size(53, 13)
        Me.lblAdresaIP.TabIndex = 3
        Me.lblAdresaIP.Text = "Adresa IP"
        '
        'btnSalvare
        '
        Me.btnSalvare.ImageIndex = 0
        Me.btnSalvare.ImageList = Me.ImageList
        Me.btnSalvare.Location = New System.Drawing.Point(380, 92)
        Me.btnSalvare.Name = "btnSalvare"
        Me.btnSalvare.Size = New System.Drawing.Size(75, 23)
        Me.btnSalvare.TabIndex = 4
        Me.btnSalvare.Text = "Salvare"
        Me.btnSalvare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSalvare.UseVisualStyleBackColor = True
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "disk.png")
        Me.ImageList.Images.SetKeyName(1, "cross-script.png")
        Me.ImageList.Images.SetKeyName(2, "plus.png")
        '
        'btnAnulare
        '
        Me.btnAnulare.ImageIndex = 1
        Me.btnAnulare.ImageList = Me.ImageList
        Me.btnAnulare.Location = New System.Drawing.Point(299, 92)
        Me.btnAnulare.Name = "btnAnulare"
        Me.btnAnulare.Size = New System.Drawing.Size(75, 23)
        Me.btnAnulare.TabIndex = 5
        Me.btnAnulare.Text = "Anulare"
        Me.btnAnulare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAnulare.UseVisualStyleBackColor = True
        '
        'frmAplicatii
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 127)
        Me.Controls.Add(Me.btnAnulare)
        Me.Controls.Add(Me.btnSalvare)
        Me.Controls.Add(Me.lblAdresaIP)
        Me.Controls.Add(Me.lblAplicatii)
        Me.Controls.Add(Me.cboAplicatii)
        Me.Controls.Add(Me.lblNumeClient)
        Me.Name = "frmAplicatii"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAplicatii"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNumeClient As System.Windows.Forms.Label
    Friend WithEvents cboAplicatii As System.Windows.Forms.ComboBox
    Friend WithEvents lblAplicatii As System.Windows.Forms.Label
    Friend WithEvents lblAdresaIP As System.Windows.Forms.Label
    Friend WithEvents btnSalvare As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnAnulare As System.Windows.Forms.Button

End Class
