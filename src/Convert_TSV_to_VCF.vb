' Converts a tab-separated table of per-sample A, C, G and T read counts into a VCF file with one
' record per row, choosing REF and ALT alleles from the summed counts. The user picks the input
' TSV first (Input_File_Click, which also opens automatically the first time the form is shown),
' then the output VCF (FichVCF_Click), and only then is Lancer enabled. Lancer_Click reads the
' header to find the sample count and column layout, streams each data row into an AD genotype
' line, and closes the form when done. File paths pass through the Fich1/Repert1 and Fich2/Repert2
' fields, and the sample count is kept in the module-level UNb; Option Compare Text makes the
' string comparisons below case-insensitive.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Windows
Imports System.Windows.Forms.MessageBox
Imports System.Convert
Imports System.Math

Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting

Friend Class Convert_TSV_to_VCF
    ''' <summary>
    ''' Fich1/Repert1 hold the input TSV name and folder, and Fich2/Repert2 the output VCF name and
    ''' folder; each pair is joined with a backslash when the files are opened.
    ''' </summary>
    Dim Fich1 As String
    Dim Fich2 As String
    Dim Fich3 As String
    Dim Repert1 As String
    Dim Repert2 As String
    Dim Repert3 As String
    ''' <summary>
    ''' Set by Load and cleared on the first Shown event, so the input dialog opens automatically
    ''' only once.
    ''' </summary>
    Dim Init As Boolean
    Dim Suite As Boolean
    Dim Index_Ident As Short
    Dim SelectionI As New Choix_Individus
    Dim T_I_Sin_L As New T_SIndividus
    Dim NInd_Sel As Integer
    Dim i As Integer
    ''' <summary>
    ''' Lancer is disabled first, so a new input cannot be converted until an output file is chosen
    ''' again; a non-zero Err_No from Chx_Fichier leaves Fich1 unchanged but Lancer stays disabled.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        Dim NomSfx As String = ""

        Lancer.Enabled = False
        FichDis.Text = "No selected file..."

        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "TSV file (.tsv)|*.tsv|All files (*.*)|*.*"
        Fich_Opt.DialogTitle = "Choose the TSV file to convert"

        Dim Err_No As Integer

        Call Chx_Fichier(Fich_Opt, Err_No)
        If Err_No <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        FichVCFname.Text = "No selected file..."
        FichVCF.Enabled = False
        ' After this call Fich1 and Repert1 are used as a separate name and folder; Fich2 and
        ' Repert2 are seeded from them so the save dialog opens in the input's folder with its
        ' name.
        Call NOMFICHIER(Fich1, Repert1, Fich1, NomSfx)
        Repert2 = Repert1
        FichDis.Text = Fich1
        Fich2 = Fich1
        FichVCFname.Text = "No selected file..."
        FichVCF.Enabled = True
    End Sub
    ''' <summary>
    ''' This button is enabled only by Input_File_Click; Ecrit and RequireExt configure the dialog
    ''' for creating a .vcf file, and only a successful choice enables Lancer.
    ''' </summary>
    Private Sub FichVCF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FichVCF.Click
        Dim NomSfx As String = ""

        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.InitDir = Repert2
        Fich_Opt.FileName = Fich2
        Fich_Opt.RequireExt = "vcf"
        Fich_Opt.DialogTitle = "Choose VCF file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True

        Dim Err_No As Integer

        Call Chx_Fichier(Fich_Opt, Err_No)
        If Err_No <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        Call NOMFICHIER(Fich2, Repert2, Fich2, NomSfx)
        FichVCFname.Text = Fich2
        Lancer.Enabled = True

    End Sub
    ''' <summary>
    ''' Runs on every Shown event but acts only while Init is True, calling the input-file handler
    ''' as if its button were clicked.
    ''' </summary>
    Private Sub Filter_VCF_to_SNPVCF_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs())
        End If
    End Sub
    Private Sub Filter_VCF_to_SNPVCF_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' FTP is the module-wide font ratio; the form's font is scaled by it and made bold.
        Font = New System.Drawing.Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        Top = 0
        Left = 0
        Init = True
    End Sub

    ''' <summary>
    ''' Converts in one pass using legacy file numbers 1 (input) and 2 (output); the Finally block
    ''' closes both even if parsing a row throws.
    ''' </summary>
    Private Sub Lancer_Click(sender As Object, e As EventArgs) Handles Lancer.Click
        Dim Begin_Time As Date = TimeOfDay
        Dim Deb As Integer
        Dim nSNP, n As Long

        Input_File.Enabled = False
        FichVCF.Enabled = False
        Lancer.Enabled = False
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        ' If no output was chosen nothing is read or written, but the completion message still
        ' shows and the form closes.
        If FichVCFname.Text <> "No selected file..." Then
            FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
            ' OpenMode.Output creates or truncates the VCF file, so an unrecognised header leaves
            ' it empty.
            FileOpen(2, Repert2 & "\" & Fich2, OpenMode.Output)
            Try
            Dim Texte As String
            Dim Lect As String
            Dim T_Lect() As String

            ' Header lines end with vbLf only; the #CHROM line is left open so the sample names
            ' can be appended before its line feed.
            Texte = "##fileformat=VCFv4.2" & vbLf
            Texte &= "##fileDate=20150521" & vbLf
            Texte &= "##source=TELLAVEL Data Jane DOE musa.variants.Apr2015 Self-Made-XYZ" & vbLf
            Texte &= "##reference=file:///musa.variants.Apr2015.tsv" & vbLf
            Texte &= "##INFO=<ID=NS,Number=1,Type=Integer,Description=""Number of Samples With Data"">" & vbLf
            Texte &= "##INFO=<ID=DP,Number=1,Type=Integer,Description=""Total Depth"">" & vbLf
            Texte &= "##FORMAT=<ID=AD,Number=.,Type=Integer,Description=""Allelic depths for the reference and alternate alleles in the order listed"">" & vbLf
            Texte &= "##FORMAT=<ID=DP,Number=1,Type=Integer,Description=""Read Depth (only filtered reads used for calling)"">" & vbLf
            Texte &= "#CHROM" & vbTab & "POS" & vbTab & "ID" & vbTab & "REF" & vbTab & "ALT" & vbTab & "QUAL" & vbTab & "FILTER" & vbTab & "INFO" & vbTab & "FORMAT"

            Lect = LineInput(1)
            T_Lect = Split(Lect, vbTab)
            ' Recup is the last field index, one less than the column count.
            Dim Recup As Long = UBound(T_Lect)
            Dim i As Long

            UNb = 0
            ' With a leading SNP column each sample takes four columns from index 1; e.g. 9 fields
            ' give Recup 8, 8 Mod 4 = 0, so UNb = 2.
            If T_Lect(0) = "SNP" Then
                Dim Rest As Long

                Rest = Recup Mod 4
                If Rest = 0 Then
                    UNb = Recup / 4
                    Deb = 1
                End If
            ElseIf T_Lect(0) = "Chrom" Then
                Dim Rest As Long

                Rest = (Recup - 1) Mod 4
                If Rest = 0 Then
                    UNb = (Recup - 2) / 4
                    Deb = 2
                End If
            End If
            ' UNb stays 0 when the first field matches neither name or the column count does not
            ' fit the four-column layout, and then no line at all is written.
            If UNb > 0 Then
                For i = 1 To UNb
                    ' Each sample's name is the text of its first count column before the first
                    ' "_A", e.g. "S1_A" gives "S1".
                    Texte &= vbTab & Strings.Left(T_Lect(Deb + ((i - 1) * 4)), InStr(T_Lect(Deb + ((i - 1) * 4)), "_A") - 1)
                Next
                Texte &= vbLf
                Print(2, Texte)
                nSNP = 0
                n = 0
                ' n and nSNP are both incremented for every row, so the two counts shown are
                ' equal.
                While Not EOF(1) 'Création du fichier
                    Lect = LineInput(1)
                    nSNP += 1
                    n += 1
                    T_Lect = Split(Lect, vbTab)
                    Dim Chrom As String
                    Dim j, Pos As Long

                    ' In the SNP layout the first field packs chromosome and position, split at
                    ' the last underscore, so chr_1_500 gives chromosome chr_1 and position 500.
                    If Deb = 1 Then
                        j = InStrRev(T_Lect(0), "_")
                        Chrom = Strings.Left(T_Lect(0), j - 1)
                        Pos = CLng(Mid(T_Lect(0), j + 1))
                    Else
                        Chrom = T_Lect(0)
                        Pos = CLng(T_Lect(1))
                    End If
                    Dim L_AD(,) As Long
                    Dim L_AD_T() As Long
                    Dim L_D() As Long
                    Dim L_F() As Long
                    Dim L_R() As Long
                    Dim NbA1, NbA2, NbA3, NbA4 As Long
                    Dim NbInd, DP As Long
                    Dim Rec_A1, Rec_A2 As String

                    ' Arrays are sized 0 to UNb but filled from index 1, matching the 1-based
                    ' sample loop; rows 1 to 4 of L_AD hold the four count columns in order.
                    ReDim L_AD(4, UNb)
                    ReDim L_AD_T(UNb)
                    ReDim L_D(UNb)
                    ReDim L_F(UNb)
                    ReDim L_R(UNb)
                    NbA1 = 0
                    NbA2 = 0
                    NbA3 = 0
                    NbA4 = 0
                    NbInd = 0
                    DP = 0
                    Rec_A1 = ""
                    Rec_A2 = ""
                    ' Per sample the four consecutive columns are read as counts for indices 1 to
                    ' 4; DP sums every count over all samples, and NbInd counts samples with at
                    ' least one read.
                    For i = 1 To UNb
                        L_AD(1, i) = CLng(T_Lect(Deb + (4 * (i - 1))))
                        NbA1 += L_AD(1, i)
                        L_AD(2, i) = CLng(T_Lect(Deb + 1 + (4 * (i - 1))))
                        NbA2 += L_AD(2, i)
                        L_AD(3, i) = CLng(T_Lect(Deb + 2 + (4 * (i - 1))))
                        NbA3 += L_AD(3, i)
                        L_AD(4, i) = CLng(T_Lect(Deb + 3 + (4 * (i - 1))))
                        NbA4 += L_AD(4, i)
                        Recup = L_AD(1, i) + L_AD(2, i) + L_AD(3, i) + L_AD(4, i)
                        DP += Recup
                        If Recup > 0 Then NbInd += 1
                    Next
                    Dim LReel(4) As Double
                    Dim LRang(4) As Integer

                    LReel(1) = NbA1
                    LReel(2) = NbA2
                    LReel(3) = NbA3
                    LReel(4) = NbA4

                    ' Tri_Reel is given the four allele totals; the code below treats LRang(4) as
                    ' REF, LRang(3) as the first ALT, and LRang(2) then LRang(1) as further ALTs.
                    Call Tri_Reel(LReel, LRang, 1, 4)

                    ' Indices map to nucleotides as 1 = A, 2 = C, 3 = G, 4 = T, matching the
                    ' column order read above.
                    Select Case LRang(4)
                        Case 1
                            Rec_A1 = "A"
                        Case 2
                            Rec_A1 = "C"
                        Case 3
                            Rec_A1 = "G"
                        Case 4
                            Rec_A1 = "T"
                    End Select
                    ' The first ALT is written whatever its total, even zero.
                    Select Case LRang(3)
                        Case 1
                            Rec_A2 = "A"
                        Case 2
                            Rec_A2 = "C"
                        Case 3
                            Rec_A2 = "G"
                        Case 4
                            Rec_A2 = "T"
                    End Select
                    ' A third allele is added only when its total is positive, and a fourth only
                    ' when both it and the third are positive.
                    If LReel(LRang(2)) > 0 Then
                        Select Case LRang(2)
                            Case 1
                                Rec_A2 = Rec_A2 & ",A"
                            Case 2
                                Rec_A2 = Rec_A2 & ",C"
                            Case 3
                                Rec_A2 = Rec_A2 & ",G"
                            Case 4
                                Rec_A2 = Rec_A2 & ",T"
                        End Select
                        If LReel(LRang(1)) > 0 Then
                            Select Case LRang(1)
                                Case 1
                                    Rec_A2 = Rec_A2 & ",A"
                                Case 2
                                    Rec_A2 = Rec_A2 & ",C"
                                Case 3
                                    Rec_A2 = Rec_A2 & ",G"
                                Case 4
                                    Rec_A2 = Rec_A2 & ",T"
                            End Select
                        End If
                    End If
                    ' ID, QUAL and FILTER are written as missing; INFO carries NS and DP, and the
                    ' only FORMAT key is AD.
                    Texte = Chrom & vbTab & Pos & vbTab & "." & vbTab & Rec_A1 & vbTab & Rec_A2 & vbTab & "." & vbTab & "." & vbTab & "NS=" & NbInd & ";DP=" & DP & vbTab & "AD"
                    For i = 1 To UNb
                        ' Each sample's AD lists the REF count then the first ALT count, with the
                        ' other counts appended when the matching allele total is positive.
                        Texte &= vbTab & L_AD(LRang(4), i) & "," & L_AD(LRang(3), i)
                        If LReel(LRang(2)) > 0 Then
                            Texte &= "," & L_AD(LRang(2), i)
                        End If
                        If LReel(LRang(1)) > 0 Then
                            Texte &= "," & L_AD(LRang(1), i)
                        End If
                    Next
                    Texte &= vbLf
                    Print(2, Texte)
                    ' True when nSNP is a multiple of 10000: the counter label is refreshed and
                    ' file 2 is closed and reopened in Append mode, flushing what has been written
                    ' during long runs.
                    If nSNP = Int(nSNP / 10000) * 10000 Then
                        Count.Text = Format(n, "#,#") & " / " & Format(nSNP, "#,#")
                        Count.Refresh()
                        FileClose(2)
                        FileOpen(2, Repert2 & "\" & Fich2, OpenMode.Append)
                    End If
                End While
            End If
            Finally
            FileClose(1)
            FileClose(2)
            End Try
        End If
        Cursor = Cursors.Default
        Dim HF As Date = TimeOfDay
        Title = "Completed filter procedure !"
        Msg = "VCF file " & Fich1 & vbCrLf
        Msg &= "writen in VCF file " & Fich2 & vbCrLf
        Msg &= Format(n, "#,#") & " records kept / " & Format(nSNP, "#,#") & vbCrLf
        ' Elapsed time is the difference of the two OLE Automation date values, shown as hours,
        ' minutes and seconds.
        Msg &= " in time of: " & Format(DateTime.FromOADate((HF).ToOADate - (Begin_Time).ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.OkOnly + MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
        ' The form closes after the message whether or not any record was written.
        Me.Close()
    End Sub

End Class
