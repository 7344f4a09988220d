<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_log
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_log))
        Me.rtb_log = New System.Windows.Forms.RichTextBox()
        Me.CMS_RTB_Log = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogLeerenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_RTB_Log.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtb_log
        '
        Me.rtb_log.ContextMenuStrip = Me.CMS_RTB_Log
        Me.rtb_log.DetectUrls = False
        Me.rtb_log.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtb_log.Location = New System.Drawing.Point(0, 0)
        Me.rtb_log.Name = "rtb_log"
        Me.rtb_log.ReadOnly = True
        Me.rtb_log.Size = New System.Drawing.Size(538, 438)
        Me.rtb_log.TabIndex = 0
        Me.rtb_log.Text = ""
        '
        'CMS_RTB_Log
        '
        Me.CMS_RTB_Log.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem, Me.LogLeerenToolStripMenuItem})
        Me.CMS_RTB_Log.Name = "CMS_RTB_Log"
        Me.CMS_RTB_Log.Size = New System.Drawing.Size(164, 70)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = CType(resources.GetObject("RefreshToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RefreshToolStripMenuItem.Text = "Log aktualisieren"
        '
        'LogLeerenToolStripMenuItem
        '
        Me.LogLeerenToolStripMenuItem.Image = CType(resources.GetObject("LogLeerenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LogLeerenToolStripMenuItem.Name = "LogLeerenToolStripMenuItem"
        Me.LogLeerenToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.LogLeerenToolStripMenuItem.Text = "Log leeren"
        '
        'frm_log
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 438)
        Me.Controls.Add(Me.rtb_log)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_log"
        Me.Text = "SFDL.NET 2 Log"
        Me.CMS_RTB_Log.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtb_log As System.Windows.Forms.RichTextBox
    Friend WithEvents CMS_RTB_Log As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogLeerenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
