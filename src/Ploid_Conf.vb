' Builds and edits a ploidy configuration that holds one ploidy per accession per chromosome, plus
' optional position/ploidy overrides. Window_File_Click picks a tab-separated window statistics
' file. Read_window loads its "##" header into the filter controls and CT, takes the accession
' names from its title line and the windows from its rows into RCh, then fills Pl_Cf with the
' default ploidy. PLC_File_Click and Read_PLC instead rebuild Pl_Cf from a file that
' Save_Conf_Click wrote. The Units and Chroms lists set Act_Acc and Cur_Chr through the OUn and
' OChr maps. Maj_Data shows the selected entry in TabMod, and Wr_Data stores TabMod back whenever
' Modif is set. Option Compare Text makes every =, < and > on strings here case-insensitive, which
' affects the header matches, the name ordering and the file name checks.
Option Compare Text

Imports System.IO
Imports System.Math

Friend Class Ploid_Conf
    ''' <summary>
    ''' Values for one accession in one window, filled by Read_window from fixed column offsets of a
    ''' data row. MD, ED, NB and DP always come from the row. A to F are read only for the layout
    ''' without -H1..-H4 in the title, H1 to H4 only for the layout that has them, and A3/A4 only
    ''' when Di is False. Dy is NB divided by the window span.
    ''' </summary>
    Public Structure Va
        Dim MD As Integer
        Dim ED As Integer
        Dim NB As Integer
        Dim DP As Single
        Dim Dy As Single
        Dim A As Integer
        Dim B As Integer
        Dim C As Integer
        Dim D As Integer
        Dim E As Integer
        Dim F As Integer
        Dim H1 As Integer
        Dim H2 As Integer
        Dim H3 As Integer
        Dim H4 As Integer
        Dim PL As Integer
        Dim A1 As Integer
        Dim A2 As Integer
        Dim A3 As Integer
        Dim A4 As Integer
        Dim NbLH As Integer
        Dim LH1 As Integer
        Dim LH2 As Double
        Dim LH3 As Double
        Dim LH4 As Double
        Dim LW As Double
        Dim LPL As Single
    End Structure
    ''' <summary>
    ''' One window row: PD, PF and NP come from columns 2, 3 and 4. Dy is NP / (PF - PD); for
    ''' example 250 / (11000 - 1000) = 0.025. V is sized 0..UNb and is used from index 1.
    ''' </summary>
    Public Structure ChrW
        Dim PD As Int64
        Dim PF As Int64
        Dim NP As Int64
        Dim Dy As Single
        Dim V() As Va
    End Structure
    ''' <summary>
    ''' A chromosome's name from column 1 of its first row. Windows are stored in W from index 1,
    ''' and W(0) is created but never filled.
    ''' </summary>
    Public Structure Chr
        Dim N As String
        Dim W() As ChrW
    End Structure
    ''' <summary>
    ''' Configuration for one chromosome. PD and PF bound the positions that Pos_Validating accepts,
    ''' and Ac holds one entry per accession from index 1 to UNb.
    ''' </summary>
    Public Structure Pl_Chr
        Dim N As String
        Dim PD As Int64
        Dim PF As Int64
        Dim Ac() As Pl_Acc
    End Structure
    ''' <summary>
    ''' Pl is the accession's ploidy for the whole chromosome. Md lists the position overrides and
    ''' is Nothing when there are none, which Maj_Data, Wr_Data and Save_Conf_Click all test before
    ''' looping.
    ''' </summary>
    Public Structure Pl_Acc
        Dim NA As String
        Dim Pl As Byte
        Dim Md() As Pl_Mod
    End Structure
    ''' <summary>
    ''' One override: a position and the ploidy stored for it. Pl is a Byte, so a value above 255
    ''' throws when it is converted from text.
    ''' </summary>
    Public Structure Pl_Mod
        Dim PD As Int64
        Dim Pl As Byte
    End Structure
    ''' <summary>
    ''' Sorts ListView items numerically by the text of one column. It is installed on TabMod in
    ''' Ploid_Conf_Load, so positions sort by value ("900" before "1000") and not by text.
    ''' </summary>
    Public Class ListViewItemComparerNA
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Both texts go through CDec, so an item whose column is empty or not a number makes
            ' the comparison throw.
            Return Decimal.Compare(CDec(CType(x, ListViewItem).SubItems(col).Text), CDec(CType(y, ListViewItem).SubItems(col).Text))
        End Function
    End Class

    Private Fich1 As String
    ''' <summary>
    ''' Name of the window statistics file; its folder is Repert2. Read_window opens Repert2 &amp;
    ''' "\" &amp; Fich2.
    ''' </summary>
    Friend Fich2 As String
    ''' <summary>
    ''' Name of the configuration file that is edited and saved; its folder is Repert3. Both
    ''' Read_PLC and Save_Conf_Click use this pair.
    ''' </summary>
    Private Fich3 As String
    Private Fich4 As String
    Private NFich As String
    Private Repert1 As String
    Friend Repert2 As String
    Private Repert3 As String
    Private Repert4 As String
    ''' <summary>
    ''' Set to True at the start of each read. It becomes False when the header says all
    ''' multi-allelic sites are kept, and then each accession has two extra columns (A3, A4).
    ''' </summary>
    Private Di As Boolean
    ''' <summary>
    ''' Chromosomes from the window file, indexed by the chromosome number in column 0 of each row.
    ''' </summary>
    Friend RCh() As Chr
    Private Ch() As Chr
    ''' <summary>
    ''' True when the title line lacks the -H1..-H4 markers. Rows are then read with six values (A
    ''' to F) in place of four (H1 to H4).
    ''' </summary>
    Private New_V As Boolean
    Private NbWind As Short     ' Number of windows analysed
    Private W_Type As String
    Private W_Len As Long
    ''' <summary>
    ''' During Read_window this is the last chromosome number seen. Afterwards it is the Pl_Cf index
    ''' chosen through Chroms and OChr.
    ''' </summary>
    Private Cur_Chr As Integer
    Private NChr As Integer
    Private NbChr As Integer
    Private FichLog As String       ' Nom du fichier log
    Private Num_Fich As Integer    ' Numéro de la dernière unité analysée

    ''' <summary>
    ''' While True, Maj_Data returns at once. It stays True until a file has been read, because the
    ''' list events fire before Pl_Cf exists.
    ''' </summary>
    Private Init As Boolean = True
    Private Suite As Boolean

    Private Index_Ident As Short
    Private SelectionI As New Choix_Individus
    Private T_I_Sin_L As New T_SIndividus
    Private NInd_Sel As Integer
    Private NIind_Name() As String
    Private Ni_M As Long
    ''' <summary>
    ''' OChr(J) and OUn(J) give the Pl_Cf or UName index of the J-th name in ascending text order.
    ''' They are read with SelectedIndex + 1, and slot 0 is not filled.
    ''' </summary>
    Private OChr() As Short
    Private OUn() As Short
    Private Act_Acc As Integer
    Private W_V() As Integer
    Private W As Integer
    Private WS As Integer
    Private T_Si As Boolean
    Private T_Ss As Boolean
    Private SI As Long
    Private SS As Long
    Private AF As Short
    Private Ni_Mall As Short
    Private FS As Short
    Private MQ As Short
    Private QD As Short
    Private SOR As Short
    ''' <summary>
    ''' The configuration being edited, indexed 1..NbChr. It is filled from the window file or from
    ''' a saved file, then written out by Save_Conf_Click.
    ''' </summary>
    Public Pl_Cf() As Pl_Chr
    Private MyIt As ListViewItem
    ''' <summary>
    ''' True when TabMod was edited but not yet copied into Pl_Cf. Each handler that changes Cur_Chr
    ''' or Act_Acc, or that saves, calls Wr_Data first while it is set.
    ''' </summary>
    Private Modif As Boolean
    ''' <summary>
    ''' Header text from the file that was read, one line per vbCrLf. It is shown by
    ''' Info_Stats_Click and written back unchanged after the first lines of a saved file.
    ''' </summary>
    Friend CT As String
    Private NF As Integer
    ''' <summary>
    ''' Holds the tab fields 1 and up of the second line after the accession count line. Element 0
    ''' stays empty.
    ''' </summary>
    Private Exc_Acc() As String

    ''' <summary>
    ''' Copies the current chromosome and accession into the controls and rebuilds TabMod from its
    ''' Md list. It always ends by clearing Modif, because TabMod then matches the stored data.
    ''' </summary>
    Private Sub Maj_Data()
        If Init Then Return
        Unit_Box.Text = UName(Act_Acc)
        Dim K As Integer
        With Pl_Cf(Cur_Chr)
            Label8.Text = .N
            PD.Text = Format(.PD, "#,0.")
            PF.Text = Format(.PF, "#,0.")
            ' Ploidy is mapped to a list index by subtracting 2, so ploidy 2 selects the first
            ' entry of Pl_ChrA and ploidy 4 the third.
            Pl_ChrA.SelectedIndex = .Ac(Act_Acc).Pl - 2
            TabMod.Items.Clear()
            ' With no overrides, TabMod stays empty and the delete and update buttons are
            ' disabled, since there is no row to act on.
            If IsNothing(.Ac(Act_Acc).Md) Then
                Var_Del.Enabled = False
                Var_Upd.Enabled = False
                GoTo Suit_Maj_Data
            End If
            For K = 0 To UBound(.Ac(Act_Acc).Md)
                MyIt = New ListViewItem(.Ac(Act_Acc).Md(K).PD)
                MyIt.SubItems.Add(.Ac(Act_Acc).Md(K).Pl)
                TabMod.Items.Add(MyIt)
            Next K
        End With
Suit_Maj_Data:
        Modif = False
        Save_Conf.Enabled = True
    End Sub
    ''' <summary>
    ''' The reverse of Maj_Data: it rebuilds Md for the current chromosome and accession from TabMod
    ''' rows, in their displayed order. An empty list stores Nothing, so the saved Acc line then
    ''' carries no position/ploidy pairs.
    ''' </summary>
    Private Sub Wr_Data()
        Dim K As Integer
        With Pl_Cf(Cur_Chr)
            K = TabMod.Items.Count - 1
            If K = -1 Then
                .Ac(Act_Acc).Md = Nothing
            Else
                ReDim .Ac(Act_Acc).Md(K)
                K = 0
                For Each MyIt In TabMod.Items
                    ' Val reads the leading digits of the row text, so a text such as "1200x" is
                    ' stored as 1200.
                    .Ac(Act_Acc).Md(K).PD = CLng(Val(MyIt.Text))
                    .Ac(Act_Acc).Md(K).Pl = CType(MyIt.SubItems(1).Text, Byte)
                    K += 1
                Next
            End If
        End With
        Modif = False
        Save_Conf.Enabled = True
    End Sub
    ''' <summary>
    ''' Lets the user pick an identifiers file and loads it into IFI together with the accession
    ''' names. ListVar is then filled with each identifier column title so that a naming column can
    ''' be chosen.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichId.Click
        Dim Rep As String = ""
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Identifiers (.don)|*.don"
        Fich_Opt.InitDir = Repert4
        ' The proposed name is NomFich up to and including its first dot, followed by "don", so
        ' "run.vcf" gives "run.don".
        Fich_Opt.FileName = Microsoft.VisualBasic.Left(NomFich, InStr(NomFich, ".")) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Fich_Opt.CancelError = True
        Dim I, Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        ' A nonzero Retour from the dialog or from the loader ends the handler with the controls
        ' unchanged.
        If Retour Then Exit Sub
        Fich4 = Fich_Opt.FileName
        NOMFICHIER(Fich4, Repert4, Fich4, Rep)
        IFI.Chemin = Repert4
        IFI.Nom = Fich4
        Lect_DonC_New(IFI, UNb, UName, Retour)
        If Retour Then Exit Sub
        FichIdent.Text = Fich4
        ListVar.Visible = True
        ListVar.Items.Clear()
        For I = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(I, 0)))
        Next I
        ' Setting the index to 0 raises ListVar_SelectedIndexChanged, which renames the accessions
        ' from the first identifier column.
        ListVar.SelectedIndex = 0
        ListVar.Enabled = True
    End Sub
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click
        Title = "Parameters analysis of current results file"
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg += CT & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub
    ''' <summary>
    ''' Renames every accession from the chosen identifier column, then refills Units and OUn.
    ''' IFI.IdId(I) gives the identifier entry for accession I.
    ''' </summary>
    Private Sub ListVar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListVar.SelectedIndexChanged
        Index_Ident = CShort(ListVar.SelectedIndex)
        If Index_Ident = -1 Then Exit Sub
        Dim I, J, K, L As Integer
        If Index_Ident = 0 Then         ' Indice du N° du fichier source
            For I = 1 To UNb
                UName(I) = IFI.Ident(CShort(Index_Ident), IFI.IdId(I))
            Next I
        Else
            ' For any column other than 0, the value is followed by the column 0 value in
            ' brackets, for example "X" and "12" give "X-(12)". This keeps names apart when the
            ' chosen column repeats.
            For I = 1 To UNb
                UName(I) = IFI.Ident(CShort(Index_Ident), IFI.IdId(I)) & "-(" & IFI.Ident(0, IFI.IdId(I)) & ")"
            Next I
        End If
        With Units
            .Items.Clear()
            For I = 1 To UNb
                .Items.Add(UName(I))
            Next I
            ReDim OUn(.Items.Count)
            ' Each list entry is mapped to the first accession whose name matches it, compared
            ' case-insensitively. With unique names, OUn(J) is then J.
            For J = 1 To .Items.Count
                For K = 1 To UNb
                    If UName(K) = .Items(J - 1) Then
                        OUn(J) = CShort(K)
                        Exit For
                    End If
                Next K
            Next J
            ' Selecting entry 0 raises Units_SelectedIndexChanged, which sets Act_Acc and
            ' refreshes the display.
            .SelectedIndex = 0
        End With
    End Sub
    Private Sub Units_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Units.SelectedIndexChanged
        ' Pending TabMod edits belong to the previous accession, so they are written before
        ' Act_Acc changes. Otherwise Maj_Data would discard them.
        If Modif Then Wr_Data()
        Act_Acc = OUn(Units.SelectedIndex + 1)
        Maj_Data()
    End Sub
    Private Sub Chroms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chroms.SelectedIndexChanged
        ' Pending edits are saved under the old Cur_Chr before it is replaced, for the same reason
        ' as in Units_SelectedIndexChanged.
        If Modif Then Wr_Data()
        Cur_Chr = OChr(Chroms.SelectedIndex + 1)
        Maj_Data()
    End Sub
    Private Sub Pl_A_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pl_A.SelectedIndexChanged
        Acc_Upd.Enabled = True
    End Sub
    Private Sub Pl_ChrA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pl_ChrA.SelectedIndexChanged
        ' The update button is enabled only when the chosen value differs from the stored ploidy.
        ' Maj_Data sets this list to the stored value, so loading an entry does not enable the
        ' button.
        If Pl_Cf(Cur_Chr).Ac(Act_Acc).Pl = Pl_ChrA.SelectedItem Then Exit Sub
        CHR_Upd.Enabled = True
    End Sub
    Private Sub Pl_N_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pl_N.SelectedIndexChanged
        Var_Add.Enabled = True
    End Sub
    ''' <summary>
    ''' Applies the ploidy chosen in Pl_A to the current accession on every chromosome, 1 to NbChr,
    ''' leaving the position overrides as they are.
    ''' </summary>
    Private Sub Acc_Upd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Acc_Upd.Click
        Dim K As Integer
        ' Pending list edits are stored first, because Maj_Data below reloads TabMod from Pl_Cf.
        If Modif Then Wr_Data()
        For K = 1 To NbChr
            Pl_Cf(K).Ac(Act_Acc).Pl = Pl_A.SelectedItem
        Next K
        ' Clearing Pl_A raises Pl_A_SelectedIndexChanged, which enables Acc_Upd again. The button
        ' is therefore disabled only after this line.
        Pl_A.SelectedIndex = -1
        Maj_Data()
        Save_Conf.Enabled = True
        Acc_Upd.Enabled = False
    End Sub
    ''' <summary>
    ''' Changes the ploidy for the current chromosome and accession only. The change is kept in
    ''' Pl_Cf at once and is saved with the next Save_Conf_Click.
    ''' </summary>
    Private Sub CHR_Upd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHR_Upd.Click
        Pl_Cf(Cur_Chr).Ac(Act_Acc).Pl = Pl_ChrA.SelectedItem
        CHR_Upd.Enabled = False
        Save_Conf.Enabled = True
    End Sub
    ''' <summary>
    ''' All three edit buttons are disabled first, so that with no row selected none of them can act
    ''' on a stale index.
    ''' </summary>
    Private Sub TabMod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabMod.SelectedIndexChanged
        Var_Del.Enabled = False
        Var_Upd.Enabled = False
        Var_Add.Enabled = False
        If TabMod.SelectedItems.Count = 0 Then Exit Sub
        Pos.Text = TabMod.Items(TabMod.SelectedItems(0).Index).Text
        ' Setting Pl_N can raise Pl_N_SelectedIndexChanged, which enables Var_Add again when the
        ' chosen value changes.
        Pl_N.SelectedItem = TabMod.Items(TabMod.SelectedItems(0).Index).SubItems(1).Text
        Var_Del.Enabled = True
        Var_Upd.Enabled = True
    End Sub
    ''' <summary>
    ''' Adds a row with the position in Pos and the ploidy in Pl_N. Modif is set so that Wr_Data
    ''' stores the row before the selection changes or the file is saved.
    ''' </summary>
    Private Sub Var_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Var_Add.Click
        With TabMod
            MyIt = New ListViewItem(Pos.Text)
            MyIt.SubItems.Add(Pl_N.SelectedItem)
            .Items.Add(MyIt)
        End With
        Modif = True
    End Sub
    Private Sub Var_Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Var_Del.Click
        With TabMod
            .Items.RemoveAt(.SelectedItems(0).Index)
        End With
        Modif = True
    End Sub
    Private Sub Var_Upd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Var_Upd.Click
        With TabMod
            .Items(.SelectedItems(0).Index).Text = Pos.Text
            .Items(.SelectedItems(0).Index).SubItems(1).Text = Pl_N.SelectedItem
            ' A changed position can move the row, so the list is sorted again with the numeric
            ' comparer.
            .Sort()
        End With
        Modif = True
    End Sub
    Private Sub Pos_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pos.Enter
        Pos.SelectionStart = 0
        ' Selecting the whole text lets a new position replace the old one by typing.
        Pos.SelectionLength = Pos.MaxLength
    End Sub
    ''' <summary>
    ''' Keeps only digits, Backspace and Enter. Keys.D0 to D9 (48 to 57), Back (8) and Enter (13)
    ''' equal the character codes of those keys, so a key such as "Q" becomes 0 and is marked
    ''' handled.
    ''' </summary>
    Private Sub Pos_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Pos.KeyPress
        Dim KeyAscii As Short = CShort(Microsoft.VisualBasic.Asc(eventArgs.KeyChar))
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> Keys.Back And KeyAscii <> Keys.Enter Then
            KeyAscii = CShort(0)
        End If
        If KeyAscii Then
            If KeyAscii = Keys.Enter Then Me.Focus() Else Pos.Focus()
        End If
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        ' Enter also moves focus to the form and clamps the value at once, because Pos_Validating
        ' is called directly.
        If KeyAscii = 0 Then eventArgs.Handled = True Else If KeyAscii = Keys.Enter Then Pos_Validating(Me, New System.ComponentModel.CancelEventArgs)
    End Sub
    ''' <summary>
    ''' Clamps the typed position to the current chromosome's PD..PF. With PD 1000 and PF 50000,
    ''' 60000 becomes 50000. Empty text reads as 0 through Val, so it becomes PD whenever PD is
    ''' above 0.
    ''' </summary>
    Private Sub Pos_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Pos.Validating
        If Val(Pos.Text) < Pl_Cf(Cur_Chr).PD Then Pos.Text = CStr(Pl_Cf(Cur_Chr).PD)
        If Val(Pos.Text) > Pl_Cf(Cur_Chr).PF Then Pos.Text = CStr(Pl_Cf(Cur_Chr).PF)
    End Sub
    Private Sub Ploid_Conf_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    End Sub
    Private Sub Ploid_Conf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scales the form font by FTP and makes it bold.
        Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        Top = 0
        Left = 0
        Init = True
        ' Numeric sorting of TabMod by position, column 0, depends on this comparer.
        TabMod.ListViewItemSorter = New ListViewItemComparerNA(0)
        TabMod.FullRowSelect = True
    End Sub
    ''' <summary>
    ''' Reads the window statistics file. The header is parsed into the filter controls and CT, the
    ''' title line gives UNb and UName, and the rows go into RCh. On success, Pl_Cf and the Units,
    ''' Chroms and percent lists are rebuilt. Retour is 0 only when every line was parsed. Any
    ''' runtime error after the handler is set jumps to L0 with Retour still 1, closes the file and
    ''' shows an error message.
    ''' </summary>
    Friend Sub Read_window(ByRef Retour As Integer)
        ' This local W hides the class field of the same name. Here it records the largest window
        ' count found on any chromosome.
        Dim W As Integer

        '---- Lecture d'un fichier window ----
        Dim S As String
        Dim Prev As String
        Dim St() As String
        Dim I, J, L As Integer
        Dim NField As Long
        Dim Ncolon As Long
        Dim O As Boolean = True

        NF = FreeFile()     ' Windows file
        ' ---- ligne de titre ----

        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Input)
        Retour = 1
        Di = True
        CT = ""
        On Error GoTo 0
        ' From here on, an error goes to L0. An error raised by FileOpen above happens before this
        ' handler is set, so it reaches the caller.
        On Error GoTo L0

        NField = 0
        S = LineInput(NF)
        CT = ""
        ' Only a first line starting with "##" starts header parsing. Otherwise S keeps the first
        ' line and is treated as the title line.
        If Strings.Left(S, 2) = "##" Then
            CT = S & vbCrLf
            ' Every header line is added to CT. The loop stops on the "# NChr" line, which stays
            ' in S as the title line and is not added to CT.
            Do Until EOF(NF)
                S = LineInput(NF)
                If Strings.Left(S, 6) = "# NChr" Then
                    Exit Do
                End If
                CT &= S & vbCrLf
                ' The four lines after this title each set one checkbox when they name its
                ' category: checked if the line contains "kept", cleared otherwise. A line that
                ' does not name the category leaves its box unchanged.
                If Strings.Left(S, 38) = "## - Chromosome selection if present:" Then
                    S = LineInput(NF)           '####################### Chromosomes
                    CT &= S & vbCrLf
                    If InStr(S, "Nuclear") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_chr.Checked = True
                        Else
                            Incl_chr.Checked = False
                        End If
                    End If
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "Chloro") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_Chloro.Checked = True
                        Else
                            Incl_Chloro.Checked = False
                        End If
                    End If
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "Mito") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_Mito.Checked = True
                        Else
                            Incl_Mito.Checked = False
                        End If
                    End If
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "chrUn_random") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_0.Checked = True
                        Else
                            Incl_0.Checked = False
                        End If
                    End If
                ElseIf Strings.Left(S, 17) = "## - Accessions:" Then       '####################### Accessions
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    ' InStr returns the match position, so any nonzero value counts as True. When
                    ' all accessions are kept, nothing more is read from this section.
                    If InStr(S, "All accessions kept on:") Then
                        St = Split(S, vbTab)
                    Else
                        ' After the phrase is replaced by a tab, field 1 goes to NInd_Sel and
                        ' field 2 to UNb. A line with fewer fields raises an error that ends at
                        ' L0.
                        S = Replace(S, " accessions kept on ", vbTab)
                        St = Split(S, vbTab)
                        NInd_Sel = CInt(St(1))
                        UNb = CInt(St(2))
                        S = LineInput(NF)
                        CT &= S & vbCrLf
                        S = LineInput(NF)
                        CT &= S & vbCrLf
                        St = Split(S, vbTab)
                        ' Fields from index 1 onward are copied, so Exc_Acc(0) stays empty.
                        ReDim Exc_Acc(UBound(St))
                        For J = 1 To UBound(St)
                            Exc_Acc(J) = St(J)
                        Next J
                    End If
                ElseIf Strings.Left(S, 19) = "## - Site Filters:" Then    '####################### Sites Filters
                    ' All four filters are cleared first, so that only the filter lines found
                    ' below are enabled again.
                    F_QD.Checked = False
                    F_FS.Checked = False
                    F_SOR.Checked = False
                    F_MQ.Checked = False
                    ' The allele-validation block follows the site filters, so reaching it is what
                    ' ends this loop; that block is then read below. Reading past the end of the file
                    ' raises an error that lands on L0.
                    Do
                        S = LineInput(NF)
                        CT &= S & vbCrLf
                        If Strings.Left(S, 45) = "## - Validation of alleles for an accession:" Then
                            Exit Do
                        ElseIf InStr(S, "## - Sites with QD value less than ") > 0 Then
                            F_QD.Checked = True
                            S = Replace(S, "## - Sites with QD value less than ", "")
                            S = Replace(S, " are excluded (If QD values available)", "")
                            ' The value is what remains after the fixed prefix and suffix are
                            ' removed. CInt rounds a decimal text to even, so "2.5" becomes 2.
                            QD = CInt(S)
                            V_QD.Text = CStr(QD)
                        ElseIf InStr(S, "## - Sites with FS value grater than ") > 0 Then
                            F_FS.Checked = True
                            S = Replace(S, "## - Sites with FS value grater than ", "")
                            S = Replace(S, " are excluded (If FS values available)", "")
                            FS = CInt(S)
                            V_FS.Text = CStr(FS)
                        ElseIf InStr(S, "## - Sites with SOR value grater than") > 0 Then
                            F_SOR.Checked = True
                            S = Replace(S, "## - Sites with SOR value grater than", "")
                            S = Replace(S, " are excluded (If SOR values available)", "")
                            SOR = CInt(S)
                            V_SOR.Text = CStr(SOR)
                        ElseIf InStr(S, "## - Sites with MQ value grater less ") > 0 Then
                            F_MQ.Checked = True
                            S = Replace(S, "## - Sites with MQ value grater less ", "")
                            S = Replace(S, " are excluded (If MQ values available)", "")
                            MQ = CInt(S)
                            V_MQ.Text = CStr(MQ)
                        End If
                    Loop
                ElseIf Strings.Left(S, 25) = "## - Mono allelic sites:" Then
                    S = LineInput(NF)           '####################### Mono allelic sites
                    CT &= S & vbCrLf
                    If InStr(S, "excluded") > 0 Then
                        Excl_Mono_sites.Checked = True
                    Else
                        Excl_Mono_sites.Checked = False
                    End If
                ElseIf Strings.Left(S, 20) = "## - Depth Filters:" Then
                    S = LineInput(NF)           '####################### Depth Filters
                    CT &= S & vbCrLf
                    ' Field 2 of the tab-split line is either "None", which gives a threshold of 0
                    ' and an unchecked box, or a number read with CLng.
                    St = Split(S, vbTab)    '    Low_Dp_Fl & Low_Dp_Threshold
                    If St(2) = "None" Then
                        SI = 0
                        T_Si = False
                        CBox_Low_Deep.Checked = False
                    Else
                        SI = CLng(St(2))
                        T_Si = True
                        CBox_Low_Deep.Checked = True
                    End If
                    Low_Deep.Text = CStr(SI)
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    St = Split(S, vbTab)    '    High_Dp_Fl & High_Dp_Threshold
                    If St(2) = "None" Then
                        SS = 0
                        T_Ss = False
                        CBox_High_Deep.Checked = False
                    Else
                        SS = CLng(St(2))
                        T_Ss = True
                        CBox_High_Deep.Checked = True
                    End If
                    High_Deep.Text = CStr(SS)
                ElseIf Strings.Left(S, 26) = "## - Multi allelic sites:" Then
                    S = LineInput(NF)           '####################### Multi allelic sites
                    CT &= S & vbCrLf
                    ' When all multi-allelic sites are kept, each accession has two more columns
                    ' (A3, A4), so NField grows by 2 and Di turns False.
                    If InStr(S, "All sites are kept") > 0 Then
                        Di = False
                        NField += 2
                        M_All_All.Checked = True
                    ElseIf InStr(S, "Exclude, for an accession,") > 0 Then
                        M_All_Local.Checked = True
                    ElseIf InStr(S, "Exlude for all selected accessions") > 0 Then
                        M_All_Global.Checked = True
                    End If
                ElseIf Strings.Left(S, 37) = "## " & vbTab & "Sites kept if present at least in" Then
                    ' Split with no arguments breaks the line on every whitespace character, tabs
                    ' included, and keeps empty entries. Token 9 is therefore correct only for the
                    ' exact spacing of this line.
                    St = S.Split
                    Ni_M = CLng(St(9))
                ElseIf Strings.Left(S, 30) = "## - Window parameters values:" Then
                    S = LineInput(NF)           '####################### Window parameters values
                    CT &= S & vbCrLf
                    ' A line containing "kb" gives kB windows; any other text gives SNP windows.
                    ' W_Len comes from tab field 2 of the next line.
                    If InStr(S, "kb") Then
                        W_Type = "kB"
                    Else
                        W_Type = "SNP"
                    End If
                    S = LineInput(NF)           '#### SNP numbers
                    CT &= S & vbCrLf
                    St = Split(S, vbTab)
                    W_Len = CLng(St(2))
                    S = LineInput(NF)           '#### Windows number
                    CT &= S & vbCrLf
                    S = LineInput(NF)           '################################################
                    CT &= S & vbCrLf
                End If
                ' This test is outside the chain above, so it also handles the validation title
                ' that the site-filter loop leaves in S when it exits.
                If Strings.Left(S, 50) = "## - Validation of alleles for an accession:" Then
                    ' The relative-depth line is optional. A following line that matches neither
                    ' expected form is still consumed, but it is not added to CT.
                    S = LineInput(NF)           '####################### Allele
                    If Strings.Left(S, 50) = "## " & vbTab & "Only alleles with relative depth greater than:" Then
                        CT &= S & vbCrLf
                        St = S.Split
                        AF = CShort(St(9))
                        Al_Nb_Elim.Text = CStr(AF)
                        S = LineInput(NF)
                    End If
                    If Strings.Left(S, 39) = "## " & vbTab & "Allele kept if present at least in:" Then
                        CT &= S & vbCrLf
                        St = S.Split
                        Ni_Mall = CShort(St(9))
                    End If
                End If
            Loop
        End If

        ' The title line fixes the column layout. With all four -H1..-H4 markers each accession
        ' has 18 columns, otherwise 20, and 2 more when Di is False.
        If InStr(S, "-H1") > 0 And InStr(S, "-H2") > 0 And InStr(S, "-H3") > 0 And InStr(S, "-H4") > 0 Then
            NField += 18               ' Nbr de champs spécifique à chaque individu : H1 à H4
            New_V = False
        Else
            NField += 20              ' Nbr de champs spécifique à chaque individu
            New_V = True
        End If

        ' ---- Lecture de la ligne de titre ----

        St = Split(S, vbTab)
        Ncolon = UBound(St) + 1
        ' UNb = The number of accessions analysed
        UNb = CInt((Ncolon - 5) / NField)   '   5 = le nombre de champs système
        ReDim UName(UNb)
        For I = 1 To UNb
            ' Each name is taken from the accession's first column, from which the last three
            ' characters are dropped, so "S12-H1" gives "S12".
            UName(I) = St((I - 1) * NField + 5)
            UName(I) = Strings.Left(UName(I), Len(UName(I)) - 3)      ' supression de -H1, -H2, -H3 ou -H4
        Next I
        S = LineInput(NF)                                       ' Skip blanck line

        NbChr = 0
        Cur_Chr = 0
        ' A data row starts a new chromosome whenever column 0 changes. A "##" line ends the rows,
        ' and the lines after it are read and discarded below.
        Do While Not EOF(NF)
            S = LineInput(NF)
            If S = "##" Then Exit Do
            St = Split(S, vbTab)
            NChr = CInt(St(0))
            If NChr <> Cur_Chr Then
                NbChr += 1
                Cur_Chr = NChr
                L = 0                           ' L est le nombre de windows générées
                ' RCh is grown to the number of chromosomes seen, but it is indexed by the number
                ' in column 0. Numbers must therefore run 1, 2, 3… in file order, or the index
                ' falls outside RCh and the read ends at L0.
                ReDim Preserve RCh(NbChr)
                ReDim RCh(NChr).W(L)
                RCh(NChr).N = St(1)
            End If
            ' A row with 0 in column 4 creates no window.
            If CDbl(St(4)) = 0 Then Continue Do
            L += 1
            If L > W Then W = L
            ReDim Preserve RCh(NChr).W(L)
            ReDim RCh(NChr).W(L).V(UNb)
            RCh(NChr).W(L).PD = CLng(St(2))
            RCh(NChr).W(L).PF = CLng(St(3))
            RCh(NChr).W(L).NP = CLng(St(4))
            If RCh(NChr).W(L).NP > 0 Then
                ' Ncolon is reused here as the window span, PF - PD. It also divides each
                ' accession's NB below. Division is done in Double, so a zero span gives an
                ' infinite value rather than an error.
                Ncolon = RCh(NChr).W(L).PF - RCh(NChr).W(L).PD
                RCh(NChr).W(L).Dy = CSng(RCh(NChr).W(L).NP / Ncolon)
            End If
            For J = 1 To UNb
                ' The accession's block starts at column I + 4. With NField 20, accession 2 has I
                ' = 21 and MD in column 25, the same column the title used for its name.
                I = (J - 1) * NField + 1
                With RCh(NChr).W(L).V(J)
                    .MD = CInt(St(I + 4))
                    .ED = CInt(St(I + 5))
                    .NB = CInt(St(I + 6))
                    .DP = CSng(St(I + 7))
                    If .NB > 0 Then .Dy = CSng(.NB / Ncolon)

                    If New_V Then
                        .A = CInt(St(I + 8))
                        .B = CInt(St(I + 9))
                        .C = CInt(St(I + 10))
                        .D = CInt(St(I + 11))
                        .E = CInt(St(I + 12))
                        .F = CInt(St(I + 13))
                        I += 2
                    Else
                        .H1 = CInt(St(I + 8))
                        .H2 = CInt(St(I + 9))
                        .H3 = CInt(St(I + 10))
                        .H4 = CInt(St(I + 11))
                    End If

                    .PL = CInt(St(I + 12))
                    .A1 = CInt(St(I + 13))
                    .A2 = CInt(St(I + 14))
                    If Not Di Then
                        .A3 = CInt(St(I + 15))
                        .A4 = CInt(St(I + 16))
                        ' The two extra multi-allelic columns shift the remaining fields by 2 in
                        ' the same way.
                        I += 2
                    End If
                    .NbLH = CInt(St(I + 15))
                    .LH1 = CInt(St(I + 16))
                    .LH2 = CDbl(St(I + 17))
                    .LH3 = CDbl(St(I + 18))
                    .LH4 = CDbl(St(I + 19))
                    .LW = CDbl(St(I + 20))
                    .LPL = CSng(St(I + 21))
                End With
            Next
        Loop
        Do While Not EOF(NF)
            S = LineInput(NF)
        Loop
        Retour = 0
