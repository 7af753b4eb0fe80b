<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLog))
        Me.lstLog = New System.Windows.Forms.ListView
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnInchide = New System.Windows.Forms.Button
        Me.btnUpdateLog = New System.Windows.Forms.Button
        Me.ContextMenuLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UpdateLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectareIPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstLog
        '
        Me.lstLog.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLog.FullRowSelect = True
        Me.lstLog.GridLines = True
        Me.lstLog.HideSelection = False
        Me.lstLog.Location = New System.Drawing.Point(0, 0)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(1134, 728)
        Me.lstLog.TabIndex = 1
        Me.lstLog.UseCompatibleStateImageBehavior = False
        Me.lstLog.View = System.Windows.Forms.View.Details
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "disk.png")
        Me.ImageList.Images.SetKeyName(1, "cross-script.png")
        Me.ImageList.Images.SetKeyName(2, "plus.png")
        '
        'btnInchide
        '
        Me.btnInchide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInchide.ImageIndex = 1
        Me.btnInchide.ImageList = Me.ImageList
        Me.btnInchide.Location = New System.Drawing.Point(1047, 734)
        Me.btnInchide.Name = "btnInchide"
        Me.btnInchide.Size = New System.Drawing.Size(75, 23)
        Me.btnInchide.TabIndex = 7
        Me.btnInchide.Text = "Inchidere"
        Me.btnInchide.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInchide.UseVisualStyleBackColor = True
        '
        'btnUpdateLog
        '
        Me.btnUpdateLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateLog.ImageIndex = 0
        Me.btnUpdateLog.ImageList = Me.ImageList
        Me.btnUpdateLog.Location = New System.Drawing.Point(953, 734)
        Me.btnUpdateLog.Name = "btnUpdateLog"
        Me.btnUpdateLog.Size = New System.Drawing.Size(88, 23)
        Me.btnUpdateLog.TabIndex = 6
        Me.btnUpdateLog.Text = "Update log"
        Me.btnUpdateLog.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUpdateLog.UseVisualStyleBackColor = True
        '
        'ContextMenuLog
        '
        Me.ContextMenuLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateLogToolStripMenuItem, Me.SelectareIPToolStripMenuItem})
        Me.ContextMenuLog.Name = "ContextMenuClienti"
        Me.ContextMenuLog.Size = New System.Drawing.Size(135, 48)
        '
        'UpdateLogToolStripMenuItem
        '
        Me.UpdateLogToolStripMenuItem.Name = "UpdateLogToolStripMenuItem"
        Me.UpdateLogToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.UpdateLogToolStripMenuItem.Text = "Update log"
        '
        'SelectareIPToolStripMenuItem
        '
        Me.SelectareIPToolStripMenuItem.Name = "SelectareIPToolStripMenuItem"
        Me.SelectareIPToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.SelectareIPToolStripMenuItem.Text = "Selectare IP"
        '
        'frmLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1134, 764)
        Me.Controls.Add(Me.btnInchide)
        Me.Controls.Add(Me.btnUpdateLog)
        Me.Controls.Add(Me.lstLog)
        Me.MinimumSize = New System.Drawing.Size(970, 500)
        Me.Name = "frmLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLog"
        Me.ContextMenuLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstLog As System.Windows.Forms.ListView
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnInchide As System.Windows.Forms.Button
    Friend WithEvents btnUpdateLog As System.Windows.Forms.Button
    Friend WithEvents ContextMenuLog As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UpdateLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectareIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
