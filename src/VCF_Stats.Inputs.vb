' Collects and checks the inputs for the VCF statistics run and declares the record structures
' that hold its per-allele, per-window, per-chromosome and per-individual counts. When the form
' loads it sets Init, and the first Shown event opens the file picker once through
' Input_File_Click. That handler reads the VCF header to get the sample names, marks every sample
' as selected, saves a backup copy of the selection, and calls Set_OutputFile_Name, which is the
' only place here that enables Run_Procs. Select_Ind_Click opens the shared selection form with
' Annul set, and Retour_Select_Ind then either restores the saved selection or commits the new
' one. The remaining handlers let only digits into the numeric boxes and clamp each value on
' validation. Because Option Compare Text is set, every string comparison in this file ignores
' case, including the header prefix checks.
Option Compare Text

Imports System.IO
Imports System.IO.Stream
Imports System.ComponentModel


Partial Class VCF_Stats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' None of these structures sizes its arrays when it is declared, so each array must be ReDim'd
    ''' before use. In Allel_Ac, Initialize sizes only NbA.
    ''' </summary>
    Public Structure Allel_Ac
        Public MD As Long
        Public ED As Long
        Public Pc As Long
        Public Nc As Integer
        Public NbA() As Integer
        Public CPR As PR
        ''' <summary>
        ''' ReDim NbA(4) creates five elements, indices 0 through 4, all set to zero. Calling it
        ''' again clears any counts already stored.
        ''' </summary>
        Public Sub Initialize()
            ReDim NbA(4)
        End Sub
    End Structure

    Public Structure Ac_Distrib
        Public MD As Long
        Public ED As Long
        Public Nb() As Long
        Public Nc As Long
        Public SmDp As Long
    End Structure

    Public Structure CHR_Distrib
        Public CHR As String
        Public NB_Cl As Short
        Public Pl_Step As Single
        Public VMin As Long
        Public VMax As Long
        Public Acc() As Ac_Distrib
    End Structure

    Public Structure PR
        Public A As Integer
        Public B As Integer
        Public C As Integer
        Public D As Integer
        Public E As Integer
        Public F As Integer
        Public NbLH As Integer
        Public LH1 As Integer
        Public LH2 As Double
        Public LH3 As Double
        Public LH4 As Double
        Public W As Double
    End Structure

    Public Structure Stat_CHR
        Public CHR As String
        Public NbPos As Long
        Public NbVS As Long
        Public MinPos As Long
        Public MaxPos As Long
        Public MinQ As Long
        Public MaxQ As Long
        Public EffQ() As Long
        Public MaxProf As Long
        Public MD As Long
        Public ED As Long
        Public Nc As Long
        Public EffPLInd() As Long
        Public EffPL() As Long
        Public EffDp As Stat_G
        Public EffPosInd() As Long
        Public SmDp As Long
    End Structure

    Public Structure Stat_G
        Public EffProf5() As Long
        Public EffProf50() As Long
        Public EffQual() As Long
        Public EffQD() As Long
        Public EffFS() As Long
        Public EffSOR() As Long
        Public EffMQ() As Long
    End Structure

    Public Structure Stat_Ind
        Public Ind As String
        Public EffPL() As Long
        Public MD As Long
        Public ED As Long
        Public Nc As Long
        Public EffDp As Stat_G
        Public MaxProf As Long
        Public SmDp As Long
    End Structure

    Public Structure Wind_Pos
        Public PD As Long
        Public PF As Long
        Public NP As Long
        Public ND As Long
        Public NF As Long
        Public Active As Boolean
        Public Ac() As Allel_Ac
    End Structure


    ''' <summary>
    ''' Runs when the sample selection form returns. If Annul is still True, the selection is rolled
    ''' back. Otherwise the selected count, the label, the compacted name list and both percent
    ''' combo boxes are rebuilt from the Ind2 flags.
    ''' </summary>
    Public Sub Retour_Select_Ind()

        Dim J As Short
        Dim K As Short

        If (Annul) Then
            ' The copy runs in the opposite argument order to the commit branch below. The commit
            ' branch uses the same order Input_File_Click uses to save a new selection, so this
            ' call undoes any edits made in the selection form.
            Copy_Sel_I(T_I_Sin, T_I_Sin_L)
        Else
            ' Ind2 holds 0 or 1 per sample, so adding the flags counts the selected samples. For
            ' example, with UNb = 5 and flags 1,0,1,1,0, NInd_Sel becomes 3 and the label reads
            ' "3/5".
            NInd_Sel = 0
            For J = 1 To UNb
                NInd_Sel = NInd_Sel + T_I_Sin.Ind2(J)
            Next J
            Copy_Sel_I(T_I_Sin_L, T_I_Sin)
            Ind_Sel.Text = NInd_Sel & "/" & UNb
            ' Packs the names of the selected samples into NIind_Name starting at index 1, in
            ' their original order. With the flags above, NIind_Name(1..3) gets samples 1, 3 and
            ' 4. Entries after NInd_Sel keep their old values.
            K = 0
            For J = 1 To UNb
                If (T_I_Sin.Ind2(J) = 1) Then
                    K = K + 1
                    NIind_Name(K) = UName(J)
                End If
            Next J

            ' Both lists offer 1 through the number of selected samples, so a choice can never
            ' exceed the number of samples actually kept.
            With Unit_Percent
                .Items.Clear()
                For J = 1 To NInd_Sel
                    .Items.Add(J)
                Next J
                .SelectedIndex = 0
            End With
            With Allel_Percent
                .Items.Clear()
                For J = 1 To NInd_Sel
                    .Items.Add(J)
                Next J
                .SelectedIndex = 0
            End With
        End If


    End Sub

    Private Sub A_Depth_Distr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles A_Depth_Distr.CheckedChanged
        If (A_Depth_Distr.Checked = True) Then
            NB_Cl_Dp.Visible = True
        Else
            NB_Cl_Dp.Visible = False
        End If
    End Sub

    Private Sub A_Ploidy_Distr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles A_Ploidy_Distr.CheckedChanged
        If (A_Ploidy_Distr.Checked = True) Then
            NB_Cl_Pl.Visible = True
        Else
            NB_Cl_Pl.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the base name, the log file name and the numbered output prefixes from Fich1, then
    ''' enables Run_Procs. It needs Fich1 and Repert1 to be set already, and it reads the
    ''' distribution check boxes at the moment it is called.
    ''' </summary>
    Private Sub Set_OutputFile_Name()
        Repert2 = Repert1
        Repert3 = Repert1
        ' Keeps the text before the first dot. For "run.filtered.vcf", NFich becomes "run" and
        ' FichLog becomes "run" & "filtered.vcf" & ".log", which is "runfiltered.vcf.log".
        NFich = Mid$(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1)
        FichLog = (Mid$(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1) & Mid$(Fich1, InStr(Fich1, ".", CompareMethod.Text) + 1)) & ".log"

        ' Num_Fich is reset to 1 before each Verif_Fich call. The number left after the depth and
        ' ploidy calls is stored in N_D0 and N_D1, so it survives the later calls that reuse
        ' Num_Fich.
        Num_Fich = 1
        Fich_G = "Stats-Global-"
        Verif_Fich(Repert1, Fich_G, Num_Fich)

        Num_Fich = 1
        Fich_W = "Stats-Window-"
        Verif_Fich(Repert1, Fich_W, Num_Fich)

        If (A_Depth_Distr.Checked = True) Then
            Num_Fich = 1
            Fich_D0 = "Stats-DistrDepth-"
            Verif_Fich(Repert1, Fich_D0, Num_Fich)
            N_D0 = Num_Fich
        End If

        If (A_Ploidy_Distr.Checked = True) Then
            Num_Fich = 1
            Fich_D1 = "Stats-DistrPloidy-"
            Verif_Fich(Repert1, Fich_D1, Num_Fich)
            N_D1 = Num_Fich
        End If

        Run_Procs.Enabled = True
    End Sub
    ''' <summary>
    ''' Unchecking a depth limit disables its box and resets it to 0, so code that reads the text
    ''' always sees a number.
    ''' </summary>
    Private Sub CBox_Low_Deep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBox_Low_Deep.CheckedChanged
        If (CBox_Low_Deep.Checked = True) Then
            Low_Deep.Enabled = True
        Else
            Low_Deep.Enabled = False
            Low_Deep.Text = 0
        End If
    End Sub
    Private Sub CBox_High_Deep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBox_High_Deep.CheckedChanged
        If (CBox_High_Deep.Checked = True) Then
            High_Deep.Enabled = True
        Else
            High_Deep.Enabled = False
            High_Deep.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' The four filter boxes below work the same way: when a box is unchecked, its value resets to
    ''' a fixed number (2, 60, 3 or 40) instead of being left empty.
    ''' </summary>
    Private Sub F_QD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_QD.CheckedChanged
        If (F_QD.Checked = True) Then
            V_QD.Enabled = True
        Else
            V_QD.Enabled = False
            V_QD.Text = 2
        End If
    End Sub

    Private Sub F_FS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_FS.CheckedChanged
        If (F_FS.Checked = True) Then
            V_FS.Enabled = True
        Else
            V_FS.Enabled = False
            V_FS.Text = 60
        End If
    End Sub

    Private Sub F_SOR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_SOR.CheckedChanged
        If (F_SOR.Checked = True) Then
            V_SOR.Enabled = True
        Else
            V_SOR.Enabled = False
            V_SOR.Text = 3
        End If
    End Sub

    Private Sub F_MQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_MQ.CheckedChanged
        If (F_MQ.Checked = True) Then
            V_MQ.Enabled = True
        Else
            V_MQ.Enabled = False
            V_MQ.Text = 40
        End If
    End Sub


    ''' <summary>
    ''' Reads the chosen VCF only as far as its column header, then resets all sample selection
    ''' state for the new file. Run_Procs is disabled first, so a cancelled dialog or a rejected
    ''' file leaves the run unavailable.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click

        Dim Repert0 As String = ""
        Dim Ret_Code As Integer
        Dim ArgV() As String
        Dim SArgV As String
        Dim NValF As Long
        Dim I As Integer
        Dim N As Integer

        Run_Procs.Enabled = False
        FichDis.Text = "No selected file..."
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Chx_Fichier(Fich_Opt, Ret_Code)
        ' A nonzero Ret_Code from the dialog means no file was chosen, so nothing else is changed.
        If (Ret_Code) Then Exit Sub

        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Repert0)

        '  Ouvre le fichier en lecture
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
        Ret_Code = 1

        If EOF(1) Then SArgV = "" Else SArgV = LineInput(1)
        ' The first line must begin with the VCF format marker, compared without case. An empty
        ' file gives an empty string here, so it is rejected.
        If (Microsoft.VisualBasic.Left(SArgV, 17) = "##fileformat=VCFv") Then
            While Not EOF(1)
                SArgV = LineInput(1)
                ' The "#CHROM" line lists nine fixed columns and then one column per sample. For
                ' 12 tab-separated fields, UNb = 12 - 9 = 3 and the names come from ArgV(9) to
                ' ArgV(11). Index 0 of the name arrays stays unused.
                If (Microsoft.VisualBasic.Left(SArgV, 6) = "#CHROM") Then
                    ArgV = Split(SArgV, vbTab, -1, CompareMethod.Text)
                    NValF = UBound(ArgV) + 1
                    UNb = NValF - 9
                    ReDim UName(0 To UNb)
                    ReDim NIind_Name(0 To UNb)
                    For I = 1 To UNb
                        UName(I) = ArgV(I + 8)
                        NIind_Name(I) = UName(I)
                    Next
                    Ret_Code = 0
                    Exit While
                End If
            End While
        Else
            ' Ret_Code stays 1 if the marker is wrong or no "#CHROM" line is found before end of
            ' file, so the handler exits after closing the file.
            Ret_Code = 1
        End If
        FileClose(1)
        If (Ret_Code) Then Exit Sub

        ' The selection form is rebuilt for every new file, so it never shows the sample list of a
        ' previous file.
        SelectionI.Dispose()

        SelectionI = Nothing

        SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main

        NInd_Sel = UNb
        Ind_Sel.Text = NInd_Sel & "/" & UNb

        ' Index 0 is allocated but not used. Samples take indices 1 to UNb in header order.
        ReDim T_I_Sin.Indiv(0 To UNb)
        ReDim T_I_Sin.Ind0(0 To UNb)
        ReDim T_I_Sin.Ind1(0 To UNb)
        ReDim T_I_Sin.Ind2(0 To UNb)

        T_I_Sin.Ni = UNb
        T_I_Sin.Nti = UNb

        ' Starts with every sample selected. Ind1 and Indiv hold each sample's own position, and
        ' Ind0 holds its name.
        For N = 1 To UNb
            T_I_Sin.Ind0(N) = UName(N)
            T_I_Sin.Ind1(N) = N
            T_I_Sin.Ind2(N) = 1
            T_I_Sin.Indiv(N) = N
        Next N

        ' Saves this full selection as the copy that Retour_Select_Ind restores when a selection
        ' is cancelled.
        Copy_Sel_I(T_I_Sin_L, T_I_Sin)
        Repert2 = Repert1
        FichDis.Text = Fich1


        Fich_G = Mid$(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1)

        With Unit_Percent
            .Items.Clear()
            For I = 1 To UNb
                .Items.Add(I)
            Next I
            ' The Count check prevents SelectedIndex from being set on an empty list when the
            ' header has no sample columns.
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        With Allel_Percent
            .Items.Clear()
            For I = 1 To UNb
                .Items.Add(I)
            Next I
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With

        Set_OutputFile_Name()

        ' The option groups become usable only after a header has been read successfully.
        GB_CommonOpt.Enabled = True
        GB_Distr.Enabled = True
        GB_Wind.Enabled = True
        GB_Run.Enabled = True


    End Sub
    ''' <summary>
    ''' Init is cleared before the picker opens, so the dialog appears automatically only at the
    ''' first display and does not run again on later Shown events.
    ''' </summary>
    Private Sub VCF_Stats_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If (Init = True) Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs())
        End If
    End Sub

    Private Sub VCF_Stats_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Scales the inherited font by FTP and makes it bold. Top and Left then place the form in
        ' the corner of its container.
        Me.Font = New System.Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Top = 0
        Left = 0
        Init = True

        ' Selects the second and third entries of the two class-count lists. Calcul_ErrorS is then
        ' run with the starting ER value, so its results exist before the user edits the box.
        NB_Cl_Pl.SelectedIndex = 1
        NB_Cl_Dp.SelectedIndex = 2
        Calcul_ErrorS(Val(ER.Text))
    End Sub
    Private Sub Select_Ind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Select_Ind.Click


        NomFich = Fich1
        ' Annul is set to True before the selection form opens. Retour_Select_Ind restores the
        ' saved selection unless Annul has been cleared by the time it runs.
        Annul = True
        T_Appelant = "VCF_Stats"
        SelectionI.Show()

    End Sub