L0:
        ' Both the normal path and the error path reach this point, so the file is always closed
        ' before the results are used.
        FileClose(NF)
        If Retour = 0 Then

            ' One configuration entry is made per chromosome. PD comes from its first kept window
            ' and PF from its last. Every accession starts with the ploidy selected in Def_Pl,
            ' which Window_File_Click requires.
            ReDim Pl_Cf(NbChr)
            For I = 1 To NbChr
                With Pl_Cf(I)
                    .N = RCh(I).N
                    .PD = RCh(I).W(1).PD
                    .PF = RCh(I).W(UBound(RCh(I).W)).PF
                    ReDim .Ac(UNb)
                    For J = 1 To UNb
                        .Ac(J).NA = UName(J)
                        .Ac(J).Pl = CType(Def_Pl.SelectedItem, Byte)
                    Next J
                End With
            Next I

            With Units
                .Items.Clear()
                For I = 1 To UNb
                    Units.Items.Add(UName(I))
                Next I
                ' Repeated minimum search: each pass picks the smallest name greater than Prev.
                ' The "zzzzzzzzzzzzzzz" value gives each pass after the first a starting upper
                ' bound. For names "b", "A", "c" the result is OUn(1) = 2, OUn(2) = 1, OUn(3) = 3.
                ReDim OUn(.Items.Count)
                S = UName(1)
                Prev = ""
                J = 1
                OUn(1) = 1
                Do
                    For I = 1 To .Items.Count
                        If (UName(I) > Prev) And (UName(I) < S) Then
                            S = UName(I)
                            OUn(J) = CShort(I)
                        End If
                    Next
                    Prev = UName(OUn(J))
                    S = "zzzzzzzzzzzzzzz"
                    J += 1
                Loop While J <= .Items.Count
                .SelectedIndex = 0
            End With

            With Unit_Percent
                .Items.Clear()
                For I = 1 To UNb
                    .Items.Add(I)
                Next I
                ' Ni_M is stored as a count starting at 1, so it becomes an index by subtracting
                ' 1. A header without that line leaves Ni_M at 0 on the first read, and index -1
                ' clears the selection.
                .SelectedIndex = (Ni_M - 1)
            End With

            With Allel_Percent
                .Items.Clear()
                For I = 1 To UNb
                    .Items.Add(I)
                Next I
                .SelectedIndex = Ni_Mall - 1
            End With

            With Chroms
                .Items.Clear()
                For I = 1 To NbChr
                    ' "chrUn_random" is tested first because it also starts with "chr"; it becomes
                    ' "chr00". Other chr and Mito names get a two-digit number, so "chr3" becomes
                    ' "chr03" and text order matches numeric order up to 99. The text after the
                    ' prefix must convert with CInt.
                    If UCase(RCh(I).N) = "CHRUN_RANDOM" Then
                        RCh(I).N = Strings.Left(RCh(I).N, 3) & "00"
                    ElseIf UCase(Strings.Left(RCh(I).N, 3)) = "CHR" Then
                        RCh(I).N = Strings.Left(RCh(I).N, 3) & Format(CInt(Mid(RCh(I).N, 4)), "00")
                    ElseIf UCase(Strings.Left(RCh(I).N, 4)) = "MITO" Then
                        RCh(I).N = Strings.Left(RCh(I).N, 4) & Format(CInt(Mid(RCh(I).N, 5)), "00")
                    End If
                    .Items.Add(RCh(I).N)
                Next I
                ' Same ordered scan as for OUn, applied to chromosome names.
                ReDim OChr(.Items.Count)
                S = RCh(1).N
                Prev = ""
                J = 1
                OChr(1) = 1
                Do
                    For I = 1 To .Items.Count
                        If (RCh(I).N > Prev) And (RCh(I).N < S) Then
                            S = RCh(I).N
                            OChr(J) = CShort(I)
                        End If
                    Next
                    Prev = RCh(OChr(J)).N
                    S = "zzzzzzzzzzzzzzz"
                    J += 1
                Loop While J <= .Items.Count
                .SelectedIndex = 0
            End With
            ' Init is cleared before Maj_Data, which would otherwise return without filling the
            ' controls.
            Init = False
            Maj_Data()
            Exit Sub
        Else
            If Retour = 1 Then      'raise an error if the file's not what we expect, and prevent execution
                ' Err.Description still holds the error that jumped to L0, so it is shown to the
                ' user.
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg += "Please select another file..." & vbCrLf
                Msg += Err.Description & vbCrLf
            ElseIf Retour = 2 Then      'raise an error if the file's not what we expect, and prevent execution
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg += "Please select another file..." & vbCrLf
                Msg += Err.Description & vbCrLf
            ElseIf Retour = 3 Then      'raise an error if the file's not what we expect, and prevent execution
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg += "Please select another file..." & vbCrLf
                Msg += Err.Description & vbCrLf
            End If
        End If
        ' Only the error path reaches this point, because a successful read leaves through Exit
        ' Sub above.
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)       ' Display message.
    End Sub
    ''' <summary>
    ''' Reads a configuration file written by Save_Conf_Click. The header is parsed as in
    ''' Read_window, except that section titles are also added to CT and the header ends at the "##
    ''' Ploidy configuration description:" line. CHR and Acc lines then rebuild Pl_Cf. Error
    ''' handling, Retour and the message shown on failure work as in Read_window.
    ''' </summary>
    Private Sub Read_PLC(ByRef Retour As Integer)
        '---- Lecture d'un fichier plc ----
        Dim S As String
        Dim Prev As String
        Dim St() As String
        Dim J, K As Integer
        Dim N As Long
        Dim O As Boolean = True

        NF = FreeFile()
        ' ---- ligne de titre ----

        FileOpen(NF, Repert3 & "\" & Fich3, OpenMode.Input)
        Retour = 1
        Di = True
        CT = ""
        On Error GoTo L0
        S = LineInput(NF)
        If Strings.Left(S, 2) = "##" Then
            CT = S & vbCrLf
            Do Until EOF(NF)
                S = LineInput(NF)           '####################### Chromosomes
                If Strings.Left(S, 38) = "## - Chromosome selection if present:" Then
                    CT &= S & vbCrLf
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "Nuclear") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_chr.Checked = True
                        Else
                            Incl_chr.Checked = False
                        End If
                    End If
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "Chloro") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_Chloro.Checked = True
                        Else
                            Incl_Chloro.Checked = False
                        End If
                    End If
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "Mito") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_Mito.Checked = True
                        Else
                            Incl_Mito.Checked = False
                        End If
                    End If
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "chrUn_random") > 0 Then
                        If InStr(S, "kept") > 0 Then
                            Incl_0.Checked = True
                        Else
                            Incl_0.Checked = False
                        End If
                    End If
                ElseIf Strings.Left(S, 17) = "## - Accessions:" Then       '####################### Accessions
                    CT &= S & vbCrLf
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    If InStr(S, "All accessions kept on:") Then
                        St = Split(S, vbTab)
                    Else
                        S = Replace(S, " accessions kept on ", vbTab)
                        St = Split(S, vbTab)
                        NInd_Sel = CInt(St(1))
                        UNb = CInt(St(2))
                        S = LineInput(NF)
                        CT &= S & vbCrLf
                        S = LineInput(NF)
                        CT &= S & vbCrLf
                        St = Split(S, vbTab)
                        ReDim Exc_Acc(UBound(St))
                        For K = 1 To UBound(St)
                            Exc_Acc(K) = St(K)
                        Next K
                    End If
                ElseIf Strings.Left(S, 19) = "## - Site Filters:" Then    '####################### Sites Filters
                    CT &= S & vbCrLf
                    F_QD.Checked = False
                    F_FS.Checked = False
                    F_SOR.Checked = False
                    F_MQ.Checked = False
                    Do
                        S = LineInput(NF)
                        CT &= S & vbCrLf
                        ' Here the validation block is read inside the site-filter loop, and the
                        ' loop then exits. The outer loop goes on with the next header line.
                        If Strings.Left(S, 45) = "## - Validation of alleles for an accession:" Then
                            S = LineInput(NF)           '####################### Allele
                            If Strings.Left(S, 50) = "## " & vbTab & "Only alleles with relative depth greater than:" Then
                                CT &= S & vbCrLf
                                St = S.Split
                                AF = CShort(St(9))
                                Al_Nb_Elim.Text = CStr(AF)
                                S = LineInput(NF)
                            End If
                            If Strings.Left(S, 39) = "## " & vbTab & "Allele kept if present at least in:" Then
                                CT &= S & vbCrLf
                                St = S.Split
                                Ni_Mall = CShort(St(9))
                            End If
                            Exit Do
                        ElseIf InStr(S, "## - Sites with QD value less than ") > 0 Then
                            F_QD.Checked = True
                            S = Replace(S, "## - Sites with QD value less than ", "")
                            S = Replace(S, " are excluded (If QD values available)", "")
                            QD = CInt(S)
                            V_QD.Text = CStr(QD)
                        ElseIf InStr(S, "## - Sites with FS value grater than ") > 0 Then
                            F_FS.Checked = True
                            S = Replace(S, "## - Sites with FS value grater than ", "")
                            S = Replace(S, " are excluded (If FS values available)", "")
                            FS = CInt(S)
                            V_FS.Text = CStr(FS)
                        ElseIf InStr(S, "## - Sites with SOR value grater than") > 0 Then
                            F_SOR.Checked = True
                            S = Replace(S, "## - Sites with SOR value grater than", "")
                            S = Replace(S, " are excluded (If SOR values available)", "")
                            SOR = CInt(S)
                            V_SOR.Text = CStr(SOR)
                        ElseIf InStr(S, "## - Sites with MQ value grater less ") > 0 Then
                            F_MQ.Checked = True
                            S = Replace(S, "## - Sites with MQ value grater less ", "")
                            S = Replace(S, " are excluded (If MQ values available)", "")
                            MQ = CInt(S)
                            V_MQ.Text = CStr(MQ)
                        End If
                    Loop
                ElseIf Strings.Left(S, 25) = "## - Mono allelic sites:" Then
                    CT &= S & vbCrLf
                    S = LineInput(NF)           '####################### Mono allelic sites
                    CT &= S & vbCrLf
                    If InStr(S, "excluded") > 0 Then
                        Excl_Mono_sites.Checked = True
                    Else
                        Excl_Mono_sites.Checked = False
                    End If
                ElseIf Strings.Left(S, 20) = "## - Depth Filters:" Then
                    CT &= S & vbCrLf
                    S = LineInput(NF)           '####################### Depth Filters
                    CT &= S & vbCrLf
                    St = Split(S, vbTab)    '    Low_Dp_Fl & Low_Dp_Threshold
                    If St(2) = "None" Then
                        SI = 0
                        T_Si = False
                        CBox_Low_Deep.Checked = False
                    Else
                        SI = CLng(St(2))
                        T_Si = True
                        CBox_Low_Deep.Checked = True
                    End If
                    Low_Deep.Text = CStr(SI)
                    S = LineInput(NF)
                    CT &= S & vbCrLf
                    St = Split(S, vbTab)    '    High_Dp_Fl & High_Dp_Threshold
                    If St(2) = "None" Then
                        SS = 0
                        T_Ss = False
                        CBox_High_Deep.Checked = False
                    Else
                        SS = CLng(St(2))
                        T_Ss = True
                        CBox_High_Deep.Checked = True
                    End If
                    High_Deep.Text = CStr(SS)
                ElseIf Strings.Left(S, 26) = "## - Multi allelic sites:" Then
                    CT &= S & vbCrLf
                    S = LineInput(NF)           '####################### Multi allelic sites
                    CT &= S & vbCrLf
                    ' The multi-allelic setting only updates Di and the radio buttons, because no
                    ' column counts are computed from this file.
                    If InStr(S, "All sites are kept") > 0 Then
                        Di = False
                        M_All_All.Checked = True
                    ElseIf InStr(S, "Exclude, for an accession,") > 0 Then
                        M_All_Local.Checked = True
                    ElseIf InStr(S, "Exlude for all selected accessions") > 0 Then
                        M_All_Global.Checked = True
                    End If
                ElseIf Strings.Left(S, 37) = "## " & vbTab & "Sites kept if present at least in" Then
                    CT &= S & vbCrLf
                    St = S.Split
                    Ni_M = CLng(St(9))
                ElseIf Strings.Left(S, 30) = "## - Window parameters values:" Then
                    CT &= S & vbCrLf
                    S = LineInput(NF)           '####################### Window parameters values
                    CT &= S & vbCrLf
                    If InStr(S, "kb") Then
                        W_Type = "kB"
                    Else
                        W_Type = "SNP"
                    End If
                    S = LineInput(NF)           '#### SNP numbers
                    CT &= S & vbCrLf
                    St = Split(S, vbTab)
                    W_Len = CLng(St(2))
                    S = LineInput(NF)           '#### Windows number
                    CT &= S & vbCrLf
                    S = LineInput(NF)           '#############################################
                    CT &= S & vbCrLf
                Else
                    ' The marker line that Save_Conf_Click writes ends the header. Any other
                    ' unmatched "##" line is kept in CT.
                    If S = "## Ploidy configuration description:" Then Exit Do
                    CT &= S & vbCrLf
                End If
            Loop
        End If
        ' UNb is reset on each CHR line, so after the loop it is the number of Acc lines of the
        ' last chromosome. Names are then taken from chromosome 1, so every chromosome must list
        ' the same accessions in the same order.
        NbChr = 0
        UNb = 0
        ReDim Pl_Cf(NbChr)
        Do While Not EOF(NF)
            S = LineInput(NF)
            St = Split(S, vbTab)
            ' CHR lines are tab fields: "CHR", index, name, PD, PF. The index field is ignored,
            ' and the position in Pl_Cf comes from the order of the lines.
            If St(0) = "CHR" Then
                NbChr += 1
                ReDim Preserve Pl_Cf(NbChr)
                With Pl_Cf(NbChr)
                    .N = St(2)
                    .PD = CLng(St(3))
                    .PF = CLng(St(4))
                    UNb = 0
                    ReDim .Ac(UNb)
                End With
            ElseIf St(0) = "Acc" Then
                UNb += 1
                With Pl_Cf(NbChr)
                    ReDim Preserve .Ac(UNb)
                    With .Ac(UNb)
                        .NA = St(2)
                        .Pl = CByte(St(3))
                        N = CLng((UBound(St) - 3) / 2)
                        If N > 0 Then
                            ReDim .Md(N - 1)
                            For J = 4 To UBound(St) Step 2
                                K = CInt((J - 4) / 2)
                                .Md(K).PD = CLng(St(J))
                                .Md(K).Pl = CByte(St(J + 1))
                            Next
                        End If
                    End With
                End With
            End If
        Loop
        Retour = 0
