<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetariAplicatii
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
        Me.lstAplicatii = New System.Windows.Forms.ListView
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'lstAplicatii
        '
        Me.lstAplicatii.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAplicatii.CheckBoxes = True
        Me.lstAplicatii.FullRowSelect = True
        Me.lstAplicatii.HideSelection = False
        Me.lstAplicatii.Location = New System.Drawing.Point(1, 1)
        Me.lstAplicatii.Name = "lstAplicatii"
        Me.lstAplicatii.Size = New System.Drawing.Size(222, 375)
        Me.lstAplicatii.TabIndex = 1
        Me.lstAplicatii.UseCompatibleStateImageBehavior = False
        Me.lstAplicatii.View = System.Windows.Forms.View.Details
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(227, 1)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(573, 375)
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'frmSetariAplicatii
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 403)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.lstAplicatii)
        Me.Name = "frmSetariAplicatii"
        Me.Text = "frmSetariAplicatii"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstAplicatii As System.Windows.Forms.ListView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
End Class
