<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRestore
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
        Me.fraMain = New System.Windows.Forms.GroupBox()
        Me.fraIT = New System.Windows.Forms.GroupBox()
        Me.cmdITDownload = New System.Windows.Forms.Button()
        Me.tvIT = New System.Windows.Forms.TreeView()
        Me.fraTitanQuest = New System.Windows.Forms.GroupBox()
        Me.cmdTQDownload = New System.Windows.Forms.Button()
        Me.tvTQ = New System.Windows.Forms.TreeView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblD2D = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.fraMain.SuspendLayout()
        Me.fraIT.SuspendLayout()
        Me.fraTitanQuest.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraMain
        '
        Me.fraMain.Controls.Add(Me.fraIT)
        Me.fraMain.Controls.Add(Me.fraTitanQuest)
        Me.fraMain.Location = New System.Drawing.Point(3, 0)
        Me.fraMain.Name = "fraMain"
        Me.fraMain.Size = New System.Drawing.Size(497, 294)
        Me.fraMain.TabIndex = 1
        Me.fraMain.TabStop = False
        '
        'fraIT
        '
        Me.fraIT.Controls.Add(Me.cmdITDownload)
        Me.fraIT.Controls.Add(Me.tvIT)
        Me.fraIT.Location = New System.Drawing.Point(251, 12)
        Me.fraIT.Name = "fraIT"
        Me.fraIT.Size = New System.Drawing.Size(236, 276)
        Me.fraIT.TabIndex = 3
        Me.fraIT.TabStop = False
        Me.fraIT.Text = "Immortal Throne"
        '
        'cmdITDownload
        '
        Me.cmdITDownload.Enabled = False
        Me.cmdITDownload.Location = New System.Drawing.Point(45, 243)
        Me.cmdITDownload.Name = "cmdITDownload"
        Me.cmdITDownload.Size = New System.Drawing.Size(139, 27)
        Me.cmdITDownload.TabIndex = 3
        Me.cmdITDownload.Text = "Download &IT File"
        Me.cmdITDownload.UseVisualStyleBackColor = True
        '
        'tvIT
        '
        Me.tvIT.Location = New System.Drawing.Point(6, 19)
        Me.tvIT.Name = "tvIT"
        Me.tvIT.Size = New System.Drawing.Size(224, 220)
        Me.tvIT.TabIndex = 2
        '
        'fraTitanQuest
        '
        Me.fraTitanQuest.Controls.Add(Me.cmdTQDownload)
        Me.fraTitanQuest.Controls.Add(Me.tvTQ)
        Me.fraTitanQuest.Location = New System.Drawing.Point(9, 12)
        Me.fraTitanQuest.Name = "fraTitanQuest"
        Me.fraTitanQuest.Size = New System.Drawing.Size(236, 276)
        Me.fraTitanQuest.TabIndex = 2
        Me.fraTitanQuest.TabStop = False
        Me.fraTitanQuest.Text = "Titan Quest"
        '
        'cmdTQDownload
        '
        Me.cmdTQDownload.Enabled = False
        Me.cmdTQDownload.Location = New System.Drawing.Point(45, 243)
        Me.cmdTQDownload.Name = "cmdTQDownload"
        Me.cmdTQDownload.Size = New System.Drawing.Size(139, 27)
        Me.cmdTQDownload.TabIndex = 3
        Me.cmdTQDownload.Text = "Download &TQ File"
        Me.cmdTQDownload.UseVisualStyleBackColor = True
        '
        'tvTQ
        '
        Me.tvTQ.Location = New System.Drawing.Point(6, 19)
        Me.tvTQ.Name = "tvTQ"
        Me.tvTQ.Size = New System.Drawing.Size(224, 220)
        Me.tvTQ.TabIndex = 2
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(425, 310)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblD2D
        '
        Me.lblD2D.AutoSize = True
        Me.lblD2D.ForeColor = System.Drawing.Color.Red
        Me.lblD2D.Location = New System.Drawing.Point(307, 317)
        Me.lblD2D.Name = "lblD2D"
        Me.lblD2D.Size = New System.Drawing.Size(100, 13)
        Me.lblD2D.TabIndex = 3
        Me.lblD2D.Text = "D2D = Direct2Drive"
        '
        'lblNote
        '
        Me.lblNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNote.Location = New System.Drawing.Point(9, 301)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(273, 43)
        Me.lblNote.TabIndex = 4
        Me.lblNote.Text = "NOTE: Files are downloaded directly from this program's author's website, althoug" & _
            "h the files are perfectly safe the author does not claim any responsibility for " & _
            "what you do."
        '
        'frmRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 349)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.lblD2D)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.fraMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced Restore Options"
        Me.fraMain.ResumeLayout(False)
        Me.fraIT.ResumeLayout(False)
        Me.fraTitanQuest.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
        ldr.PrimaryLoader.load_resources(Me)
        ldr.SecondaryLoader.load_resources(Me)

    End Sub
    Friend WithEvents fraMain As System.Windows.Forms.GroupBox
    Friend WithEvents fraIT As System.Windows.Forms.GroupBox
    Friend WithEvents cmdITDownload As System.Windows.Forms.Button
    Friend WithEvents tvIT As System.Windows.Forms.TreeView
    Friend WithEvents fraTitanQuest As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTQDownload As System.Windows.Forms.Button
    Friend WithEvents tvTQ As System.Windows.Forms.TreeView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblD2D As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
End Class