L0:
        FileClose(NF)
        If Retour = 0 Then
            With Chroms
                .Items.Clear()
                For J = 1 To NbChr
                    ' Names are normalised as in Read_window, so the normalised form is what
                    ' Save_Conf_Click writes back.
                    If UCase(Pl_Cf(J).N) = "CHRUN_RANDOM" Then
                        Pl_Cf(J).N = Strings.Left(Pl_Cf(J).N, 3) & "00"
                    ElseIf UCase(Strings.Left(Pl_Cf(J).N, 3)) = "CHR" Then
                        Pl_Cf(J).N = Strings.Left(Pl_Cf(J).N, 3) & Format(CInt(Mid(Pl_Cf(J).N, 4)), "00")
                    ElseIf UCase(Strings.Left(Pl_Cf(J).N, 4)) = "MITO" Then
                        Pl_Cf(J).N = Strings.Left(Pl_Cf(J).N, 4) & Format(CInt(Mid(Pl_Cf(J).N, 5)), "00")
                    End If
                    .Items.Add(Pl_Cf(J).N)
                Next J
                ReDim OChr(.Items.Count)
                S = Pl_Cf(1).N
                Prev = ""
                K = 1
                OChr(1) = 1
                Do
                    For J = 1 To .Items.Count
                        If (Pl_Cf(J).N > Prev) And (Pl_Cf(J).N < S) Then
                            S = Pl_Cf(J).N
                            OChr(K) = CShort(J)
                        End If
                    Next
                    Prev = Pl_Cf(OChr(K)).N
                    S = "zzzzzzzzzzzzzzz"
                    K += 1
                Loop While K <= .Items.Count
                .SelectedIndex = 0
            End With
            ReDim UName(UNb)
            For J = 1 To UNb
                UName(J) = Pl_Cf(1).Ac(J).NA
            Next J
            With Units
                .Items.Clear()
                For J = 1 To UNb
                    Units.Items.Add(UName(J))
                Next J
                ReDim OUn(.Items.Count)
                S = UName(1)
                Prev = ""
                K = 1
                OUn(1) = 1
                Do
                    For J = 1 To .Items.Count
                        If (UName(J) > Prev) And (UName(J) < S) Then
                            S = UName(J)
                            OUn(K) = CShort(J)
                        End If
                    Next
                    Prev = UName(OUn(K))
                    S = "zzzzzzzzzzzzzzz"
                    K += 1
                Loop While K <= .Items.Count
                .SelectedIndex = 0
            End With
            With Unit_Percent
                .Items.Clear()
                For J = 1 To UNb
                    .Items.Add(J)
                Next J
                .SelectedIndex = 0
            End With
            ' Ni_M and Ni_Mall are not reset by this method. If the header lacks their lines, the
            ' values from an earlier read are used.
            Unit_Percent.SelectedIndex = Ni_M - 1
            With Allel_Percent
                .Items.Clear()
                For J = 1 To UNb
                    .Items.Add(J)
                Next J
                .SelectedIndex = 0
            End With
            Allel_Percent.SelectedIndex = Ni_Mall - 1

            Init = False
            Maj_Data()
            Exit Sub
        Else
            If Retour = 1 Then      'raise an error if the file's not what we expect, and prevent execution
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg += "Please select another file..." & vbCrLf
                Msg += Err.Description & vbCrLf
            ElseIf Retour = 2 Then      'raise an error if the file's not what we expect, and prevent execution
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg += "Please select another file..." & vbCrLf
                Msg += Err.Description & vbCrLf
            ElseIf Retour = 3 Then      'raise an error if the file's not what we expect, and prevent execution
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg += "Please select another file..." & vbCrLf
                Msg += Err.Description & vbCrLf
            End If
        End If
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)       ' Display message.
    End Sub

    ''' <summary>
    ''' Stores pending list edits, then overwrites Repert3\Fich3. It writes two dated title lines,
    ''' CT, the marker line that Read_PLC stops at, and one CHR line per chromosome followed by one
    ''' Acc line per accession. Print adds no line break, so each line carries its own vbCrLf.
    ''' </summary>
    Private Sub Save_Conf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Conf.Click
        If Modif Then Wr_Data()
        NF = FreeFile()
        FileOpen(NF, Repert3 & "\" & Fich3, OpenMode.Output)
        Dim I, J, K As Integer
        Dim S As String
        S = "## " & DateString & " - " & TimeString & vbCrLf
        S &= "## Ploidy configuration file for SNP calling" & vbCrLf
        Print(NF, S)
        Print(NF, CT)
        S = "## Ploidy configuration description:" & vbCrLf
        Print(NF, S)
        For I = 1 To UBound(Pl_Cf)
            With Pl_Cf(I)
                S = "CHR" & vbTab & I & vbTab & .N & vbTab & .PD & vbTab & .PF & vbCrLf
                Print(NF, S)
                For J = 1 To UNb
                    With .Ac(J)
                        ' The accession line ends with its tab-separated position/ploidy pairs in
                        ' Md order. This is the layout Read_PLC splits back into pairs from field
                        ' 4 onward.
                        S = "Acc" & vbTab & J & vbTab & .NA & vbTab & .Pl
                        If Not IsNothing(.Md) Then
                            For K = 0 To UBound(.Md)
                                S &= vbTab & .Md(K).PD & vbTab & .Md(K).Pl
                            Next K
                        End If
                    End With
                    S &= vbCrLf
                    Print(NF, S)
                Next J
            End With
        Next I
        FileClose(NF)
    End Sub
    ''' <summary>
    ''' Starts a new configuration from a window statistics file. It needs a default ploidy first,
    ''' then reads the window file and asks for the name of the plc file to create. PLC_File is
    ''' disabled, so a session uses only one source.
    ''' </summary>
    Private Sub Window_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Window_File.Click
        If Def_Pl.SelectedIndex = -1 Then
            Title = "Warning !"
            Msg = "You must select a default ploidy value" & vbCrLf
            Msg &= "for the sample before creating a ploidy configuation file !" & vbCrLf
            Msg &= "Please select a value before and retry..." & vbCrLf
            DgDef = vbOKOnly + vbInformation
            Response = MsgBox(Msg, DgDef, Title)
            Def_Pl.Focus()
            Exit Sub
        End If

        Dim Rep As String = ""
        File_Window.Text = "No selected file..."
        File_PLC.Text = "No selected file..."
        PLC_File.Enabled = False
        Chx_FichInit(Fich_Opt)
        Fich_Opt.FileName = ""
        ' The window filter is added to the filters set by Chx_FichInit.
        Fich_Opt.Filters = Fich_Opt.Filters & "Window statistics file results|Stats-Window-*.txt"
        Fich_Opt.DialogTitle = "Choose the window results file to use"
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Rep)
        Read_window(Retour)
        If Retour Then Exit Sub
        File_Window.Text = Fich2
        Chx_FichInit(Fich_Opt)
        ' Mid from character 14 drops the first 13 characters, the length of "Stats-Window-". The
        ' text up to the first dot is then kept, so "Stats-Window-run1.txt" proposes "run1".
        Fich3 = Mid(Fich2, 14)
        Fich3 = Strings.Left(Fich3, Microsoft.VisualBasic.InStr(Fich3, ".") - 1)
        Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Chx_Fichier(Fich_Opt, Retour)
        If Retour Then Exit Sub
        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, Rep)
        ' A name equal to Fich1, compared case-insensitively, is refused, and the plc file is left
        ' unset.
        If Fich3 = Fich1 Then
            Title = "File name error !"
            Msg = "Selected file name is the same as VCF input file !" & vbCrLf
            Msg += "Please give a different file name..." & vbCrLf
            Msg += Err.Description & vbCrLf
            DgDef = vbOKOnly + vbCritical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        File_PLC.Text = Fich3
        Conf_PL.Enabled = True
        PLC_File.Enabled = False
    End Sub
    ''' <summary>
    ''' Opens an existing plc file for editing. The dialog uses Ecrit set to False, unlike
    ''' Window_File_Click. The file goes through the same Fich1 name check, then Read_PLC loads it,
    ''' and Window_File is disabled after a successful read.
    ''' </summary>
    Private Sub PLC_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLC_File.Click
        Dim Rep As String = ""
        Chx_FichInit(Fich_Opt)
        Fich3 = ""
        Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to edit..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = False
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour Then Exit Sub
        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, Rep)
        If Fich3 = Fich1 Then
            Title = "File name error !"
            Msg = "Selected file name is the same as VCF input file !" & vbCrLf
            Msg += "Please give a different file name..." & vbCrLf
            Msg += Err.Description & vbCrLf
            DgDef = vbOKOnly + vbCritical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        Read_PLC(Retour)
        If Retour Then Exit Sub
        File_PLC.Text = Fich3
        Window_File.Enabled = False
        Conf_PL.Enabled = True
    End Sub
End Class
