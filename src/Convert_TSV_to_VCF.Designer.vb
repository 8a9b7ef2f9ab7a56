<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Convert_TSV_to_VCF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    Public WithEvents FichVCF As System.Windows.Forms.Button
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents Lancer As System.Windows.Forms.Button
    Public WithEvents FichVCFname As System.Windows.Forms.Label
    Public WithEvents FichDis As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Lancer = New System.Windows.Forms.Button()
        Me.FichVCF = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.FichVCFname = New System.Windows.Forms.Label()
        Me.FichDis = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Lancer
        '
        Me.Lancer.AutoSize = True
        Me.Lancer.BackColor = System.Drawing.SystemColors.Control
        Me.Lancer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lancer.Enabled = False
        Me.Lancer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lancer.Location = New System.Drawing.Point(372, 118)
        Me.Lancer.Name = "Lancer"
        Me.Lancer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lancer.Size = New System.Drawing.Size(89, 25)
        Me.Lancer.TabIndex = 12
        Me.Lancer.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.Lancer, "Run export procedure")
        Me.Lancer.UseVisualStyleBackColor = True
        '
        'FichVCF
        '
        Me.FichVCF.AutoSize = True
        Me.FichVCF.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCF.Enabled = False
        Me.FichVCF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichVCF.Location = New System.Drawing.Point(4, 87)
        Me.FichVCF.Name = "FichVCF"
        Me.FichVCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCF.Size = New System.Drawing.Size(171, 25)
        Me.FichVCF.TabIndex = 3
        Me.FichVCF.Text = "Save VCF file as..."
        Me.FichVCF.UseVisualStyleBackColor = True
        '
        'Input_File
        '
        Me.Input_File.AutoSize = True
        Me.Input_File.BackColor = System.Drawing.SystemColors.Control
        Me.Input_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Input_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Input_File.Location = New System.Drawing.Point(3, 0)
        Me.Input_File.Name = "Input_File"
        Me.Input_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Input_File.Size = New System.Drawing.Size(105, 25)
        Me.Input_File.TabIndex = 0
        Me.Input_File.Text = "Input TSV file"
        Me.Input_File.UseVisualStyleBackColor = True
        '
        'FichVCFname
        '
        Me.FichVCFname.AutoSize = True
        Me.FichVCFname.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCFname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichVCFname.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCFname.ForeColor = System.Drawing.Color.Blue
        Me.FichVCFname.Location = New System.Drawing.Point(5, 115)
        Me.FichVCFname.Name = "FichVCFname"
        Me.FichVCFname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCFname.Size = New System.Drawing.Size(115, 14)
        Me.FichVCFname.TabIndex = 5
        Me.FichVCFname.Text = "No selected file..."
        Me.FichVCFname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FichDis
        '
        Me.FichDis.AutoSize = True
        Me.FichDis.BackColor = System.Drawing.SystemColors.Control
        Me.FichDis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichDis.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichDis.ForeColor = System.Drawing.Color.Blue
        Me.FichDis.Location = New System.Drawing.Point(4, 33)
        Me.FichDis.Name = "FichDis"
        Me.FichDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichDis.Size = New System.Drawing.Size(115, 14)
        Me.FichDis.TabIndex = 2
        Me.FichDis.Text = "No selected file..."
        Me.FichDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Count
        '
        Me.Count.AutoSize = True
        Me.Count.ForeColor = System.Drawing.Color.Red
        Me.Count.Location = New System.Drawing.Point(262, 13)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(62, 12)
        Me.Count.TabIndex = 13
        Me.Count.Text = "Waiting..."
        '
        'Convert_TSV_to_VCF
        '
        Me.AcceptButton = Me.Lancer
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(469, 156)
        Me.Controls.Add(Me.Count)
        Me.Controls.Add(Me.FichVCF)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.Lancer)
        Me.Controls.Add(Me.FichVCFname)
        Me.Controls.Add(Me.FichDis)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Convert_TSV_to_VCF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Convert TSV file -> VCF file"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
End Class
