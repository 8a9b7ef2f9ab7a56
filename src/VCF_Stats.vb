' Declares a Windows Forms dialog's controls and the private fields that hold its state. The
' controls are buttons, labels, combo boxes, check boxes, radio buttons and group boxes. Each
' instance builds its controls in the constructor through InitializeComponent and releases them in
' Dispose, so no control field should be touched before construction ends. Option Compare Text
' makes =, <, Like and the default string comparisons in this file case-insensitive. They compare
' by the system's text sort order rather than by binary code.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class VCF_Stats
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Container for components registered with it. It is released only in Dispose and may remain
    ''' Nothing, which is why Dispose checks it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to this field. Assigning a different button
    ''' to it moves those handlers to the new object.
    ''' </summary>
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents FichDis As System.Windows.Forms.Label
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_CommonOpt As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Unit_Percent As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Wind As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Distr As System.Windows.Forms.GroupBox
    Friend WithEvents CBox_High_Deep As System.Windows.Forms.CheckBox
    Friend WithEvents CBox_Low_Deep As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Incl_Mito As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_Chloro As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_0 As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_chr As System.Windows.Forms.CheckBox
    Friend WithEvents NB_Cl_Pl As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Friend WithEvents RD_Stats As System.Windows.Forms.CheckBox
    Friend WithEvents RW_Stats As System.Windows.Forms.CheckBox
    Friend WithEvents RG_Stats As System.Windows.Forms.CheckBox
    Friend WithEvents A_Ploidy_Distr As System.Windows.Forms.CheckBox
    Friend WithEvents A_Depth_Distr As System.Windows.Forms.CheckBox
    Friend WithEvents AF_Density As System.Windows.Forms.CheckBox
    Friend WithEvents Multi_All As System.Windows.Forms.GroupBox
    Friend WithEvents M_All_Local As System.Windows.Forms.RadioButton
    Friend WithEvents M_All_All As System.Windows.Forms.RadioButton
    Friend WithEvents M_All_Global As System.Windows.Forms.RadioButton
    Friend WithEvents NB_Cl_Dp As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Excl_Mono_sites As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Size As System.Windows.Forms.GroupBox
    Friend WithEvents W_SNP As System.Windows.Forms.RadioButton
    Friend WithEvents W_KB As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents F_MQ As System.Windows.Forms.CheckBox
    Friend WithEvents F_SOR As System.Windows.Forms.CheckBox
    Friend WithEvents F_FS As System.Windows.Forms.CheckBox
    Friend WithEvents F_QD As System.Windows.Forms.CheckBox
    Friend WithEvents Error_Rate As System.Windows.Forms.GroupBox
    Friend WithEvents SS5 As System.Windows.Forms.Label
    Friend WithEvents SS4 As System.Windows.Forms.Label
    Friend WithEvents SS3 As System.Windows.Forms.Label
    Friend WithEvents SS2 As System.Windows.Forms.Label
    Friend WithEvents SS1 As System.Windows.Forms.Label
    Friend WithEvents SS0 As System.Windows.Forms.Label
    Friend WithEvents SS6 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Allel_Percent As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' The fields below are plain instance state with no initializer unless one is shown. Strings
    ''' start as Nothing and numbers start at zero.
    ''' </summary>
    Private Fich1 As String
    Private NFich As String
    Private Repert1 As String
    Private Repert2 As String
    Private Repert3 As String
    Private Fich_G As String
    Private Fich_W As String
    Private Fich_D0 As String
    Private Fich_D1 As String
    Private N_D0 As Integer
    Private N_D1 As Integer
    Private FichLog As String
    Private Num_Fich As Integer
    ''' <summary>
    ''' Field initializers run inside the constructor before InitializeComponent. Init is therefore
    ''' already True when the controls are created.
    ''' </summary>
    Private Init As Boolean = True
    Private Suite As Boolean
    Private Index_Ident As Short
    ''' <summary>
    ''' A new Choix_Individus is created for each form instance, in the same constructor step as
    ''' Init.
    ''' </summary>
    Private SelectionI As New Choix_Individus
    Private T_I_Sin_L As New Déclarations.T_SIndividus
    Private NInd_Sel As Integer
    ''' <summary>
    ''' Stays Nothing until an array is assigned. Reading its Length or an element first throws a
    ''' NullReferenceException.
    ''' </summary>
    Private NIind_Name As String()
    Private Ni_M As Long
    Private Ni_MAll As Long
    Private Nb_Class As Short
    Private Pl_Step As Single
    Private NB_Distr_Dp As Byte
    Private NB_Distr_Pl As Byte
    Private W As Integer
    Private WS As Integer
    Private T_Si As Boolean
    Private T_Ss As Boolean
    Private SI As Long
    Private SS As Long
    Private AF As Short
    Private FS As Short
    Private MQ As Short
    Private QD As Short
    Private SOR As Short
    ''' <summary>
    ''' R12, R14 and R34 are exactly one half, one quarter and three quarters. As Const values they
    ''' are folded in wherever they are used.
    ''' </summary>
    Private Const R12 As Double = 0.5
    Private Const R14 As Double = 0.25
    Private Const R34 As Double = 0.75
    Private Const L2 As Double = 0.3010299956639812
    Private Const L3 As Double = 0.47712125471966244
    Private Const L4 As Double = 0.6020599913279624
    ''' <summary>
    ''' F and P are not allocated here. They must be sized with ReDim or assigned before any
    ''' indexing.
    ''' </summary>
    Private F As Double()
    Private P As Double()
    Private S1 As Double
    Private S2 As Double
    Private S3 As Double
    Private S4 As Double
    Private S5 As Double

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over the constructor and Dispose.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so managed components are released
        ' only on that path and not during finalization.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths. It releases the window handle and the child controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