#Region "Control MaskBox"

    Private Sub Al_Nb_Elim_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Al_Nb_Elim.Enter
        Al_Nb_Elim.SelectionStart = 0
        Al_Nb_Elim.SelectionLength = Al_Nb_Elim.MaxLength
    End Sub

    ''' <summary>
    ''' Every KeyPress handler in this region follows the same pattern. Keys 48–57 ('0'–'9') and 8
    ''' (backspace) pass through. Any other key becomes code 0 and is marked Handled, so it is
    ''' dropped.
    ''' </summary>
    Private Sub Al_Nb_Elim_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Al_Nb_Elim.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter (13) runs the clamp check at once, and then Enter itself is dropped by the filter
        ' below.
        If KeyAscii = 13 Then
            Al_Nb_Elim_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            Al_Nb_Elim.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Val gives 0 for empty or non-numeric text, so a cleared box is treated as 0. Values above 20
    ''' are replaced by 20.
    ''' </summary>
    Private Sub Al_Nb_Elim_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Al_Nb_Elim.Validating
        If Val(Al_Nb_Elim.Text) < 0.0# Then

            Al_Nb_Elim.Text = 0
        End If
        If Val(Al_Nb_Elim.Text) > 20 Then

            Al_Nb_Elim.Text = 20
        End If
    End Sub

    Private Sub ER_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ER.Enter
        ER.SelectionStart = 0
        ER.SelectionLength = ER.MaxLength
    End Sub

    Private Sub ER_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ER.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            ER_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            ' Keys.Delete has the value 46, which is also the code for '.', so ER is the one box
            ' here that accepts a decimal point. A second point can still be typed, and Val reads
            ' only up to it.
            If KeyAscii <> CShort(Keys.Delete) Then
                If KeyAscii <> 8 Then
                    KeyAscii = 0
                End If
            End If
        End If
        If KeyAscii <> 0 Then
            ER.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Clamps ER to the range 0–0.5, for example 0.7 becomes 0.5, and then reruns Calcul_ErrorS.
    ''' This keeps derived values matched to the box after every validation, including one triggered
    ''' by Enter.
    ''' </summary>
    Private Sub ER_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ER.Validating
        If Val(ER.Text) < 0.0# Then

            ER.Text = 0.0#
        End If
        If Val(ER.Text) > 0.5 Then

            ER.Text = 0.5
        End If
        Calcul_ErrorS(Val(ER.Text))
    End Sub
    Private Sub High_Deep_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles High_Deep.Enter
        High_Deep.SelectionStart = 0
        High_Deep.SelectionLength = High_Deep.MaxLength
    End Sub

    ''' <summary>
    ''' Low_Deep and High_Deep filter keys the same way but have no Enter or Validating check, so
    ''' their values are never clamped here.
    ''' </summary>
    Private Sub High_Deep_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles High_Deep.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            High_Deep.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Low_Deep_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Low_Deep.Enter
        Low_Deep.SelectionStart = 0
        Low_Deep.SelectionLength = Low_Deep.MaxLength
    End Sub

    Private Sub Low_Deep_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Low_Deep.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            Low_Deep.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub V_FS_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_FS.Enter
        V_FS.SelectionStart = 0
        V_FS.SelectionLength = V_FS.MaxLength
    End Sub

    Private Sub V_FS_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_FS.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            V_FS_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            V_FS.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub V_FS_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_FS.Validating
        If Val(V_FS.Text) < 0.0# Then

            V_FS.Text = 0
        End If
        ' The test uses >=, so a value of exactly 400 is rewritten as 400 and nothing changes. The
        ' same applies to the limits of 100, 9 and 99 below.
        If Val(V_FS.Text) >= 400 Then

            V_FS.Text = 400
        End If
    End Sub

    Private Sub V_MQ_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_MQ.Enter
        V_MQ.SelectionStart = 0
        V_MQ.SelectionLength = V_MQ.MaxLength
    End Sub

    Private Sub V_MQ_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_MQ.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            V_MQ_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            V_MQ.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub V_MQ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_MQ.Validating
        If Val(V_MQ.Text) < 0.0# Then

            V_MQ.Text = 0
        End If
        If Val(V_MQ.Text) >= 100 Then

            V_MQ.Text = 100
        End If
    End Sub

    Private Sub V_SOR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_SOR.Enter
        V_SOR.SelectionStart = 0
        V_SOR.SelectionLength = V_SOR.MaxLength
    End Sub

    Private Sub V_SOR_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_SOR.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            V_SOR_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            V_SOR.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub V_SOR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_SOR.Validating
        If Val(V_SOR.Text) < 0.0# Then

            V_SOR.Text = 0
        End If
        If Val(V_SOR.Text) >= 9 Then

            V_SOR.Text = 9
        End If
    End Sub

    Private Sub V_QD_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_QD.Enter
        V_QD.SelectionStart = 0
        V_QD.SelectionLength = V_QD.MaxLength
    End Sub

    Private Sub V_QD_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_QD.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            V_QD_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            V_QD.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub V_QD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_QD.Validating
        If Val(V_QD.Text) < 0.0# Then

            V_QD.Text = 0
        End If
        If Val(V_QD.Text) >= 100 Then

            V_QD.Text = 100
        End If
    End Sub

    Private Sub W_Size_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles W_Size.Enter
        W_Size.SelectionStart = 0
        W_Size.SelectionLength = W_Size.MaxLength
    End Sub

    Private Sub W_Size_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles W_Size.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            W_Size_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            W_Size.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the window size at least 1 and the step below the size. With a size of 10 and a step
    ''' of 15, the step becomes 10 - 1 = 9. With a size of 1, the step becomes 0.
    ''' </summary>
    Private Sub W_Size_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles W_Size.Validating
        If Val(W_Size.Text) < 1.0# Then

            W_Size.Text = 1
        End If
        If Val(W_Step.Text) > Val(W_Size.Text) Then

            W_Step.Text = W_Size.Text - 1.0#
        End If
    End Sub


    Private Sub W_Step_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles W_Step.Enter
        W_Step.SelectionStart = 0
        W_Step.SelectionLength = W_Step.MaxLength
    End Sub

    Private Sub W_Step_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles W_Step.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            W_Step_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii <> 0 Then
            W_Step.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Bounds only the step's own range, 0 to 99. The check against the window size runs only when
    ''' W_Size is validated.
    ''' </summary>
    Private Sub W_Step_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles W_Step.Validating
        If Val(W_Step.Text) < 0.0# Then

            W_Step.Text = 0
        End If
        If Val(W_Step.Text) >= 99 Then
            W_Step.Text = 99
        End If
    End Sub
    
#End Region

End Class
