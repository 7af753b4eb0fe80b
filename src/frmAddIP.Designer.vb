<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddIP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddIP))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAnulare = New System.Windows.Forms.Button
        Me.btnSalvare = New System.Windows.Forms.Button
        Me.txtIPAddress = New System.Windows.Forms.TextBox
        Me.lblIPAddress = New System.Windows.Forms.Label
        Me.lblLocatie = New System.Windows.Forms.Label
        Me.cboLocatii = New System.Windows.Forms.ComboBox
        Me.btnLocatieNoua = New System.Windows.Forms.Button
        Me.SuspendLayout()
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
        Me.btnAnulare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnulare.ImageIndex = 1
        Me.btnAnulare.ImageList = Me.ImageList
        Me.btnAnulare.Location = New System.Drawing.Point(258, 109)
        Me.btnAnulare.Name = "btnAnulare"
        Me.btnAnulare.Size = New System.Drawing.Size(75, 23)
        Me.btnAnulare.TabIndex = 7
        Me.btnAnulare.Text = "Anulare"
        Me.btnAnulare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAnulare.UseVisualStyleBackColor = True
        '
        'btnSalvare
        '
        Me.btnSalvare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalvare.ImageIndex = 0
        Me.btnSalvare.ImageList = Me.ImageList
        Me.btnSalvare.Location = New System.Drawing.Point(339, 109)
        Me.btnSalvare.Name = "btnSalvare"
        Me.btnSalvare.Size = New System.Drawing.Size(83, 23)
        Me.btnSalvare.TabIndex = 6
        Me.btnSalvare.Text = "Adaugare"
        Me.btnSalvare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSalvare.UseVisualStyleBackColor = True
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(105, 38)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(163, 20)
        Me.txtIPAddress.TabIndex = 8
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.Location = New System.Drawing.Point(43, 41)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(56, 13)
        Me.lblIPAddress.TabIndex = 9
        Me.lblIPAddress.Text = "Adresa IP:"
        '
        'lblLocatie
        '
        Me.lblLocatie.AutoSize = True
        Me.lblLocatie.Location = New System.Drawing.Point(54, 74)
        Me.lblLocatie.Name = "lblLocatie"
        Me.lblLocatie.Size = New System.Drawing.Size(45, 13)
        Me.lblLocatie.TabIndex = 11
        Me.lblLocatie.Text = "Locatie:"
        '
        'cboLocatii
        '
        Me.cboLocatii.FormattingEnabled = True
        Me.cboLocatii.Location = New System.Drawing.Point(105, 74)
        Me.cboLocatii.Name = "cboLocatii"
        Me.cboLocatii.Size = New System.Drawing.Size(121, 21)
        Me.cboLocatii.TabIndex = 10
        '
        'btnLocatieNoua
        '
        Me.btnLocatieNoua.ImageIndex = 2
        Me.btnLocatieNoua.ImageList = Me.ImageList
        Me.btnLocatieNoua.Location = New System.Drawing.Point(239, 74)
        Me.btnLocatieNoua.Name = "btnLocatieNoua"
        Me.btnLocatieNoua.Size = New System.Drawing.Size(97, 23)
        Me.btnLocatieNoua.TabIndex = 12
        Me.btnLocatieNoua.Text = "Locatie noua"
        Me.btnLocatieNoua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLocatieNoua.UseVisualStyleBackColor = True
        '
        'frmAddIP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 144)
        Me.Controls.Add(Me.btnLocatieNoua)
        Me.Controls.Add(Me.lblLocatie)
        Me.Controls.Add(Me.cboLocatii)
        Me.Controls.Add(Me.lblIPAddress)
        Me.Controls.Add(Me.txtIPAddress)
        Me.Controls.Add(Me.btnAnulare)
        Me.Controls.Add(Me.btnSalvare)
        Me.MinimumSize = New System.Drawing.Size(450, 180)
        Me.Name = "frmAddIP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Adaugare IP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnAnulare As System.Windows.Forms.Button
    Friend WithEvents btnSalvare As System.Windows.Forms.Button
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblLocatie As System.Windows.Forms.Label
    Friend WithEvents cboLocatii As System.Windows.Forms.ComboBox
    Friend WithEvents btnLocatieNoua As System.Windows.Forms.Button
End Class
