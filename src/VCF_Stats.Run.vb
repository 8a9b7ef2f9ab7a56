' Computes statistics over a tab-separated VCF variant file and writes them as text tables.
' Run_Procs_Click first checks the form options and derived thresholds, builds the log10-factorial
' table F and the weight table P, and opens every requested output file with its header: global
' statistics, sliding-window statistics and the per-chromosome depth and ploidy-ratio
' distributions. It then reads the input one record at a time, keeping only the selected
' accessions, and passes each site through the INFO, accession-count and allele filters. Surviving
' sites are added to per-chromosome records, per-accession totals, open windows and distribution
' classes, and these are flushed whenever the chromosome column changes. Final tables and the site
' counters are written at the end, and Option Compare Text makes every string test here, such as
' "All", "AD" or the chromosome prefixes, ignore case.
Option Compare Text

Imports RichTextBoxPrintCtrl
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math

Partial Friend Class VCF_Stats
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validation runs first and exits before any file is opened, so a rejected click leaves no
    ''' output. Then headers are written, the input is scanned, and reports are finished. Form-level
    ''' fields such as SI, SS, W, WS, F, P, S1 to S5 and L2 to L4 are shared with the helper
    ''' routines called below.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Run_Procs.Click

        ' Each of the four include boxes enables one family of chromosome names in the prefix
        ' tests of the read loop. With all four cleared, the run is refused.
        If Incl_Chloro.Checked = False And Incl_Mito.Checked = False And Incl_0.Checked = False And Incl_chr.Checked = False Then
            Title = "Procedure aborted !"
            Msg = "At least one include option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If

        ' Each of the three checkboxes enables one output: global tables, sliding windows, or
        ' distributions. At least one must be on, or the scan would produce nothing.
        If RG_Stats.Checked = False And RW_Stats.Checked = False And RD_Stats.Checked = False Then
            Title = "Procedure aborted !"
            Msg = "At least one procedure option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If

        ' Distribution mode needs at least one distribution kind, plus a class count for each kind
        ' that is chosen. SelectedItem of these lists is read later as either "All" or a number of
        ' classes.
        If RD_Stats.Checked = True Then

            If A_Depth_Distr.Checked = False And A_Ploidy_Distr.Checked = False Then
                Title = "Procedure aborted !"
                Msg = "At least one procedure must be checked for Distributions by CHR-Acc" & vbCrLf
                Msg = Msg & "Please, modify values..." & vbCrLf
                DgDef = MsgBoxStyle.Critical
                Response = MsgBox(Msg, DgDef, Title)
                Exit Sub
            End If

            ' SelectedIndex of -1 means nothing was picked. The later CInt of SelectedItem and the
            ' "All" test both depend on a selection existing.
            If A_Depth_Distr.Checked = True And NB_Cl_Dp.SelectedIndex = -1 Then
                Title = "Procedure aborted !"
                Msg = "Parameters error on 'Class distribution number'" & vbCrLf
                Msg = Msg & "No selected value !!!" & vbCrLf
                Msg = Msg & "Please, select a value..."
                DgDef = MsgBoxStyle.Critical
                Response = MsgBox(Msg, DgDef, Title)
                TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
                TELLAVEL_Main.PB1.Visible = False
                Exit Sub
            End If

            If A_Ploidy_Distr.Checked = True And NB_Cl_Pl.SelectedIndex = -1 Then
                Title = "Procedure aborted !"
                Msg = "Parameters error on 'Class distribution number'" & vbCrLf
                Msg = Msg & "No selected value !!!" & vbCrLf
                Msg = Msg & "Please, select a value..."
                DgDef = MsgBoxStyle.Critical
                Response = MsgBox(Msg, DgDef, Title)
                TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
                TELLAVEL_Main.PB1.Visible = False
                Exit Sub
            End If

        End If


        ' Clearing Err here means the Err.Number test after the read loop reflects only what
        ' happened during this run.
        Err.Clear()
        ' Set_OutputFile_Name is called three times in this handler: here before any output file
        ' is opened, again after the scan, and once more after the completion message.
        Set_OutputFile_Name()

        Dim Long_1 As Integer, Long_2 As Integer
        Dim ST1_loc() As String
        Dim Tot As Integer
        Dim AllNc() As Integer, I_Def(0) As Integer
        Dim Acc_Prof(,) As Integer, I_N_R1(,) As Integer, FD(,) As Integer
        Dim S_Tab2() As String
        Dim Xnum As Double
        Dim I_IntQual As Integer
        Dim B_Qual As Short                         ' val <= 25
        Dim S_ChrPrec As String
        Dim Tot_Dpth_Loc As Integer
        Dim I_Excl() As Integer
        Dim ST_Loc() As String
        Dim Q_Loc() As Long
        Dim L_i As Long
        Dim S_Loc() As String
        Dim L_j As Long
        Dim NNi As Integer
        Dim B_SiteExc As Boolean
        Dim L_Pos As Long, L_LastPD As Long, B_Recycl As Boolean
        Dim Den2 As Double, Hyp0 As Double, Hyp1 As Double, Hyp2 As Double
        Dim I_Dpth As Integer
        Dim I_Ind() As Integer
        Dim I_QualMax As Integer
        Dim I_NbChr As Short
        Dim L_Cpt As Long, L_Cpt1 As Long, L_Cpt2 As Long, L_Cpt3 As Long, L_Cpt6 As Long
        Dim L_Cpt8 As Long, L_Cpt9 As Long, L_Cpt10 As Long, L_Cpt11 As Long
        Dim I_Prf() As Integer
        Dim B_NbAll As Byte, NbAllel As Byte
        Dim L_Cpt5 As Long
        Dim I_NbW As Integer
        Dim I_NbI() As Integer
        Dim NF As Short
        Dim NN_D_CHR(0) As Integer, NN_D_CHR_Pl(0) As Integer
        Dim NoE1 As Integer, NoE2 As Integer, NoFichLog As Integer, NNP_Loc As Integer, NoE3 As Integer
        Dim I_Ordr() As Short
        Dim L_Deb As Long, L_Phase As Long
        Dim B_FSOk As Boolean, B_QOk As Boolean, B_MQOk As Boolean, B_QDOk As Boolean, B_SOROk As Boolean
        Dim P_NItot() As Integer
        Dim i_Prfndr As Short, i_ic1 As Short, I_Q As Short, i_ic3 As Short, i_ic0 As Short, i_ic2 As Short
        Dim I_DpthCl As Integer, I_QCl As Integer
        Dim L_Qual As Long
        Dim PR_Acc() As Single
        Dim S_CHRencours As String
        Dim A_Stat_CHR() As Stat_CHR
        ' One entry per selected accession, with index 0 left unused. It holds whole-file totals
        ' for the global report, and its names come from the UName/T_I_Sin selection below.
        Dim A_VCF_Ref(NInd_Sel) As Stat_Ind             ' Commun 2 Impression
        Dim B_ContraleFinition As Boolean
        Dim ss_Tab1() As String, S_LigneS() As String, S_STab() As String
        Dim TIME_Deb As DateTime, TIME_Fin As DateTime
        Dim s_ChampE As String
        Dim LOC_CHR_DEPTH(0) As CHR_Distrib
        Dim LOC_CHR_PLOIDY(0) As CHR_Distrib
        Dim W_Pos() As Wind_Pos
        Dim D_PloTelS As Double
        Dim L_SS As Long, L_SI As Long

        ' The start time is paired with TIME_Fin at the end to show the elapsed time in the
        ' completion message.
        TIME_Deb = TimeOfDay
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        ' B_SiteExc is False only with the all-alleles option. It decides whether the 3A/4A
        ' columns appear in the window header, which table layout the global per-accession report
        ' uses, and it is passed to Out_W.
        If M_All_All.Checked = True Then
            B_SiteExc = False
        Else
            B_SiteExc = True
        End If

        ' SI and SS are the accession-level depth bounds, with T_Si and T_Ss saying whether each
        ' is on. An empty box, an upper bound of 0, or SI >= SS (for example 20 and 10) all abort
        ' the run.
        B_ContraleFinition = True
        SI = 0 : SS = 0
        T_Si = CBox_Low_Deep.Checked
        T_Ss = CBox_High_Deep.Checked
        If T_Si = True Then
            If Low_Deep.Text = "" Then
                B_ContraleFinition = False
            Else
                SI = CInt(Low_Deep.Text)
            End If
        End If
        If T_Ss = True Then
            If High_Deep.Text = "" Then
                B_ContraleFinition = False
            Else
                SS = CInt(High_Deep.Text)
                If SS = 0 Then
                    B_ContraleFinition = False
                End If
            End If
        End If
        '
        If T_Si = True And T_Ss = True Then
            If SI >= SS Then
                B_ContraleFinition = False
            End If
        End If

        If B_ContraleFinition = False Then
            Title = "Procedure aborted !"
            Msg = "Parameters error on 'Depth Filters" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
            TELLAVEL_Main.PB1.Visible = False
            Exit Sub
        End If

        ' With no upper bound, SS falls back to 1000. SS also sets the length of the F and P
        ' tables, and Redim_Fact may enlarge it later in steps of 100.
        If SS = 0 Then
            SS = 1000
        End If
        ReDim F(SS)
        ReDim P(SS)

        F(0) = 0 : P(0) = 0
        ' D_FreqAlli is a fixed coefficient used only to build P. The variable is reused further
        ' down to hold parsed QD, FS, SOR and MQ values, after P is already complete.
        Dim D_FreqAlli As Double = 0.10526315789473684

        ' F(n) accumulates log10 of each integer, so F(n) = log10(n!): F(3) = log10 1 + log10 2 +
        ' log10 3 = log10 6, about 0.778. P(n) = 1 - 1/(c*(n-1)+1) gives P(1) = 0 and rises toward
        ' 1 as n grows, and P(depth) is added as a weight in the window likelihood counts.
        For L_i = 1 To SS
            F(L_i) = F(L_i - 1) + Log10(L_i)
            P(L_i) = 1 - 1 / (D_FreqAlli * (L_i - 1) + 1)
        Next

        ' CInt converts the text boxes to whole numbers. AF is read here but not used further
        ' down, while FS, MQ, QD and SOR are the INFO thresholds, each applied only when its
        ' filter box is checked.
        AF = CInt(Al_Nb_Elim.Text)
        FS = CInt(V_FS.Text)
        MQ = CInt(V_MQ.Text)
        QD = CInt(V_QD.Text)
        SOR = CInt(V_SOR.Text)

        ' I_NbW is still 0 at this point, so this gives one window slot. Window mode re-sizes
        ' W_Pos once the window count is known.
        ReDim W_Pos(I_NbW)

        ' Ni_M is compared with the number of accessions that have reads at a site. Ni_MAll is
        ' compared with the number of accessions carrying a given allele.
        Ni_M = Unit_Percent.SelectedItem
        Ni_MAll = Allel_Percent.SelectedItem

        ' The log is opened in Append mode, so entries from earlier runs are kept. It receives a
        ' copy of each output header and is closed before the scan starts.
        NoFichLog = FreeFile()
        FileOpen(NoFichLog, Repert1 + "\" + FichLog, OpenMode.Append)
        '
        '--------------------------------------------------------------------------------------------------
        '  éditions de tous les fichiers possibles
        '--------------------------------------------------------------------------------------------------

        If RG_Stats.Checked = True Then
            '
            For L_i = 1 To NInd_Sel
                ' Per-accession histograms are sized to their fixed class counts: allele-number
                ' classes 0..4, depth classes 0..201 (step 5) and 0..101 (step 50), and quality
                ' classes 0..20.
                ReDim A_VCF_Ref(L_i).EffPL(4)
                ReDim A_VCF_Ref(L_i).EffDp.EffProf5(201)
                ReDim A_VCF_Ref(L_i).EffDp.EffProf50(101)
                ReDim A_VCF_Ref(L_i).EffDp.EffQual(20)
            Next
            '
            L_j = 0
            ' The selected individuals are compacted into 1..NInd_Sel in file order. For example,
            ' with UNb = 4 and Ind2 = 1,0,1,1, entries 1..3 get names 1, 3 and 4. The read loop
            ' keeps sample columns in the same order.
            For L_i = 1 To UNb
                If T_I_Sin.Ind2(L_i) = 1 Then
                    L_j = L_j + 1
                    A_VCF_Ref(L_j).Ind = UName(L_i)
                End If
            Next


            ' The global statistics file stays open during the whole scan and is written only
            ' after it, then closed at the end of the global report.
            NoE1 = FreeFile()
            FileOpen(NoE1, Repert2 + "\" + Fich_G, OpenMode.Output)
            '
            s_ChampE = ""
            ' Analyse_Global_Conditions fills s_ChampE with the analysis description. The same
            ' text goes to the output file and, behind a 50-dash rule, to the log.
            Analyse_Global_Conditions(s_ChampE, "Global Statistics", Fich_G)
            Print(NoE1, s_ChampE)                ' // 23/09/2017
            '
            s_ChampE = StrDup(50, "-") + vbCrLf + s_ChampE
            Print(NoFichLog, s_ChampE)      ' //23/09/2017
        End If

        If RW_Stats.Checked = True Then
            '
            If W_KB.Checked = True Then
                ' W is the window length, in bases in KB mode (size times 1000) or in valid sites
                ' otherwise. WS is the distance between window starts: with size 100 KB and step
                ' 25, W = 100000, WS = 75000 and consecutive windows overlap by 25000.
                W = CInt(W_Size.Text) * 1000
                WS = W * (100 - CInt(W_Step.Text)) / 100
            Else
                W = CInt(W_Size.Text)
                WS = W * (100 - CInt(W_Step.Text)) / 100
            End If

            ' I_NbW + 1 windows can be open at once, about W/WS rounded up. With W/WS = 1.333,
            ' adding 0.49 gives 1.823, which rounds to 2, so I_NbW = 1 and there are two slots.
            ' With a step of 0, WS = W and a single slot remains.
            I_NbW = Math.Round(W / WS + 0.49, 0) - 1
            ReDim W_Pos(I_NbW)

            ' The window file stays open across the scan. Out_W appends a line for each finished
            ' window, and the site counters are added just before the file is closed.
            NoE3 = FreeFile()
            FileOpen(NoE3, Repert3 + "\" + Fich_W, OpenMode.Output)
            '
            s_ChampE = ""
            Analyse_Global_Conditions(s_ChampE, "Window Statistics", Fich_W)
            Analyse_Detailled_Conditions(s_ChampE)
            Print(NoE3, s_ChampE)                ' // 23/09/2017
            '
            s_ChampE = StrDup(50, "-") + vbCrLf + s_ChampE
            Print(NoFichLog, s_ChampE)      ' //23/09/2017
            '
            s_ChampE = "## " & vbCrLf & "## !!! Sites counts are at end of file !!!" & vbCrLf & "## " & vbCrLf
            Print(NoE3, s_ChampE)
            '
            s_ChampE = "## Values by accession on window size of: " & W & " with an overlap of: " & W - WS & vbCrLf
            s_ChampE = s_ChampE & "## Sites = Sites number in the current window " & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbCrLf
            s_ChampE = s_ChampE & "## ED = Excluded data" & vbCrLf
            s_ChampE = s_ChampE & "## NB = Valid data" & vbCrLf
            s_ChampE = s_ChampE & "## DP = Mean depth value" & vbCrLf
            s_ChampE = s_ChampE & "## Ploidy ratio values:" & vbCrLf
            s_ChampE = s_ChampE & "## A = number of sites 0.5 <= PR < " & S1 & vbCrLf
            s_ChampE = s_ChampE & "## B = number of sites " & S1 & " <= PR < " & S2 & vbCrLf
            s_ChampE = s_ChampE & "## C = number of sites " & S2 & " <= PR < " & S3 & vbCrLf
            s_ChampE = s_ChampE & "## D = number of sites " & S3 & " <= PR < " & S4 & vbCrLf
            s_ChampE = s_ChampE & "## E = number of sites " & S4 & " <= PR < " & S5 & vbCrLf
            s_ChampE = s_ChampE & "## F = number of sites " & S5 & " <= PR <= 1" & vbCrLf
            s_ChampE = s_ChampE & "## (H1 = F = number of sites " & S5 & " <= PR <= 1" & vbCrLf
            s_ChampE = s_ChampE & "## (H2 = A = number of sites 0.5 <= PR < " & S1 & vbCrLf
            s_ChampE = s_ChampE & "## (H3 = B + C = number of sites " & S1 & " <= PR < " & S3 & vbCrLf
            s_ChampE = s_ChampE & "## (H4 = D + E = number of sites " & S3 & " <= PR < " & S5 & vbCrLf

            s_ChampE = s_ChampE & "## PL = Estimate ploidy" & vbCrLf

            s_ChampE = s_ChampE & "## alleles counts values:" & vbCrLf
            s_ChampE = s_ChampE & "## 1A = Mono allelic sites" & vbCrLf
            s_ChampE = s_ChampE & "## 2A = Di allelic sites" & vbCrLf

            ' The 3A/4A legend lines and columns appear only when multi-allelic accessions are
            ' kept, which keeps the header in step with what Out_W writes under the same flag.
            If B_SiteExc = False Then
                s_ChampE = s_ChampE & "## 3A = Tetra allelic sites" & vbCrLf
                s_ChampE = s_ChampE & "## 4A = Tetra allelic sites" & vbCrLf
            End If

            s_ChampE = s_ChampE & "## Ploidy ratio likelihood:" & vbCrLf
            s_ChampE = s_ChampE & "## NbLH = number of likelihood calculated" & vbCrLf

            s_ChampE = s_ChampE & "## LH1  = number of homozygous sites (PR >= " & S5 & ")" & vbCrLf
            s_ChampE = s_ChampE & "## LH2  = number of sites where likelihood for diploid hypothesis is grater" & vbCrLf
            s_ChampE = s_ChampE & "## LH3  = number of sites where likelihood for triploid hypothesis is grater" & vbCrLf
            s_ChampE = s_ChampE & "## LH4  = number of sites where likelihood for tetraploid hypothesis is grater" & vbCrLf
            s_ChampE = s_ChampE & "## WS   = Sum of weights" & vbCrLf
            s_ChampE = s_ChampE & "## LPL  = Likelihood Estimate ploidy" & vbCrLf
            Print(NoE3, s_ChampE)
            '
            s_ChampE = "# NChr" & vbTab & "CHR" & vbTab & "From" & vbTab & "To" & vbTab & "Sites"
            For L_i = 1 To NInd_Sel
                s_ChampE = s_ChampE & vbTab & NIind_Name(L_i) & "-MD" & vbTab & NIind_Name(L_i) & "-ED" & vbTab & NIind_Name(L_i) & "-NB" & vbTab & NIind_Name(L_i) & "-DP"
                s_ChampE = s_ChampE & vbTab & NIind_Name(L_i) & "-A" & vbTab & NIind_Name(L_i) & "-B" & vbTab & NIind_Name(L_i) & "-C" & vbTab & NIind_Name(L_i) & "-D" _
                           & vbTab & NIind_Name(L_i) & "-E" & vbTab & NIind_Name(L_i) & "-F" & vbTab & NIind_Name(L_i) & "-PL"
                s_ChampE = s_ChampE & vbTab & NIind_Name(L_i) & "-1A" & vbTab & NIind_Name(L_i) & "-2A"
                If B_SiteExc = False Then
                    s_ChampE = s_ChampE & vbTab & NIind_Name(L_i) & "-3A" & vbTab & NIind_Name(L_i) & "-4A"
                End If
                s_ChampE = s_ChampE & vbTab & NIind_Name(L_i) & "-NbLH" & vbTab & NIind_Name(L_i) & "-LH1" & vbTab & NIind_Name(L_i) & "-LH2" & vbTab & NIind_Name(L_i) & "-LH3" _
                           & vbTab & NIind_Name(L_i) & "-LH4" & vbTab & NIind_Name(L_i) & "-WS" & vbTab & NIind_Name(L_i) & "-LPL"
            Next
            s_ChampE = s_ChampE & vbCrLf
            Print(NoE3, s_ChampE)

            s_ChampE = "# NChr" & vbTab & "CHR" & vbTab & "From" & vbTab & "To" & vbTab & "Sites"
            For L_i = 1 To NInd_Sel
                s_ChampE = s_ChampE & vbTab & "MD-" & NIind_Name(L_i) & vbTab & "ED-" & NIind_Name(L_i) & vbTab & "NB-" & NIind_Name(L_i) & vbTab & "DP-" & NIind_Name(L_i)
                s_ChampE = s_ChampE & vbTab & "A-" & NIind_Name(L_i) & vbTab & "B-" & NIind_Name(L_i) & vbTab & "C-" & NIind_Name(L_i) & vbTab & "D-" & NIind_Name(L_i) _
                           & vbTab & "E-" & NIind_Name(L_i) & vbTab & "F-" & NIind_Name(L_i) & vbTab & "PL-" & NIind_Name(L_i)
                s_ChampE = s_ChampE & vbTab & "1A-" & NIind_Name(L_i) & vbTab & "2A-" & NIind_Name(L_i)
                If B_SiteExc = False Then
                    s_ChampE = s_ChampE & vbTab & "3A-" & NIind_Name(L_i) & vbTab & "4A-" & NIind_Name(L_i)
                End If
                s_ChampE = s_ChampE & vbTab & "NbLH-" & NIind_Name(L_i) & vbTab & "LH1-" & NIind_Name(L_i) & vbTab & "LH2-" & NIind_Name(L_i) & vbTab & "LH3-" & NIind_Name(L_i) _
                           & vbTab & "LH4-" & NIind_Name(L_i) & vbTab & "WS-" & NIind_Name(L_i) & vbTab & "LPL-" & NIind_Name(L_i)
            Next
            s_ChampE = s_ChampE & vbCrLf
            Print(NoE3, s_ChampE)
        End If

        '--------------------------------------
        '  Distribution de profondeur
        '--------------------------------------
        '
        If RD_Stats.Checked = True Then
            '
            If A_Depth_Distr.Checked = True Then
                ' "All" creates five depth distributions, with 5, 10, 20, 25 and 50 classes. Any
                ' other item gives a single distribution using the chosen count.
                If NB_Cl_Dp.SelectedItem = "All" Then
                    NB_Distr_Dp = 4
                Else
                    NB_Distr_Dp = 0
                End If

                ' L_SI and L_SS are the depth range the classes must cover: the active filter
                ' bounds, or 0 and 1000 when a filter is off.
                If T_Si = True Then
                    L_SI = SI
                Else
                    L_SI = 0
                End If
                If T_Ss = True Then
                    L_SS = SS
                Else
                    L_SS = 1000
                End If

                ReDim NN_D_CHR(NB_Distr_Dp)
                ReDim LOC_CHR_DEPTH(NB_Distr_Dp)

                If NB_Distr_Dp = 0 Then
                    LOC_CHR_DEPTH(0).NB_Cl = NB_Cl_Dp.SelectedItem
                Else
                    LOC_CHR_DEPTH(0).NB_Cl = 5
                    LOC_CHR_DEPTH(1).NB_Cl = 10
                    LOC_CHR_DEPTH(2).NB_Cl = 20
                    LOC_CHR_DEPTH(3).NB_Cl = 25
                    LOC_CHR_DEPTH(4).NB_Cl = 50
                End If

                ' For each distribution, VMin is rounded down to a multiple of 10 and L_SS up to
                ' one. Pl_Step is then the smallest multiple of 5 for which VMin + NB_Cl*Pl_Step
                ' reaches L_SS. If VMin ends up positive but no larger than one step, it is reset
                ' to 0 and the step is computed again.
                For NNi = 0 To NB_Distr_Dp
                    With LOC_CHR_DEPTH(NNi)
                        If L_SI <> 0 Then
                            L_i = Int(L_SI / 10)
                            .VMin = L_i * 10
                        End If
                        If L_SS <> 1000 Then
                            L_i = Int(L_SS / 10)
                            If (L_i * 10) >= L_SS Then
                                L_SS = L_i * 10
                            Else
                                L_SS = (L_i + 1) * 10
                            End If
                        End If
                        ' Example with SI = 23, SS = 487 and 10 classes: VMin = 20 and L_SS = 490.
                        ' The first pass tries 9 and then 10, giving step 50 and VMax 520. Since
                        ' 20 <= 50, VMin becomes 0, and the second pass gives step 50 and VMax
                        ' 500.
                        Do
                            L_i = Int((L_SS - .VMin) / (.NB_Cl))
                            L_i = Int(L_i / 5)
                            Do
                                If (.VMin + (L_i * 5 * .NB_Cl)) >= L_SS Then Exit Do
                                L_i = L_i + 1
                            Loop
                            .VMax = .VMin + (L_i * 5 * .NB_Cl)
                            .Pl_Step = L_i * 5

                            If .VMin > 0 And .VMin <= .Pl_Step Then
                                .VMin = 0
                            Else
                                Exit Do
                            End If
                        Loop
                    End With
                Next
                '
                For NNi = 0 To NB_Distr_Dp
                    ' Each distribution gets its own file, numbered from N_D0 with three digits:
                    ' N_D0 = 7 and NNi = 2 give "-009.txt". These files stay open until the
                    ' end-of-run block closes them.
                    NN_D_CHR(NNi) = FreeFile()
                    Fich_D0 = "Stats-DistrDepth-" & NFich & "-" & Format(N_D0 + NNi, "000") & ".txt"
                    FileOpen(NN_D_CHR(NNi), Repert3 + "\" + Fich_D0, OpenMode.Output)

                    s_ChampE = ""
                    Analyse_Global_Conditions(s_ChampE, "Depth distribution by Chromosome and Accession", Fich_D0)

                    With LOC_CHR_DEPTH(NNi)

                        s_ChampE = s_ChampE & "## Analysis conditions for Depth distribution:" & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Class number:" & vbTab & CStr(.NB_Cl) & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Minimum Value=" & vbTab & .VMin & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Step:" & vbTab & .Pl_Step & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Maximum Value=" & vbTab & .VMax & vbCrLf
                        Print(NN_D_CHR(NNi), s_ChampE)
                        s_ChampE = StrDup(50, "-") + vbCrLf + s_ChampE
                        Print(NoFichLog, s_ChampE)

                        s_ChampE = "##" & vbCrLf & "## !!! sites counts are at end of file !!!" & vbCrLf & "##" & vbCrLf
                        Print(NN_D_CHR(NNi), s_ChampE)

                        s_ChampE = "## Depth distribution by Chromosome/Accession" & vbCrLf
                        s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbCrLf & "Sum = Total depth" & vbCrLf
                        s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "Sum"
                        ' The class labels are the upper bounds VMin + k*Pl_Step, followed by an
                        ' open last class. With VMin 0, step 50 and 10 classes: <50 ... <500 then
                        ' >=500, which is 11 columns matching Nb(0..NB_Cl).
                        For L_i = 1 To .NB_Cl
                            s_ChampE = s_ChampE & vbTab & "<" & (.VMin + L_i * .Pl_Step)
                        Next
                        s_ChampE = s_ChampE & vbTab & ">=" & (.VMin + .NB_Cl * .Pl_Step) & vbCrLf
                        Print(NN_D_CHR(NNi), s_ChampE)

                    End With
                Next
            End If

            '--------------------------------------
            '  Distribution PR
            '--------------------------------------

            If A_Ploidy_Distr.Checked = True Then
                ' Ploidy-ratio classes split the interval from 0.5 to 1 into NB_Cl equal steps, so
                ' each step is 0.5/NB_Cl (for example 20 classes of 0.025).
                If NB_Cl_Pl.SelectedItem = "All" Then
                    NB_Distr_Pl = 4
                Else
                    NB_Distr_Pl = 0
                End If

                ReDim NN_D_CHR_Pl(NB_Distr_Pl)
                ReDim LOC_CHR_PLOIDY(NB_Distr_Pl)

                If NB_Distr_Pl = 4 Then 'All Distributions
                    LOC_CHR_PLOIDY(0).NB_Cl = 5 : LOC_CHR_PLOIDY(0).Pl_Step = 0.1
                    LOC_CHR_PLOIDY(1).NB_Cl = 10 : LOC_CHR_PLOIDY(1).Pl_Step = 0.05
                    LOC_CHR_PLOIDY(2).NB_Cl = 20 : LOC_CHR_PLOIDY(2).Pl_Step = 0.025
                    LOC_CHR_PLOIDY(3).NB_Cl = 25 : LOC_CHR_PLOIDY(3).Pl_Step = 0.02
                    LOC_CHR_PLOIDY(4).NB_Cl = 50 : LOC_CHR_PLOIDY(4).Pl_Step = 0.01
                Else 'Only one distributions
                    NB_Distr_Pl = 0
                    ReDim LOC_CHR_PLOIDY(NB_Distr_Pl)
                    With LOC_CHR_PLOIDY(NB_Distr_Pl)

                        ' CInt turns the selected item into a class count. Only the five listed
                        ' counts set a class layout.
                        Select Case CInt(NB_Cl_Pl.SelectedItem)
                            Case 5
                                .NB_Cl = 5 : .Pl_Step = 0.1
                            Case 10
                                .NB_Cl = 10 : .Pl_Step = 0.05
                            Case 20
                                .NB_Cl = 20 : .Pl_Step = 0.025
                            Case 25
                                .NB_Cl = 25 : .Pl_Step = 0.02
                            Case 50
                                .NB_Cl = 50 : .Pl_Step = 0.01
                        End Select
                    End With
                End If

                For NNi = 0 To NB_Distr_Pl
                    NN_D_CHR_Pl(NNi) = FreeFile()
                    ' Ploidy-ratio files are numbered from N_D1 in the same way as the depth
                    ' files.
                    Fich_D1 = "Stats-DistrPloidy-" & NFich & "-" & Format(N_D1 + NNi, "000") & ".txt"
                    FileOpen(NN_D_CHR_Pl(NNi), Repert3 + "\" + Fich_D1, OpenMode.Output)

                    s_ChampE = ""
                    Analyse_Global_Conditions(s_ChampE, "Ploidy ratio distribution by Chromosome and Accession", Fich_D1)

                    With LOC_CHR_PLOIDY(NNi)

                        s_ChampE = s_ChampE & "## Analysis conditions of Ploidy ratio distribution:" & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Class number: " & vbTab & CStr(.NB_Cl) & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Minimum Value= " & vbTab & "0.5" & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Step: " & vbTab & .Pl_Step & vbCrLf
                        s_ChampE = s_ChampE & "##" & vbTab & "Maximum Value= " & vbTab & "1.0" & vbCrLf

                        Print(NN_D_CHR_Pl(NNi), s_ChampE)

                        s_ChampE = StrDup(50, "-") + vbCrLf + s_ChampE
                        Print(NoFichLog, s_ChampE)

                        s_ChampE = "##" & vbCrLf & "## !!! sites counts are at end of file !!!" & vbCrLf & "##" & vbCrLf
                        Print(NN_D_CHR_Pl(NNi), s_ChampE)

                        s_ChampE = "## Ploidy ratio distribution by Chromosome/Accession" & vbCrLf
                        s_ChampE = s_ChampE & "## MD = Missing data number" & vbTab & "ED = Excluded data number" & vbTab & "NB = Valid data" & vbCrLf
                        s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB"
                        ' Labels are 0.5 + k*step with three decimals. Five classes give <0.600 to
                        ' <1.000, then =1.000 for a ratio of exactly 1, which is six columns
                        ' matching Nb(0..NB_Cl).
                        For L_i = 1 To .NB_Cl
                            s_ChampE = s_ChampE & vbTab & "<" & Format(0.5 + (L_i * .Pl_Step), "0.000")
                        Next
                        s_ChampE = s_ChampE & vbTab & "=1.000"
                        s_ChampE = s_ChampE & vbCrLf
                        Print(NN_D_CHR_Pl(NNi), s_ChampE)

                    End With
                Next

            End If
        End If

        ' The log only receives the copies of the headers, so it is closed before the long scan.
        FileClose(NoFichLog)

        ' L_Cpt1 counts data lines and L_Cpt11 counts lines dropped by the include options. L_Cpt
        ' counts valid sites and L_Cpt2 counts excluded sites, split into L_Cpt3, L_Cpt9, L_Cpt6,
        ' L_Cpt8 and L_Cpt10. Every increment of L_Cpt2 is paired with exactly one of these five,
        ' so L_Cpt1 = L_Cpt11 + L_Cpt2 + L_Cpt.
        L_Cpt1 = 0 : L_Cpt = 0
        L_Cpt2 = 0 : L_Cpt11 = 0 : L_Cpt3 = 0
        L_Cpt9 = 0 : L_Cpt6 = 0 : L_Cpt8 = 0 : L_Cpt10 = 0

        ' NF = -1 and an empty S_ChrPrec mean no chromosome has started yet. The first data line
        ' therefore opens chromosome 0 without flushing anything.
        ReDim A_Stat_CHR(0)
        '
        S_ChrPrec = ""
        I_NbChr = 0
        NF = -1

        NoE2 = FreeFile()
        FileOpen(NoE2, Repert1 + "\" + Fich1, OpenMode.Input)


        ' Each input line is one VCF record. Lines starting with "#" are meta or header lines and
        ' are skipped before they are counted.
        While Not EOF(1)
            s_ChampE = LineInput(1)

            If Strings.Left(s_ChampE, 1) = "#" Then GoTo Pas_Enr
            L_Cpt1 = L_Cpt1 + 1

            ' The include options test the start of the whole line, that is, the chromosome name.
            ' The "CHR" test runs first, so with Incl_chr cleared a name like chrUn_random is
            ' dropped whatever Incl_0 says.
            If Incl_chr.Checked = False Then
                If UCase(Strings.Left(s_ChampE, 3)) = "CHR" Then
                    L_Cpt11 = L_Cpt11 + 1
                    GoTo Pas_Enr
                End If
            End If
            '
            If Incl_Chloro.Checked = False Then
                If UCase(Strings.Left(s_ChampE, 6)) = "CHLORO" Then
                    L_Cpt11 = L_Cpt11 + 1
                    GoTo Pas_Enr
                End If
            End If
            If Incl_Mito.Checked = False Then
                If UCase(Strings.Left(s_ChampE, 4)) = "MITO" Then
                    L_Cpt11 = L_Cpt11 + 1
                    GoTo Pas_Enr
                End If
            End If
            If Incl_0.Checked = False Then
                If UCase(Strings.Left(s_ChampE, 12)) = "CHRUN_RANDOM" Then
                    L_Cpt11 = L_Cpt11 + 1
                    GoTo Pas_Enr
                End If
            End If
            '
            ss_Tab1 = Split(s_ChampE, vbTab)

            ' The first INFO key that starts with QD, FS or SOR, and the first key that starts
            ' with "MQ=", are located. The equals sign keeps MQ from matching keys such as
            ' MQRankSum. Each B_..Ok flag, once set by any line, makes the matching histogram
            ' table appear in the global report.
            S_Loc = Split(ss_Tab1(7), ";")

            i_ic0 = -1 : i_ic1 = -1 : i_ic2 = -1 : i_ic3 = -1

            For L_i = 0 To UBound(S_Loc)
                If Strings.Left(S_Loc(L_i), 2) = "QD" Then
                    i_ic0 = L_i
                    B_QDOk = True
                    Exit For
                End If
            Next
            For L_i = 0 To UBound(S_Loc)
                If Strings.Left(S_Loc(L_i), 2) = "FS" Then
                    i_ic1 = L_i
                    B_FSOk = True
                    Exit For
                End If
            Next
            For L_i = 0 To UBound(S_Loc)
                If Strings.Left(S_Loc(L_i), 3) = "SOR" Then
                    i_ic2 = L_i
                    B_SOROk = True
                    Exit For
                End If
            Next
            For L_i = 0 To UBound(S_Loc)
                If Strings.Left(S_Loc(L_i), 3) = "MQ=" Then
                    i_ic3 = L_i
                    B_MQOk = True
                    Exit For
                End If
            Next

            ' The position of AD in the FORMAT column decides where allele read counts are read in
            ' every sample column of this line.
            ST_Loc = Split(ss_Tab1(8), ":")

            i_Prfndr = -1
            If UBound(ST_Loc) = 0 Then
                If ST_Loc(0) = "AD" Then
                    i_Prfndr = 0
                End If
            Else
                For L_i = 0 To UBound(ST_Loc)
                    If ST_Loc(L_i) = "AD" Then
                        i_Prfndr = L_i
                        Exit For
                    End If
                Next
            End If
            ' A record without AD is excluded before the chromosome logic runs. It is therefore
            ' not counted in NbPos, and a chromosome whose records all lack AD gets no entry in
            ' A_Stat_CHR.
            If i_Prfndr = -1 Then
                L_Cpt2 = L_Cpt2 + 1
                L_Cpt3 = L_Cpt3 + 1

                GoTo Pas_Enr                    ' Pas le champ AD
            End If

            ' GQ is optional. I_Q stays -1 when it is absent, and per-accession quality then stays
            ' 0. B_QOk, once set, enables the quality tables.
            I_Q = -1
            For L_i = 0 To UBound(ST_Loc)
                If ST_Loc(L_i) = "GQ" Then
                    I_Q = L_i
                    B_QOk = True
                    Exit For
                End If
            Next

            S_CHRencours = ss_Tab1(3)

            ' NbAllel is the number of alternate alleles plus 2. For example "T" gives 2 and "T,G"
            ' gives 3. It sizes the per-allele columns of Acc_Prof and FD for this site.
            S_Tab2 = Split(ss_Tab1(4), ",")                'Determine NbAllel
            NbAllel = UBound(S_Tab2) + 2
            ' The record is rebuilt with columns 0..8 followed by the selected samples only. After
            ' the re-split, column L_i + 8 is the L_i-th selected accession, which is what the
            ' later per-accession loops rely on.
            ReDim S_LigneS(8 + NInd_Sel)

            For L_i = 0 To 8
                S_LigneS(L_i) = ss_Tab1(L_i)
            Next

            NNi = 9                                 'Compteur Entete
            NNP_Loc = 0 : Tot_Dpth_Loc = 0

            For L_i = 1 To UNb
                If T_I_Sin.Ind2(L_i) = 1 Then

                    S_LigneS(NNi) = ss_Tab1(L_i + 8)                 ' Champ SampleX
                    NNi = NNi + 1

                    S_STab = Split(ss_Tab1(L_i + 8), ":")        ' Découpage du X par Champ

                    '---------------------------------------------------------
                    '       Calcul de profondeur par Accesion
                    '---------------------------------------------------------
                    If i_Prfndr <= UBound(S_STab) Then
                        ST1_loc = Split(S_STab(i_Prfndr), ",")
                        If ST1_loc(0) = "." Then Continue For
                        Tot = 0
                        For L_j = 0 To UBound(ST1_loc)
                            If Len(ST1_loc(L_j)) > 0 Then
                                Tot = Tot + CInt(ST1_loc(L_j))
                            End If
                        Next

                        If Tot <> 0 Then
                            NNP_Loc = NNP_Loc + 1                  ' Nbr d'accessions avec reads
                            Tot_Dpth_Loc = Tot_Dpth_Loc + Tot          '// Profondeur totale
                        End If

                    End If
                    '------------------------------------------------------
                End If

            Next

            ' INFO in the rebuilt record becomes a short summary such as "NS=2;DP=27". S_Loc still
            ' holds the original INFO keys, and the filters below read from it.
            S_LigneS(7) = "NS=" & CStr(NNP_Loc) & ";DP=" & CStr(Tot_Dpth_Loc)
            s_ChampE = Join(S_LigneS, vbTab)

            ss_Tab1 = Split(s_ChampE, vbTab)

            ' L_Deb holds the current position. It is used for window placement and is converted
            ' with CInt, so positions must fit an Integer.
            L_Deb = CInt(ss_Tab1(1))
            '
            If S_ChrPrec <> ss_Tab1(0) Then
                If S_ChrPrec <> "" Then

                    ' Still-active windows of the finished chromosome are written in order of
                    ' start. Each pass picks, among active windows starting at or before L_Deb,
                    ' the one with the smallest PD, writes it with Out_W and deactivates it, and
                    ' moves L_Deb to its end. The loop stops when nothing qualifies.
                    If RW_Stats.Checked = True Then                 ' ce passage pour drainer les compteurs CHR actifs
                        L_i = -1

                        For L_j = 0 To I_NbW
                            If W_Pos(L_j).Active = True Then
                                L_Deb = W_Pos(L_j).PF
                                L_i = L_j
                                Exit For
                            End If
                        Next

                        If L_i <> -1 Then
                            Do
                                L_i = -1

                                For L_j = 0 To I_NbW
                                    If W_Pos(L_j).Active = True Then
                                        If W_Pos(L_j).PD <= L_Deb Then
                                            L_i = L_j
                                            L_Deb = W_Pos(L_j).PD
                                        End If
                                    End If
                                Next

                                If L_i <> -1 Then
                                    Call Out_W(NoE3, NF, S_ChrPrec, W_Pos(L_i), B_SiteExc)             ' Edition du tableau W d'attente
                                    W_Pos(L_i).Active = False              ' 1/03/2018
                                    L_Deb = W_Pos(L_i).PF
                                End If
                            Loop Until L_i = -1
                        End If
                    End If


                    ' The finished chromosome's distribution rows are written now, using its NF,
                    ' because the LOC_ arrays are reset for the new chromosome just below.
                    If RD_Stats.Checked = True Then
                        If A_Depth_Distr.Checked = True Then
                            For NNi = 0 To NB_Distr_Dp
                                Out_Depth_D(NN_D_CHR(NNi), NF, LOC_CHR_DEPTH(NNi))
                            Next
                        End If
                        '
                        If A_Ploidy_Distr.Checked = True Then
                            For NNi = 0 To NB_Distr_Pl
                                Out_Ploid_D(NN_D_CHR_Pl(NNi), NF, LOC_CHR_PLOIDY(NNi))
                            Next
                        End If
                    End If
                End If
                ' NF is the 0-based index of the new chromosome. ReDim Preserve grows A_Stat_CHR
                ' while keeping earlier chromosomes, and L_Cpt5 restarts the valid-site index used
                ' by SNP windows.
                I_NbChr = I_NbChr + 1

                NF = I_NbChr - 1

                L_Cpt5 = 0
                ReDim Preserve A_Stat_CHR(I_NbChr - 1)
                A_Stat_CHR(NF).CHR = ss_Tab1(0)
                ' EffPL is indexed by the number of alleles retained at a site (0..5), EffPLInd by
                ' an accession's allele number (0..4), EffQ by QUAL class (0..25), and EffPosInd
                ' by the number of accessions with reads (0..NInd_Sel).
                ReDim A_Stat_CHR(NF).EffPL(5)
                ReDim A_Stat_CHR(NF).EffPLInd(4)
                ReDim A_Stat_CHR(NF).EffQ(25)

                ReDim A_Stat_CHR(NF).EffPosInd(NInd_Sel)

                ' The 10^10 start values ensure the first real position or quality replaces them.
                ' A MinQ still at this value together with MaxQ 0 is printed as "-" in the
                ' chromosome table.
                A_Stat_CHR(NF).MinPos = 10000000000
                A_Stat_CHR(NF).MinQ = 10000000000

                With A_Stat_CHR(NF)
                    ReDim .EffDp.EffProf5(201)
                    ReDim .EffDp.EffProf50(101)
                    ReDim .EffDp.EffQual(20)

                    ReDim .EffDp.EffQD(20)
                    ReDim .EffDp.EffFS(10)
                    ReDim .EffDp.EffSOR(9)
                    ReDim .EffDp.EffMQ(10)

                End With

                S_ChrPrec = ss_Tab1(0)

                ' KB mode aligns the first window to a multiple of W at or below the first
                ' position. For W = 100000, position 250000 gives L_Phase 3, then 2, so the
                ' windows are [200000, 300000) and [275000, 375000) with WS = 75000, and L_LastPD
                ' keeps the last start.
                If RW_Stats.Checked = True Then

                    L_Deb = CInt(ss_Tab1(1))

                    L_Phase = 0

                    If W_KB.Checked = True Then                             ' Kb maintenant

                        Do While L_Deb > L_Phase * W
                            L_Phase = L_Phase + 1
                        Loop

                        L_Phase = L_Phase - 1
                    End If

                    ReDim W_Pos(I_NbW)
                    For L_i = 0 To I_NbW                          ' 12/09/2018
                        With W_Pos(L_i)
                            If W_KB.Checked = True Then
                                .PD = L_Phase * W + L_i * WS
                                L_LastPD = .PD
                                .PF = .PD + W
                            Else
                                .PD = 0
                                .PF = 0
                                .ND = L_i * WS + 1
                                L_Pos = .ND
                                .NF = .ND - 1 + W
                            End If
                            .NP = 0
                            .Active = False
                            ReDim .Ac(NInd_Sel)
                            For NNi = 1 To NInd_Sel
                                .Ac(NNi).Initialize()
                            Next
                        End With
                    Next
                End If

                '
                ' ------------------------------------------------------------------------
                ' Dimensionnements de tableaux commun à plusieurs calcul des Options
                ' ------------------------------------------------------------------------
                If RD_Stats.Checked = True Then
                    '
                    '--------------------------------------
                    '  Distribution de profondeur
                    '--------------------------------------
                    ' 
                    If A_Depth_Distr.Checked = True Then

                        ' Per-chromosome class counters are reset for each accession, with Nb
                        ' sized 0..NB_Cl to match the header columns.
                        For NNi = 0 To NB_Distr_Dp

                            With LOC_CHR_DEPTH(NNi)
                                .CHR = S_ChrPrec
                                ReDim .Acc(NInd_Sel)
                                For L_i = 1 To NInd_Sel
                                    ReDim .Acc(L_i).Nb(.NB_Cl)
                                Next
                            End With
                        Next
                    End If

                    '--------------------------------------
                    '  Distribution PR
                    '--------------------------------------

                    If A_Ploidy_Distr.Checked = True Then
                        For NNi = 0 To NB_Distr_Pl

                            With LOC_CHR_PLOIDY(NNi)
                                .CHR = S_ChrPrec
                                ReDim .Acc(NInd_Sel)
                                For L_i = 1 To NInd_Sel
                                    ReDim .Acc(L_i).Nb(.NB_Cl)
                                Next
                            End With
                        Next
                    End If
                End If
            End If

            ' NbPos counts every record of the chromosome that has an AD field, including those
            ' excluded below.
            A_Stat_CHR(NF).NbPos = A_Stat_CHR(NF).NbPos + 1

            ' Sites Rejetés car profondeur trop faible
            '---------------------------------------------------
            If NNP_Loc < Ni_M Then
                L_Cpt2 = L_Cpt2 + 1
                L_Cpt9 = L_Cpt9 + 1

            Else
                '-------------------------------------------------------------
                '   Conditions supplémentaires de filtres de sites
                '-------------------------------------------------------------
                '
                If i_ic0 <> -1 Then                 ' Test QD
                    S_STab = Split(S_Loc(i_ic0), "=")
                    D_FreqAlli = CDbl(S_STab(1))
                    If F_QD.Checked = True And D_FreqAlli < QD Then
                        L_Cpt2 = L_Cpt2 + 1
                        L_Cpt10 = L_Cpt10 + 1
                        Continue While
                    End If
                    I_IntQual = Int(D_FreqAlli / 2)
                    If I_IntQual > 20 Then I_IntQual = 20
                    A_Stat_CHR(NF).EffDp.EffQD(I_IntQual) += 1                       ' 25/02/2017
                End If
                '
                If i_ic1 <> -1 Then                 ' Test FS
                    S_STab = Split(S_Loc(i_ic1), "=")
                    D_FreqAlli = CDbl(S_STab(1))
                    If F_FS.Checked = True And D_FreqAlli > FS Then
                        L_Cpt2 = L_Cpt2 + 1
                        L_Cpt10 = L_Cpt10 + 1
                        Continue While
                    End If
                    I_IntQual = Int(D_FreqAlli / 10)
                    If I_IntQual > 10 Then I_IntQual = 10
                    A_Stat_CHR(NF).EffDp.EffFS(I_IntQual) += 1                       ' 25/02/2017
                End If
                '
                If i_ic2 <> -1 Then                 ' Test SOR
                    S_STab = Split(S_Loc(i_ic2), "=")
                    D_FreqAlli = CDbl(S_STab(1))
                    If F_SOR.Checked = True And D_FreqAlli > SOR Then
                        L_Cpt2 = L_Cpt2 + 1
                        L_Cpt10 = L_Cpt10 + 1
                        Continue While
                    End If
                    I_IntQual = Int(D_FreqAlli)
                    If I_IntQual > 9 Then I_IntQual = 9
                    A_Stat_CHR(NF).EffDp.EffSOR(I_IntQual) += 1                       ' 25/02/2017
                End If
                '

                If i_ic3 <> -1 Then                 ' Test MQ=
                    S_STab = Split(S_Loc(i_ic3), "=")
                    D_FreqAlli = CDbl(S_STab(1))
                    If F_MQ.Checked = True And D_FreqAlli < MQ Then
                        L_Cpt2 = L_Cpt2 + 1
                        L_Cpt10 = L_Cpt10 + 1
                        Continue While
                    End If
                    I_IntQual = Int(D_FreqAlli / 10)
                    If I_IntQual > 10 Then I_IntQual = 10
                    A_Stat_CHR(NF).EffDp.EffMQ(I_IntQual) += 1                       ' 25/02/2017
                End If

                ' Per-site arrays are reset for each surviving site. Row 0 of Acc_Prof and of FD
                ' holds totals across accessions, and each accession's row holds its own values.
                ReDim P_NItot(NInd_Sel)
                ReDim I_NbI(NInd_Sel)
                ReDim I_Prf(NInd_Sel)
                ReDim PR_Acc(NInd_Sel)
                ReDim I_Excl(NInd_Sel)
                ReDim I_Ind(NInd_Sel)
                ReDim Q_Loc(NInd_Sel)
                ReDim Acc_Prof(NInd_Sel, NbAllel)
                ReDim I_N_R1(NInd_Sel, 2)
                ReDim FD(NInd_Sel, NbAllel)

                ' Second pass per accession. A missing AD field, or reads summing to 0 (for
                ' example "0,0" or "."), counts as missing data (I_Ind). Otherwise the counts go
                ' through Tri_All, which fills AllNc, I_Def and I_Ordr for the checks below.
                For L_i = 1 To NInd_Sel
                    S_LigneS = Split(ss_Tab1(L_i + 8), ":")                ' Découpage du X par Champ

                    If i_Prfndr > UBound(S_LigneS) Then                    ' Pas le champ AD
                        I_Ind(L_i) += 1
                    Else
                        ST1_loc = Split(S_LigneS(i_Prfndr), ",")  ' Découpage du Acces par Allel 123
                        Tot = 0
                        B_NbAll = UBound(ST1_loc)
                        ReDim AllNc(B_NbAll)
                        ReDim I_Ordr(B_NbAll)
                        '
                        For L_j = 0 To B_NbAll
                            If ST1_loc(L_j) <> "." Then
                                AllNc(L_j) = CInt(ST1_loc(L_j))
                                Tot = Tot + AllNc(L_j)
                                If AllNc(L_j) > I_Dpth Then
                                    I_Dpth = AllNc(L_j)
                                End If
                            End If
                        Next
                        If Tot = 0 Then
                            I_Ind(L_i) += 1
                        Else
                            B_NbAll = B_NbAll + 1
                            Tri_All(AllNc, I_Def, I_Dpth, I_Ordr, B_NbAll, Tot)

                            ' The depth bounds exclude one accession at a time, not the site. For
                            ' example, with SI = 5 an AD of "2,1" totals 3, so that accession gets
                            ' ED and is skipped, while the others are still used.
                            If T_Si = True AndAlso Tot < SI Then         '18/04/2018
                                I_Excl(L_i) += 1
                                Continue For
                            End If

                            If T_Ss = True AndAlso Tot > SS Then
                                I_Excl(L_i) += 1
                                Continue For
                            End If

                            ' A valid accession gets I_NbI = 1, its allele number I_Prf (B_NbAll
                            ' as left by Tri_All) and its total depth P_NItot. These three values
                            ' are summed everywhere below.
                            I_NbI(L_i) = 1
                            I_Prf(L_i) = B_NbAll
                            P_NItot(L_i) = Tot

                            ' PR_Acc is the first count divided by the sum of the first two. For
                            ' example, 30 and 10 give 0.75, and a single allele gives 1. A value
                            ' of 0 marks an accession without usable data.
                            If B_NbAll = 1 Then
                                PR_Acc(L_i) = 1
                            Else         ' Calcul pour Stat 'W'
                                PR_Acc(L_i) = AllNc(0) / (AllNc(0) + AllNc(1))
                            End If

                            ' Acc_Prof(L_i,0) is the accession's depth, Acc_Prof(L_i,j) the reads
                            ' in slot j, and Acc_Prof(0,j) the number of accessions that filled
                            ' slot j.
                            For L_j = 0 To B_NbAll - 1
                                Acc_Prof(L_i, 0) = Acc_Prof(L_i, 0) + AllNc(L_j)
                                Acc_Prof(L_i, (L_j + 1)) = AllNc(L_j)
                                Acc_Prof(0, (L_j + 1)) += 1
                            Next
                            I_N_R1(L_i, 1) = I_Ordr(0)
                            I_N_R1(L_i, 2) = I_Ordr(1)

                            ' FD(L_i,j) = 1 marks that the accession carries allele j, according
                            ' to I_Def.
                            For L_j = 1 To NbAllel
                                If I_Def(L_j - 1) > 0 Then
                                    FD(L_i, L_j) += 1
                                End If
                            Next

                            ' Quality stays 0 when GQ is absent, out of range for this sample, or
                            ' ".".
                            If I_Q = -1 Or I_Q > UBound(S_LigneS) Then GoTo VP
                            If S_LigneS(I_Q) = "." Then GoTo VP
                            Q_Loc(L_i) = CInt(S_LigneS(I_Q))
VP:
                        End If
                    End If
                Next

                '------------------------------------------------------
                '   Calcul de la synthèse par SNP
                '------------------------------------------------------
                For L_i = 1 To NInd_Sel
                    For L_j = 1 To NbAllel
                        FD(0, L_j) = FD(0, L_j) + FD(L_i, L_j)
                    Next
                Next

                For L_j = 1 To NbAllel
                    If FD(0, L_j) > 0 Then
                        FD(0, 0) = FD(0, 0) + 1
                    End If
                Next

                ' An allele carried by fewer than Ni_MAll accessions is removed from FD only. With
                ' Ni_MAll = 2 in the example above, allele 2 is dropped and FD(0,0) becomes 1.
                ' Depths and ratios of the accessions are unchanged.
                If Ni_MAll > 1 Then                             '08/01/2014
                    For L_j = 1 To NbAllel
                        If FD(0, L_j) < Ni_MAll Then
                            For L_i = 1 To NInd_Sel
                                FD(0, L_j) = FD(0, L_j) - FD(L_i, L_j)
                                FD(L_i, L_j) = 0
                            Next
                            FD(0, 0) = FD(0, 0) - 1
                        End If
                    Next
                End If

                ' With the mono-allelic option, a site left with fewer than two alleles in total
                ' is excluded and counted in L_Cpt6.
                If Excl_Mono_sites.Checked = True AndAlso FD(0, 0) < 2 Then                 ' 11/05/2018  ' Suppression Sites mono allele tous individus
                    L_Cpt2 = L_Cpt2 + 1
                    L_Cpt6 = L_Cpt6 + 1

                Else


                    ' Local mode: when the site declares more than two alleles, every accession
                    ' with reads in the third slot is marked excluded and all its per-site data is
                    ' zeroed. FD totals are then rebuilt from scratch, including FD(0,0). Example:
                    ' "10,5,0" is kept and "8,0,3" is excluded.
                    If M_All_Local.Checked = True Then
                        '
                        If NbAllel > 2 Then                       ' 13/01/2017
                            For L_i = 1 To NInd_Sel
                                If Acc_Prof(L_i, 3) > 0 Then
                                    I_Excl(L_i) += 1
                                    For L_j = 1 To NbAllel
                                        If Acc_Prof(L_i, L_j) > 0 Then
                                            Acc_Prof(0, L_j) = Acc_Prof(0, L_j) - 1
                                            Acc_Prof(L_i, 0) = Acc_Prof(L_i, 0) - Acc_Prof(L_i, L_j)
                                            Acc_Prof(L_i, L_j) = 0
                                        End If
                                        FD(L_i, L_j) = 0
                                        I_NbI(L_i) = 0
                                        I_Prf(L_i) = 0
                                        P_NItot(L_i) = 0
                                        PR_Acc(L_i) = 0
                                    Next
                                End If
                            Next

                            For L_j = 0 To NbAllel
                                FD(0, L_j) = 0
                            Next

                            For L_i = 1 To NInd_Sel
                                For L_j = 1 To NbAllel
                                    FD(0, L_j) = FD(0, L_j) + FD(L_i, L_j)
                                Next
                            Next
                            For L_j = 1 To NbAllel
                                If FD(0, L_j) > 0 Then
                                    FD(0, 0) = FD(0, 0) + 1
                                End If
                            Next
                        End If

                    Else
                        '
                        If M_All_Global.Checked = True Then ' 14/01/2017
                            ' Global mode drops the whole site when more than two alleles remain,
                            ' counting it in L_Cpt8. The all-alleles option goes through neither
                            ' branch.
                            If FD(0, 0) > 2 Then
                                L_Cpt2 = L_Cpt2 + 1
                                L_Cpt8 = L_Cpt8 + 1
                                GoTo Pas_Enr
                            End If
                        End If
                        '

                    End If

                    ' Exclusions may have removed accessions, so accessions with depth are counted
                    ' again and Ni_M is checked a second time before the site is accepted.
                    NNP_Loc = 0
                    For L_i = 1 To NInd_Sel
                        If Acc_Prof(L_i, 0) > 0 Then
                            NNP_Loc = NNP_Loc + 1
                        End If
                    Next

                    If NNP_Loc < Ni_M Then
                        L_Cpt2 = L_Cpt2 + 1
                        L_Cpt9 = L_Cpt9 + 1

                    Else

                        ' Sites Valides
                        '--------------------------------------------------------------------
                        '       Top Départ
                        '--------------------------------------------------------------------
                        L_Cpt = L_Cpt + 1

                        ' NbVS and the first and last valid positions of the chromosome are
                        ' updated only for accepted sites.
                        With A_Stat_CHR(NF)
                            .NbVS = .NbVS + 1

                            If CDbl(ss_Tab1(1)) < .MinPos Then
                                .MinPos = CLng(ss_Tab1(1))
                            End If

                            If CDbl(ss_Tab1(1)) > .MaxPos Then
                                .MaxPos = CLng(ss_Tab1(1))
                            End If

                        End With

                        ' EffPosInd(n) counts valid sites with exactly n accessions holding reads,
                        ' so classes below Ni_M always stay 0.
                        A_Stat_CHR(NF).EffPosInd(NNP_Loc) += 1

                        '-----------------------------------------------------------------------------------------
                        '   Stats des Quality
                        '-----------------------------------------------------------------------------------------
                        If ss_Tab1(5) <> "." Then
                            L_Qual = CLng(ss_Tab1(5))

                            If L_Qual < A_Stat_CHR(NF).MinQ Then
                                A_Stat_CHR(NF).MinQ = L_Qual
                            End If

                            If L_Qual > A_Stat_CHR(NF).MaxQ Then
                                A_Stat_CHR(NF).MaxQ = L_Qual
                            End If

                            B_Qual = Int(L_Qual / 100000)
                            If B_Qual > 25 Then B_Qual = 25
                            A_Stat_CHR(NF).EffQ(B_Qual) += 1
                        End If

                        '-----------------------------------------------------------------------------------------
                        A_Stat_CHR(NF).EffPL(FD(0, 0)) += 1        ' 7/10/2016

                        ' Per-accession and per-chromosome totals are kept only when the global
                        ' report is requested. Each accession adds 0 or 1 to MD, ED and Nc for
                        ' this site.
                        If RG_Stats.Checked = True Then
                            For L_i = 1 To NInd_Sel
                                A_VCF_Ref(L_i).EffPL(I_Prf(L_i)) += 1      ' 7/10/2016

                                A_Stat_CHR(NF).EffPLInd(I_Prf(L_i)) += 1       'OK 12/02/2017
                                '
                                A_VCF_Ref(L_i).SmDp += P_NItot(L_i)          '// Profondeur totale
                                A_Stat_CHR(NF).SmDp += P_NItot(L_i)
                                '
                                If A_VCF_Ref(L_i).MaxProf < P_NItot(L_i) Then A_VCF_Ref(L_i).MaxProf = P_NItot(L_i)
                                If A_Stat_CHR(NF).MaxProf < P_NItot(L_i) Then A_Stat_CHR(NF).MaxProf = P_NItot(L_i)
                                '
                                '--------------------------------------------------------------------------
                                If P_NItot(L_i) > 1000 Then I_DpthCl = 201 Else I_DpthCl = Int((P_NItot(L_i) + 4) / 5)
                                '
                                A_Stat_CHR(NF).EffDp.EffProf5(I_DpthCl) += 1
                                A_VCF_Ref(L_i).EffDp.EffProf5(I_DpthCl) += 1
                                '
                                If P_NItot(L_i) > 5000 Then I_DpthCl = 101 Else I_DpthCl = Int((P_NItot(L_i) + 49) / 50)
                                '
                                A_Stat_CHR(NF).EffDp.EffProf50(I_DpthCl) += 1
                                A_VCF_Ref(L_i).EffDp.EffProf50(I_DpthCl) += 1
                                '
                                ' Recherche de maximum de Qualité
                                If Q_Loc(L_i) > I_QualMax Then
                                    I_QualMax = Q_Loc(L_i)
                                End If
                                I_QCl = Int((Q_Loc(L_i) + 4) / 5)
                                A_Stat_CHR(NF).EffDp.EffQual(I_QCl) += 1
                                A_VCF_Ref(L_i).EffDp.EffQual(I_QCl) += 1

                                A_VCF_Ref(L_i).ED += I_Excl(L_i)
                                A_Stat_CHR(NF).ED += I_Excl(L_i)
                                A_VCF_Ref(L_i).MD += I_Ind(L_i)
                                A_Stat_CHR(NF).MD += I_Ind(L_i)
                                A_VCF_Ref(L_i).Nc += I_NbI(L_i)
                                A_Stat_CHR(NF).Nc += I_NbI(L_i)
                            Next
                        End If

                        ' L_Cpt5 is the 1-based index of this valid site within its chromosome.
                        ' SNP windows are placed by it.
                        L_Cpt5 = L_Cpt5 + 1
                        '------------------------------------------
                        '   Encadrement de Distribution par NF  18/08/2015
                        '---------------------------------------

                        If RW_Stats.Checked = True Then
                            ' Windows the current site has already passed are written and recycled
                            ' first, again and again until none is passed, so the second pass below
                            ' can place this site in a recycled window. KB mode closes a window when POS >= PF. SNP mode closes it
                            ' when the site index L_Cpt5 passes NF. Out_W is called whether or not
                            ' the window received any site.
                            Do
                                B_Recycl = False
                                For L_j = 0 To I_NbW                                    ' Traitement par interval
                                    With W_Pos(L_j)
                                        If ((W_KB.Checked = True And L_Deb >= .PF) Or (W_SNP.Checked = True And L_Cpt5 > .NF)) Then ' 11/12/2018
                                            B_Recycl = True
                                            Call Out_W(NoE3, NF, S_ChrPrec, W_Pos(L_j), B_SiteExc)       ' Edition du tableau W
                                            .Active = False
                                            .NP = 0            ' 20/11/2018
                                            If W_SNP.Checked = True Then
                                                .PD = L_Deb   '26/06/2018
                                                .PF = 0
                                                ' SNP example with windows 1..100 and 76..175 (WS =
                                                ' 75): site 101 closes the first window, which
                                                ' becomes 151..250. In KB mode, the [200000, 300000)
                                                ' window closed by position 300000 becomes [350000,
                                                ' 450000).
                                                .ND = L_Pos + WS
                                                L_Pos = .ND
                                                .NF = .ND - 1 + W
                                            Else
                                                .PD = L_LastPD + WS     ' 20/08/2015
                                                L_LastPD = .PD
                                                .PF = .PD + W
                                            End If
                                            ReDim .Ac(NInd_Sel)
                                            For NNi = 1 To NInd_Sel
                                                .Ac(NNi).Initialize()
                                            Next
                                        End If
                                    End With
                                Next
                            Loop While B_Recycl

                            '  11/12/2018
                            For L_j = 0 To I_NbW                                    ' Traitement par interval
                                ' Because windows overlap, one site can fall in several windows.
                                ' Each of them receives the site's counts.
                                With W_Pos(L_j)
                                    If ((W_KB.Checked = True And L_Deb >= .PD And L_Deb < .PF) Or (W_SNP.Checked = True And L_Cpt5 >= .ND And L_Cpt5 <= .NF)) Then ' 11/12/2018

                                        .Active = True

                                        ' In SNP mode PD and PF record the first and last
                                        ' positions of the sites the window received. The drain
                                        ' loops order windows by PD.
                                        If (W_SNP.Checked = True And .NP = 0) Then .PD = L_Deb
                                        .NP = .NP + 1

                                        ' NbA is indexed by each accession's allele number, and
                                        ' missing or excluded accessions land in class 0.
                                        For L_i = 1 To NInd_Sel
                                            .Ac(L_i).ED = .Ac(L_i).ED + I_Excl(L_i)
                                            .Ac(L_i).MD = .Ac(L_i).MD + I_Ind(L_i)
                                            .Ac(L_i).Nc = .Ac(L_i).Nc + I_NbI(L_i)
                                            .Ac(L_i).Pc = .Ac(L_i).Pc + P_NItot(L_i)           ' Profondeur réelle
                                            .Ac(L_i).NbA(I_Prf(L_i)) += 1

                                            If W_SNP.Checked = True Then .PF = L_Deb       ' 20/11/2018

                                            ' Stats PloidyRatio
                                            If I_NbI(L_i) <> 0 Then
                                                With .Ac(L_i)
                                                    Select Case PR_Acc(L_i)
                                                        Case Is < 0.5
                                                        Case Is < S1
                                                            .CPR.A = .CPR.A + 1
                                                        Case Is < S2
                                                            .CPR.B = .CPR.B + 1
                                                        Case Is < S3
                                                            .CPR.C = .CPR.C + 1
                                                        Case Is < S4
                                                            .CPR.D = .CPR.D + 1
                                                        Case Is < S5
                                                            .CPR.E = .CPR.E + 1
                                                        Case Else
                                                            .CPR.F = .CPR.F + 1
                                                    End Select

                                                    Long_1 = Acc_Prof(L_i, 0)
                                                    Long_2 = Acc_Prof(L_i, 1)

                                                    ' 15/02/2017--------------------------------------
                                                    If Long_1 > SS Then
                                                        NNi = SS
                                                        Do While Long_1 > SS
                                                            SS = SS + 100
                                                        Loop
                                                        Redim_Fact(NNi, SS)
                                                    End If

                                                    ' A ratio of S5 or more counts as homozygous (LH1)
                                                    ' and no likelihood is computed for it.
                                                    If PR_Acc(L_i) >= S5 Then
                                                        .CPR.LH1 = .CPR.LH1 + 1
                                                        Den2 = 1
                                                    Else
                                                        Den2 = 0
                                                        ' Likelihoods are computed only up to depth 1000.
                                                        ' The three hypotheses share Xnum from Bin, with
                                                        ' terms in L2, L3 and L4 weighted by the depth and
                                                        ' the first-allele reads. On a tie, no LH class gets
                                                        ' the site, but NbLH and the weight W still do.
                                                        If Long_1 <= 1000 Then

                                                            D_PloTelS = P(Long_1)

                                                            .CPR.NbLH = .CPR.NbLH + 1
                                                            Xnum = Bin(Long_1, Long_2)

                                                            Hyp0 = Xnum - Long_1 * L2
                                                            Hyp1 = Xnum + Long_2 * L2 - Long_1 * L3
                                                            Hyp2 = Xnum + Long_2 * L3 - Long_1 * L4

                                                            If Hyp0 > Hyp1 And Hyp0 > Hyp2 Then
                                                                .CPR.LH2 = .CPR.LH2 + 1.0
                                                            ElseIf Hyp1 > Hyp0 And Hyp1 > Hyp2 Then
                                                                .CPR.LH3 = .CPR.LH3 + 1.0
                                                            ElseIf Hyp2 > Hyp0 And Hyp2 > Hyp1 Then
                                                                .CPR.LH4 = .CPR.LH4 + 1.0
                                                            End If
                                                            .CPR.W = .CPR.W + D_PloTelS
                                                        End If
                                                    End If

                                                End With
                                            End If
                                        Next

                                    End If
                                End With
                            Next
                        End If

                        '----------------------------------------------------------------------------------------------------
                        '   Début distribution de profondeur
                        '----------------------------------------------------------------------------------------------------
                        If RD_Stats.Checked = True Then
                            '--------------------------------------
                            '  Distribution de profondeur
                            '--------------------------------------
                            If A_Depth_Distr.Checked = True Then

                                ' Missing and excluded counts are added for every accession, but
                                ' only accessions with reads are binned. Class = Int((depth - VMin) /
                                ' Pl_Step), rounded to 6 decimals first and capped at NB_Cl. For
                                ' example, with VMin = 0, Pl_Step = 40 and NB_Cl = 25, depth 39 goes
                                ' to 0, depth 40 to 1, and 1000 or more to 25.
                                For L_i = 1 To NInd_Sel
                                    For NNi = 0 To NB_Distr_Dp
                                        With LOC_CHR_DEPTH(NNi)
                                            ' Ajout 21/03/2017
                                            .Acc(L_i).MD += I_Ind(L_i)
                                            .Acc(L_i).ED += I_Excl(L_i)

                                            If P_NItot(L_i) > 0 Then
                                                .Acc(L_i).Nc = .Acc(L_i).Nc + I_NbI(L_i)
                                                .Acc(L_i).SmDp = .Acc(L_i).SmDp + P_NItot(L_i)

                                                I_IntQual = Int(Math.Round((P_NItot(L_i) - .VMin) / .Pl_Step, 6))
                                                If I_IntQual > .NB_Cl Then I_IntQual = .NB_Cl

                                                .Acc(L_i).Nb(I_IntQual) += 1
                                            End If
                                        End With
                                    Next
                                Next
                            End If

                            '--------------------------------------
                            '  Distribution PR
                            '--------------------------------------

                            If A_Ploidy_Distr.Checked = True Then
                                ' Only accessions with a ratio above 0 are binned. The class is
                                ' Floor(Round((PR - 0.5)/step, 3)): with step 0.1, 0.75 goes to 2
                                ' (<0.800) and 1 goes to 5 (=1.000). Rounding keeps 0.7 in class 2
                                ' instead of 1.9999 becoming 1.
                                For L_i = 1 To NInd_Sel                    ' 1/08/2015
                                    For NNi = 0 To NB_Distr_Pl            ' 1/08/2015

                                        With LOC_CHR_PLOIDY(NNi)    ' Ajout 21/03/2017
                                            .Acc(L_i).MD += I_Ind(L_i)
                                            .Acc(L_i).ED += I_Excl(L_i)

                                            If PR_Acc(L_i) > 0 Then
                                                .Acc(L_i).Nc = .Acc(L_i).Nc + I_NbI(L_i)
                                                I_IntQual = Math.Floor(Math.Round((PR_Acc(L_i) - 0.5) / .Pl_Step, 3))
                                                .Acc(L_i).Nb(I_IntQual) += 1
                                            End If
                                        End With
                                    Next        ' 1/08/2015
                                Next
                            End If
                        End If

                        ' The on-screen count is refreshed only when a valid site falls on a data
                        ' line number that is a multiple of 1000.
                        If L_Cpt1 = Int(L_Cpt1 / 1000) * 1000 Then
                            Count.Text = L_Cpt & " / " & L_Cpt1
                            Count.Refresh()
                            Me.Refresh()
                        End If
                    End If
                End If
            End If
Pas_Enr:
        End While

        ' If an error was recorded in Err, it is shown, but the reports below are still written
        ' with whatever was gathered.
        FileClose(NoE2)

        If Err.Number <> 0 Then

            Me.Cursor = System.Windows.Forms.Cursors.Default

            Title = "Aborted scan procedure !"
            Msg = "Error in Stats on VCF file " & Fich1 & vbCrLf
            Msg = Msg & Err.Number & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Exclamation
            Response = MsgBox(Msg, DgDef, Title)
            TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
            TELLAVEL_Main.PB1.Visible = False

        End If

        Set_OutputFile_Name()

        If RG_Stats.Checked = True Then
            ' These counters follow the rule L_Cpt1 = L_Cpt11 + L_Cpt2 + L_Cpt, and the five lines
            ' marked with an arrow add up to L_Cpt2.
            s_ChampE = "## Sites in file: " & vbTab & L_Cpt1 & vbCrLf
            s_ChampE = s_ChampE & "## Rejected sites: " & vbTab & L_Cpt11 & vbCrLf
            s_ChampE = s_ChampE & "## Valid sites: " & vbTab & L_Cpt & vbCrLf
            s_ChampE = s_ChampE & "## Excluded Sites: " & vbTab & L_Cpt2 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of missing Allelic data (AD field):" & vbTab & L_Cpt3 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of minimum accession data:" & vbTab & L_Cpt9 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of mono allelic values data:" & vbTab & L_Cpt6 & vbCrLf    ' // 11/05/2018
            s_ChampE = s_ChampE & "## -> Because of multi allelic values data:" & vbTab & L_Cpt8 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of wrong Quality values:" & vbTab & L_Cpt10 & vbCrLf
            Print(NoE1, s_ChampE)                ' // 23/09/2017
            '
            s_ChampE = "## Maximal quality of accessions = "
            ' The maximum GQ is printed only if some record had a GQ key.
            If B_QOk = True Then
                s_ChampE = s_ChampE & I_QualMax & vbCrLf
            Else
                s_ChampE = s_ChampE & "Not present" & vbCrLf
            End If
            s_ChampE = s_ChampE & "##" & vbCrLf
            Print(NoE1, s_ChampE)

            s_ChampE = "## Synthesis by Accession" & vbCrLf
            s_ChampE = s_ChampE & "## Number of Sites with # alleles" & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbCrLf

            ' NB adds the sites where the accession had 1..n alleles, so missing or excluded
            ' accessions (class 0) are left out. The layout depends on B_SiteExc, which must match
            ' what was collected.
            If B_SiteExc = True Then
                s_ChampE = s_ChampE & "# NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "1" & vbTab & "2" & vbCrLf
                Print(NoE1, s_ChampE)
                For L_i = 1 To NInd_Sel
                    I_IntQual = A_VCF_Ref(L_i).EffPL(1) + A_VCF_Ref(L_i).EffPL(2)
                    s_ChampE = L_i & vbTab _
                             & A_VCF_Ref(L_i).Ind & vbTab _
                             & A_VCF_Ref(L_i).MD & vbTab _
                             & A_VCF_Ref(L_i).ED & vbTab _
                             & I_IntQual & vbTab _
                             & A_VCF_Ref(L_i).EffPL(1) & vbTab _
                             & A_VCF_Ref(L_i).EffPL(2) & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
            Else
                s_ChampE = s_ChampE & "# NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "1" & vbTab & "2" & vbTab & "3" & vbTab & "4" & vbCrLf
                Print(NoE1, s_ChampE)
                For L_i = 1 To NInd_Sel
                    I_IntQual = A_VCF_Ref(L_i).EffPL(1) + A_VCF_Ref(L_i).EffPL(2) + A_VCF_Ref(L_i).EffPL(3) + A_VCF_Ref(L_i).EffPL(4)
                    s_ChampE = L_i & vbTab _
                             & A_VCF_Ref(L_i).Ind & vbTab _
                             & A_VCF_Ref(L_i).MD & vbTab _
                             & A_VCF_Ref(L_i).ED & vbTab _
                             & I_IntQual & vbTab _
                             & A_VCF_Ref(L_i).EffPL(1) & vbTab _
                             & A_VCF_Ref(L_i).EffPL(2) & vbTab _
                             & A_VCF_Ref(L_i).EffPL(3) & vbTab _
                             & A_VCF_Ref(L_i).EffPL(4) & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
            End If

            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)
            ' Classes 1..201 are printed, from "1->5" to "996->1000" plus ">1000". Class 0, which
            ' holds depth-0 accessions, is left out.
            s_ChampE = "## Depth distribution by Accession (for all chromosomes) step of 5 from 1 to 1 000" & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbTab & "MDepth = Max depth" & vbTab & "SD = Sum of depth" & vbCrLf
            s_ChampE = s_ChampE & "# NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "MDepth" & vbTab & "SD"
            For L_i = 1 To 200
                s_ChampE = s_ChampE & vbTab & ((L_i - 1) * 5) + 1 & "->" & (L_i * 5)
            Next
            s_ChampE = s_ChampE & vbTab & ">1000" & vbCrLf
            Print(NoE1, s_ChampE)

            For L_i = 1 To NInd_Sel
                s_ChampE = L_i & vbTab _
                         & A_VCF_Ref(L_i).Ind & vbTab _
                         & A_VCF_Ref(L_i).MD & vbTab _
                         & A_VCF_Ref(L_i).ED & vbTab _
                         & A_VCF_Ref(L_i).Nc & vbTab _
                         & A_VCF_Ref(L_i).MaxProf & vbTab _
                         & A_VCF_Ref(L_i).SmDp
                For NNi = 1 To 201
                    s_ChampE = s_ChampE & vbTab & A_VCF_Ref(L_i).EffDp.EffProf5(NNi)
                Next
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)
            Next


            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)
            s_ChampE = "## Depth distribution by Accession (for all chromosomes) step of 50 from 1 to 5 000" & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbTab & "MDepth = Max depth" & vbTab & "SD = Sum of depth" & vbCrLf
            s_ChampE = s_ChampE & "# NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "MDepth" & vbTab & "SD"
            For L_i = 1 To 100
                s_ChampE = s_ChampE & vbTab & ((L_i - 1) * 50) + 1 & "->" & (L_i * 50)
            Next
            s_ChampE = s_ChampE & vbTab & ">5000" & vbCrLf
            Print(NoE1, s_ChampE)

            For L_i = 1 To NInd_Sel
                s_ChampE = L_i & vbTab _
                         & A_VCF_Ref(L_i).Ind & vbTab _
                         & A_VCF_Ref(L_i).MD & vbTab _
                         & A_VCF_Ref(L_i).ED & vbTab _
                         & A_VCF_Ref(L_i).Nc & vbTab _
                         & A_VCF_Ref(L_i).MaxProf & vbTab _
                         & A_VCF_Ref(L_i).SmDp

                For NNi = 1 To 101
                    s_ChampE = s_ChampE & vbTab & A_VCF_Ref(L_i).EffDp.EffProf50(NNi)
                Next
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)
            Next

            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)

            ' Quality columns 0..20, where "0->0" also collects accessions with no GQ and those
            ' that were missing or excluded, since their quality stays 0.
            If B_QOk = True Then
                s_ChampE = "## Quality distribution by Accession (for all chromosomes) steps of 5 from 0 to 100" & vbCrLf
                s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbCrLf
                s_ChampE = s_ChampE & "# NAcc" & vbTab & "Id" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB"
                s_ChampE = s_ChampE & vbTab & "0->0"

                For L_i = 1 To 20
                    s_ChampE = s_ChampE & vbTab & ((L_i - 1) * 5) + 1 & "->" & (L_i * 5)
                Next
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)

                For L_i = 1 To NInd_Sel
                    s_ChampE = L_i & vbTab _
                             & A_VCF_Ref(L_i).Ind & vbTab _
                             & A_VCF_Ref(L_i).MD & vbTab _
                             & A_VCF_Ref(L_i).ED & vbTab _
                             & A_VCF_Ref(L_i).Nc
                    For NNi = 0 To 20
                        s_ChampE = s_ChampE & vbTab & A_VCF_Ref(L_i).EffDp.EffQual(NNi)
                    Next
                    s_ChampE = s_ChampE & vbCrLf
                    Print(NoE1, s_ChampE)
                Next

                s_ChampE = "##" & vbCrLf
                Print(NoE1, s_ChampE)
            End If

            ' Each row lists, for counts 0..NInd_Sel, how many valid sites had that many
            ' accessions with reads.
            s_ChampE = "## Synthesis by Chromosome" & vbCrLf
            s_ChampE = s_ChampE & "## Number of Sites present for exactly # Accession" & vbCrLf
            s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR"
            For L_j = 0 To NInd_Sel
                s_ChampE = s_ChampE & vbTab & L_j
            Next
            s_ChampE = s_ChampE & vbCrLf
            Print(NoE1, s_ChampE)

            For L_i = 0 To I_NbChr - 1
                With A_Stat_CHR(L_i)
                    s_ChampE = CStr(L_i + 1) & vbTab & .CHR
                    For L_j = 0 To NInd_Sel
                        s_ChampE = s_ChampE & vbTab & .EffPosInd(L_j)
                    Next
                End With
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)
            Next
            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)
            ' A chromosome with no valid site prints First as the 10^10 start value and Last as 0.
            ' The extra 3- and 4-allele columns follow M_All_Global here, not B_SiteExc.
            s_ChampE = "## Statistics on sites by chromosome (for all accessions)" & vbCrLf
            s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "Sites" & vbTab & "First" & vbTab _
                               & "Last" & vbTab & "Valid sites" & vbTab & "Max depth"

            s_ChampE = s_ChampE & vbTab & "MinQ" & vbTab & "MaxQ"

            s_ChampE = s_ChampE & vbTab & "Site1All" _
                                & vbTab & "Site2All"

            If M_All_Global.Checked = True Then
                s_ChampE = s_ChampE & vbCrLf
            Else
                s_ChampE = s_ChampE & vbTab & "Site3All" _
                                & vbTab & "Site4All" & vbCrLf
            End If


            Print(NoE1, s_ChampE)
            For L_i = 0 To I_NbChr - 1
                s_ChampE = CStr(L_i + 1) & vbTab _
                         & A_Stat_CHR(L_i).CHR & vbTab _
                         & A_Stat_CHR(L_i).NbPos & vbTab _
                         & A_Stat_CHR(L_i).MinPos & vbTab _
                         & A_Stat_CHR(L_i).MaxPos & vbTab _
                         & A_Stat_CHR(L_i).NbVS
                s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).MaxProf

                If A_Stat_CHR(L_i).MinQ = 10000000000 And A_Stat_CHR(L_i).MaxQ = 0 Then
                    s_ChampE = s_ChampE & vbTab & "-" & vbTab & "-"
                Else
                    s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).MinQ & vbTab & A_Stat_CHR(L_i).MaxQ
                End If

                s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffPL(1) _
                                    & vbTab & A_Stat_CHR(L_i).EffPL(2)

                If M_All_Global.Checked = True Then
                    s_ChampE = s_ChampE & vbCrLf
                Else
                    s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffPL(3) & vbTab & A_Stat_CHR(L_i).EffPL(4) & vbCrLf
                End If

                Print(NoE1, s_ChampE)
            Next

            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)
            s_ChampE = "## Statistics on sites/accessions by chromosome" & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbCrLf
            s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "Sites" & vbTab & "First" & vbTab _
                               & "Last" & vbTab & "Valid sites" & vbTab & "Max depth"
            s_ChampE = s_ChampE & vbTab & "MD" & vbTab & "ED" & vbTab & "NB"
            s_ChampE = s_ChampE & vbTab & "MonoAllelic" & vbTab & "DiAllelic" & vbTab & "TriAllelic" & vbTab & "TetraAllelic"


            ' 25 labelled bounds plus one open class match EffQ(0..25).
            If B_QOk = True Then
                For L_i = 1 To 25
                    s_ChampE = s_ChampE & vbTab & "Q<" & Format((L_i * 100000), "#,0")
                Next
                s_ChampE = s_ChampE & vbTab & "Q>2 500 000"
            End If

            s_ChampE = s_ChampE & vbCrLf
            Print(NoE1, s_ChampE)

            For L_i = 0 To I_NbChr - 1

                I_IntQual = A_Stat_CHR(L_i).EffPLInd(1) + A_Stat_CHR(L_i).EffPLInd(2) _
                                    + A_Stat_CHR(L_i).EffPLInd(3) + A_Stat_CHR(L_i).EffPLInd(4)
                s_ChampE = CStr(L_i + 1) & vbTab _
                         & A_Stat_CHR(L_i).CHR & vbTab _
                         & A_Stat_CHR(L_i).NbPos & vbTab _
                         & A_Stat_CHR(L_i).MinPos & vbTab _
                         & A_Stat_CHR(L_i).MaxPos & vbTab _
                         & A_Stat_CHR(L_i).NbVS
                s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).MaxProf
                s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).MD & vbTab & A_Stat_CHR(L_i).ED _
                                    & vbTab & I_IntQual
                s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffPLInd(1) _
                                    & vbTab & A_Stat_CHR(L_i).EffPLInd(2) _
                                    & vbTab & A_Stat_CHR(L_i).EffPLInd(3) _
                                    & vbTab & A_Stat_CHR(L_i).EffPLInd(4)

                If B_QOk = True Then
                    For L_j = 0 To 25
                        s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffQ(L_j)
                    Next
                End If

                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)
            Next
            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)

            ' QD labels QD<2 to QD<40 plus QD>=40 match classes 0..20. The FS, SOR and MQ tables
            ' below follow the same pattern with 11, 10 and 11 columns.
            If B_QDOk = True Then
                s_ChampE = "## QD Distribution on sites by chromosome" & vbCrLf
                s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "Sites" & vbTab & "Valid sites"
                For L_i = 2 To 40 Step 2
                    s_ChampE = s_ChampE & vbTab & "QD<" & L_i
                Next
                s_ChampE = s_ChampE & vbTab & "QD>=40"
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)

                For L_i = 0 To I_NbChr - 1
                    s_ChampE = CStr(L_i + 1) & vbTab _
                             & A_Stat_CHR(L_i).CHR & vbTab _
                             & A_Stat_CHR(L_i).NbPos & vbTab _
                             & A_Stat_CHR(L_i).NbVS
                    For L_j = 0 To 20
                        s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffQD(L_j)
                    Next
                    s_ChampE = s_ChampE & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
                s_ChampE = "##" & vbCrLf
                Print(NoE1, s_ChampE)
            End If
            '------------------------------------------------------------------------------------------------------------------------
            If B_FSOk = True Then
                s_ChampE = "## FS Distribution on sites by chromosome" & vbCrLf
                s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "Sites" & vbTab & "Valid sites"
                For L_i = 10 To 100 Step 10
                    s_ChampE = s_ChampE & vbTab & "FS<" & L_i
                Next
                s_ChampE = s_ChampE & vbTab & "FS>=100"
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)

                For L_i = 0 To I_NbChr - 1
                    s_ChampE = CStr(L_i + 1) & vbTab _
                             & A_Stat_CHR(L_i).CHR & vbTab _
                             & A_Stat_CHR(L_i).NbPos & vbTab _
                             & A_Stat_CHR(L_i).NbVS
                    For L_j = 0 To 10
                        s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffFS(L_j)
                    Next
                    s_ChampE = s_ChampE & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
                s_ChampE = "##" & vbCrLf
                Print(NoE1, s_ChampE)
            End If

            '------------------------------------------------------------------------------------------------------------------------
            If B_SOROk = True Then
                s_ChampE = "## SOR Distribution on sites by chromosome" & vbCrLf
                s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "Sites" & vbTab & "Valid sites"
                For L_i = 1 To 9
                    s_ChampE = s_ChampE & vbTab & "SOR<" & L_i
                Next
                s_ChampE = s_ChampE & vbTab & "SOR>=9"
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)

                For L_i = 0 To I_NbChr - 1
                    s_ChampE = CStr(L_i + 1) & vbTab _
                             & A_Stat_CHR(L_i).CHR & vbTab _
                             & A_Stat_CHR(L_i).NbPos & vbTab _
                             & A_Stat_CHR(L_i).NbVS
                    For L_j = 0 To 9
                        s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffSOR(L_j)
                    Next
                    s_ChampE = s_ChampE & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
                s_ChampE = "##" & vbCrLf
                Print(NoE1, s_ChampE)
            End If


            '------------------------------------------------------------------------------------------------------------------------
            If B_MQOk = True Then
                s_ChampE = "## MQ Distribution on sites by chromosome" & vbCrLf
                s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "Sites" & vbTab & "Valid sites"
                For L_i = 10 To 100 Step 10
                    s_ChampE = s_ChampE & vbTab & "MQ<" & L_i
                Next
                s_ChampE = s_ChampE & vbTab & "MQ>=100"
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)

                For L_i = 0 To I_NbChr - 1
                    s_ChampE = CStr(L_i + 1) & vbTab _
                             & A_Stat_CHR(L_i).CHR & vbTab _
                             & A_Stat_CHR(L_i).NbPos & vbTab _
                             & A_Stat_CHR(L_i).NbVS
                    For L_j = 0 To 10
                        s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffMQ(L_j)
                    Next
                    s_ChampE = s_ChampE & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
                s_ChampE = "##" & vbCrLf
                Print(NoE1, s_ChampE)
            End If

            ' Same step-5 and step-50 layouts as the per-accession tables, summed over all
            ' accessions of each chromosome.
            s_ChampE = "## Depth distribution by Chromosome (for all accessions) step of 5 from 1 to 1 000" & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbTab & "MDepth = Max depth" & vbTab & "SD = Sum of depth" & vbCrLf
            s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "MDepth" & vbTab & "SD"
            For L_i = 1 To 200
                s_ChampE = s_ChampE & vbTab & ((L_i - 1) * 5) + 1 & "->" & (L_i * 5)
            Next
            s_ChampE = s_ChampE & vbTab & ">1000" & vbCrLf
            Print(NoE1, s_ChampE)

            For L_i = 0 To I_NbChr - 1
                s_ChampE = CStr(L_i + 1) & vbTab _
                         & A_Stat_CHR(L_i).CHR & vbTab _
                         & A_Stat_CHR(L_i).MD & vbTab _
                         & A_Stat_CHR(L_i).ED & vbTab _
                         & A_Stat_CHR(L_i).Nc & vbTab _
                         & A_Stat_CHR(L_i).MaxProf & vbTab _
                         & A_Stat_CHR(L_i).SmDp

                For NNi = 1 To 201
                    s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffProf5(NNi)
                Next
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)
            Next

            s_ChampE = "##" & vbCrLf
            Print(NoE1, s_ChampE)

            s_ChampE = "## Depth distribution by Chromosome (for all accessions) step of 50 from 1 to 5 000" & vbCrLf
            s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbTab & "MDepth = Max depth" & vbTab & "SD = Sum of depth" & vbCrLf
            s_ChampE = s_ChampE & "# NChr" & vbTab & "CHR" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB" & vbTab & "MDepth" & vbTab & "SD"
            For L_i = 1 To 100
                s_ChampE = s_ChampE & vbTab & ((L_i - 1) * 50) + 1 & "->" & (L_i * 50)
            Next
            s_ChampE = s_ChampE & vbTab & ">5000" & vbCrLf
            Print(NoE1, s_ChampE)

            For L_i = 0 To I_NbChr - 1
                s_ChampE = CStr(L_i + 1) & vbTab _
                         & A_Stat_CHR(L_i).CHR & vbTab _
                         & A_Stat_CHR(L_i).MD & vbTab _
                         & A_Stat_CHR(L_i).ED & vbTab _
                         & A_Stat_CHR(L_i).Nc & vbTab _
                         & A_Stat_CHR(L_i).MaxProf & vbTab _
                         & A_Stat_CHR(L_i).SmDp
                For NNi = 1 To 101
                    s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffProf50(NNi)
                Next
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)
            Next


            If B_QOk = True Then
                s_ChampE = "##" & vbCrLf
                Print(NoE1, s_ChampE)
                s_ChampE = "## Quality distribution by Chromosome (for all accessions) steps of 5 from 0 to 100" & vbCrLf

                s_ChampE = s_ChampE & "## MD = Missing data" & vbTab & "ED = Excluded data" & vbTab & "NB = Valid data" & vbCrLf
                s_ChampE = s_ChampE & "#NCHR" & vbTab & "CHR" & vbTab & "MD" & vbTab & "ED" & vbTab & "NB"
                s_ChampE = s_ChampE & vbTab & "0->0"
                For L_i = 1 To 20
                    s_ChampE = s_ChampE & vbTab & ((L_i - 1) * 5) + 1 & "->" & (L_i * 5)
                Next
                s_ChampE = s_ChampE & vbCrLf
                Print(NoE1, s_ChampE)

                For L_i = 0 To I_NbChr - 1
                    s_ChampE = CStr(L_i + 1) & vbTab _
                             & A_Stat_CHR(L_i).CHR & vbTab _
                             & A_Stat_CHR(L_i).MD & vbTab _
                             & A_Stat_CHR(L_i).ED & vbTab _
                             & A_Stat_CHR(L_i).Nc
                    For NNi = 0 To 20
                        s_ChampE = s_ChampE & vbTab & A_Stat_CHR(L_i).EffDp.EffQual(NNi)
                    Next
                    s_ChampE = s_ChampE & vbCrLf
                    Print(NoE1, s_ChampE)
                Next
            End If

            ' The global file is closed only here, after the last table that depends on B_QOk.
            FileClose(NoE1)
        End If
        '
        If RW_Stats.Checked = True Then
            L_i = -1

            For L_j = 0 To I_NbW
                If W_Pos(L_j).Active = True Then
                    L_Deb = W_Pos(L_j).PF
                    L_i = L_j
                    Exit For
                End If
            Next
            If L_i <> -1 Then
                Do
                    L_i = -1

                    For L_j = 0 To I_NbW
                        If W_Pos(L_j).Active = True Then
                            If W_KB.Checked = True Then
                                If W_Pos(L_j).PD <= L_Deb Then
                                    L_i = L_j : L_Deb = W_Pos(L_j).PD
                                End If
                            Else
                                If W_Pos(L_j).ND <= L_Cpt5 Then
                                    L_i = L_j : L_Cpt5 = W_Pos(L_j).ND
                                End If
                            End If
                        End If
                    Next

                    If L_i <> -1 Then
                        Call Out_W(NoE3, NF, S_ChrPrec, W_Pos(L_i), B_SiteExc)             ' Edition du tableau W d'attente
                        W_Pos(L_i).Active = False              ' 1/03/2018
                        If W_KB.Checked = True Then
                            L_Deb = W_Pos(L_i).PF
                        Else
                            L_Cpt5 = W_Pos(L_i).NF
                        End If
                    End If
                Loop Until L_i = -1
            End If
            ' The site counters go at the very end of the window file, as its header announced,
            ' and then the file is closed.
            s_ChampE = "##" & vbCrLf & "## Sites in file: " & vbTab & L_Cpt1 & vbCrLf
            s_ChampE = s_ChampE & "## Rejected Sites: " & vbTab & L_Cpt11 & vbCrLf
            s_ChampE = s_ChampE & "## Valid Sites: " & vbTab & L_Cpt & vbCrLf
            s_ChampE = s_ChampE & "## Excluded Sites: " & vbTab & L_Cpt2 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of missing Allelic data (AD field):" & vbTab & L_Cpt3 & vbCrLf

            s_ChampE = s_ChampE & "## -> Because of minimum accession data:" & vbTab & L_Cpt9 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of mono allelic values data:" & vbTab & L_Cpt6 & vbCrLf    ' // 11/05/2018
            s_ChampE = s_ChampE & "## -> Because of multi allelic values data:" & vbTab & L_Cpt8 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of wrong Quality values:" & vbTab & L_Cpt10 & vbCrLf
            Print(NoE3, s_ChampE)
            FileClose(NoE3)

        End If

        ' The last chromosome's distribution rows are written here, because the in-loop flush only
        ' covers earlier chromosomes. Each file then receives the counters and is closed.
        If RD_Stats.Checked = True Then
            s_ChampE = "##" & vbCrLf & "## Sites in file: " & vbTab & L_Cpt1 & vbCrLf
            s_ChampE = s_ChampE & "## Rejected Sites: " & vbTab & L_Cpt11 & vbCrLf
            s_ChampE = s_ChampE & "## Valid Sites: " & vbTab & L_Cpt & vbCrLf
            s_ChampE = s_ChampE & "## Excluded Sites: " & vbTab & L_Cpt2 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of missing Allelic data (AD field):" & vbTab & L_Cpt3 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of minimum accession data:" & vbTab & L_Cpt9 & vbCrLf

            s_ChampE = s_ChampE & "## -> Because of mono allelic values data:" & vbTab & L_Cpt6 & vbCrLf    ' // 11/05/2018
            s_ChampE = s_ChampE & "## -> Because of multi allelic values data:" & vbTab & L_Cpt8 & vbCrLf
            s_ChampE = s_ChampE & "## -> Because of wrong Quality values:" & vbTab & L_Cpt10 & vbCrLf

            If A_Depth_Distr.Checked = True Then
                For NNi = 0 To NB_Distr_Dp
                    Out_Depth_D(NN_D_CHR(NNi), NF, LOC_CHR_DEPTH(NNi))
                    Print(NN_D_CHR(NNi), s_ChampE)
                    FileClose(NN_D_CHR(NNi))
                Next
            End If
            '
            If A_Ploidy_Distr.Checked = True Then
                For NNi = 0 To NB_Distr_Pl
                    Out_Ploid_D(NN_D_CHR_Pl(NNi), NF, LOC_CHR_PLOIDY(NNi))
                    Print(NN_D_CHR_Pl(NNi), s_ChampE)
                    FileClose(NN_D_CHR_Pl(NNi))
                Next
            End If
        End If
        ' Elapsed time is the difference of the two OLE date values, formatted as HH:mm:ss. The
        ' message shows valid sites over total data lines.
        TIME_Fin = TimeOfDay

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Title = "Completed scan procedure !"
        Msg = "Stats on VCF file " & Fich1 & vbCrLf
        Msg = Msg & "See in log file " & FichLog & " for created files" & vbCrLf
        Msg = Msg & Format(L_Cpt, "#,#") & " records scaned / " _
                  & Format(L_Cpt1, "#,#") & vbCrLf
        Msg = Msg & " in time of: " & Format(DateTime.FromOADate(TIME_Fin.ToOADate - TIME_Deb.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        Set_OutputFile_Name()

        ' The main window's cursor and progress bar are restored on the normal path, just as on
        ' every early exit above.
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub

End Class
