<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_SpecAll_Ident
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.PLC_File = New System.Windows.Forms.Button()
        Me.File_PLC = New System.Windows.Forms.Label()
        Me.Select_Ind = New System.Windows.Forms.Button()
        Me.Ind_Sel = New System.Windows.Forms.Label()
        Me.SpAl_File = New System.Windows.Forms.Button()
        Me.File_SpAl = New System.Windows.Forms.Label()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_Out = New System.Windows.Forms.Label()
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Count = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Dim Y As Integer = 12
        For Each P In {New Object() {Me.Input_File, Me.File_VCF, "Population VCF file"}, New Object() {Me.PLC_File, Me.File_PLC, "plc file (optional)"},
                       New Object() {Me.Select_Ind, Me.Ind_Sel, "Select accessions"}, New Object() {Me.SpAl_File, Me.File_SpAl, "Specific alleles VCF"},
                       New Object() {Me.Output_File, Me.File_Out, "Output file"}, New Object() {Me.Run_Procs, Me.Count, "Run"}}
            CType(P(0), System.Windows.Forms.Button).SetBounds(12, Y, 150, 24)
            CType(P(0), System.Windows.Forms.Button).Text = CStr(P(2))
            CType(P(0), System.Windows.Forms.Button).Enabled = P(0) Is Me.Input_File
            CType(P(1), System.Windows.Forms.Label).SetBounds(170, Y + 4, 380, 30)
            CType(P(1), System.Windows.Forms.Label).Text = "No selected file..."
            Y += 34
        Next
        Me.Ind_Sel.Text = ""
        Me.Count.Text = ""
        Me.ClientSize = New System.Drawing.Size(562, Y)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Input_File, Me.File_VCF, Me.PLC_File, Me.File_PLC, Me.Select_Ind, Me.Ind_Sel,
                             Me.SpAl_File, Me.File_SpAl, Me.Output_File, Me.File_Out, Me.Run_Procs, Me.Count})
        Me.Name = "SNP_SpecAll_Ident"
        Me.Text = "Apply specific alleles to population"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Input_File As System.Windows.Forms.Button
    Friend WithEvents File_VCF As System.Windows.Forms.Label
    Friend WithEvents PLC_File As System.Windows.Forms.Button
    Friend WithEvents File_PLC As System.Windows.Forms.Label
    Friend WithEvents Select_Ind As System.Windows.Forms.Button
    Friend WithEvents Ind_Sel As System.Windows.Forms.Label
    Friend WithEvents SpAl_File As System.Windows.Forms.Button
    Friend WithEvents File_SpAl As System.Windows.Forms.Label
    Friend WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents File_Out As System.Windows.Forms.Label
    Friend WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Count As System.Windows.Forms.Label
End Class
