' Lets the user split a table of individuals into groups, held in T_I.Ind2 as 1 (selected), 0
' (unselected) and 2 (excluded), and shown in List_S, List_U and List_X. The calling form's name
' is read from T_Appelant on Load and on each later showing. It picks which shared table T_I uses,
' which caller stays disabled while this form is open, and how many selected individuals Valider
' needs. Every move updates a list view and Ind2 together, so the two stay in step. On opening, a
' copy of Ind2 is kept in S for Annuler; Valider and Annuler both end in Fermer, which calls back
' into the caller and hides the form.
Option Compare Text
Partial Class Choix_Individus
    Dim Comment As String
    ''' <summary>
    ''' Repert2 holds the folder of the chosen identifiers file and is reused as the dialog's
    ''' starting folder on the next pick; Fich2 holds the file name.
    ''' </summary>
    Dim Repert2, Fich2 As String, TT As String
    ''' <summary>
    ''' Init is True only while Load runs, so the Activated handler skips its own setup during the
    ''' first showing.
    ''' </summary>
    Dim Init As Boolean
    ''' <summary>
    ''' Affiche is set on the first activation after opening and cleared by Fermer. It stops later
    ''' activations, such as returning from the file dialog, from retaking the snapshot in S and
    ''' rebuilding the lists.
    ''' </summary>
    Dim Affiche As Boolean
    ''' <summary>
    ''' Filled by Lect_DonC_New in FichId_Click: Ident(k, 0) is the heading of identifier column k,
    ''' and IdId(I) gives the column holding individual I's value.
    ''' </summary>
    Public IFI As Ifiant
    Private Index_Ident As Short
    ''' <summary>
    ''' j is shared scratch: handlers first put the number from a row's second column in it, then
    ''' replace that with the individual's position through T_I.Indiv.
    ''' </summary>
    Private I, j As Short
    ''' <summary>
    ''' Ni individuals indexed from 1: Ind0 is the display label, Ind1 the number, Ind2 the group,
    ''' and Indiv maps a number back to its position.
    ''' </summary>
    Private T_I As T_SIndividus
    Dim Appelant As String
    Dim MyIt As ListViewItem
    ''' <summary>
    ''' Copy of Ind2 taken when the form is shown, indexed like T_I, and used only by Annuler_Click.
    ''' </summary>
    Dim S() As Byte
    Private WithEvents List_S As New System.Windows.Forms.ListView
    Private WithEvents List_U As New System.Windows.Forms.ListView
    Private WithEvents List_X As New System.Windows.Forms.ListView
    ''' <summary>
    ''' Rebuilds all three list views from Ind2; an Ind2 value other than 0, 1 or 2 leaves the
    ''' individual in no list.
    ''' </summary>
    Private Sub Actu_Listes()
        Dim I As Integer

        Cursor = Cursors.WaitCursor
        List_U.Items.Clear()
        List_S.Items.Clear()
        List_X.Items.Clear()
        ' The lists are detached from the form and filled inside BeginUpdate, then attached again;
        ' List_X returns only for the four callers that use an excluded group, the same ones Load
        ' widens the form for.
        Controls.Remove(List_S)
        Controls.Remove(List_U)
        Controls.Remove(List_X)
        List_S.BeginUpdate()
        List_U.BeginUpdate()
        List_X.BeginUpdate()

        For I = 1 To T_I.Ni

            If T_I.Ind2(I) = 0 Then
                MyIt = New ListViewItem(T_I.Ind0(I))
                ' The number is right-aligned to five characters so the column lines up and,
                ' compared as text, follows numeric order: "   42" sorts before "  100" because a
                ' space sorts before a digit.
                MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(I))), 5))
                List_U.Items.Add(MyIt)
            ElseIf T_I.Ind2(I) = 1 Then
                MyIt = New ListViewItem(T_I.Ind0(I))
                MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(I))), 5))
                List_S.Items.Add(MyIt)
            ElseIf T_I.Ind2(I) = 2 Then
                MyIt = New ListViewItem(T_I.Ind0(I))
                MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(I))), 5))
                List_X.Items.Add(MyIt)
            End If

        Next

        List_S.EndUpdate()
        List_U.EndUpdate()
        List_X.EndUpdate()
        Controls.Add(List_S)
        Controls.Add(List_U)

        If Appelant = "SNP_Call" Or Appelant = "SNP_Cons" Or Appelant = "SNP_Dis" Or Appelant = "SNP_SpecAll_Ident" Then
            Controls.Add(List_X)
        End If

        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Sets button states and counters after every change. By default Valider needs at least two
    ''' selected individuals; the caller checks below change this to at least one for the kinship
    ''' _EX forms and SNP_Cons, and to exactly two for Acc_Compare.
    ''' </summary>
    Private Sub Refresh_Listes()

        If List_U.Items.Count > 0 Then
            Select_All.Enabled = True
        Else
            Select_All.Enabled = False
        End If
        If List_S.Items.Count > 0 Then
            UnSelect_All.Enabled = True
        Else
            UnSelect_All.Enabled = False
        End If

        ' Both move-selection buttons start disabled; the SelectedIndexChanged handlers enable
        ' them again once rows are highlighted.
        Select_Select.Enabled = False
        Unselect_Select.Enabled = False


        If List_S.Items.Count < 2 Then
            Valider.Enabled = False
        Else
            Valider.Enabled = True
        End If

        If Appelant = "SNP_Kinship_2_EX" Then
            If List_S.Items.Count < 1 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        ElseIf Appelant = "SNP_Kinship_3_EX" Then
            If List_S.Items.Count < 1 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        ElseIf Appelant = "SNP_Kinship_2_Parent" Then
            If List_S.Items.Count < 2 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        ElseIf Appelant = "SNP_Kinship_3_Parent" Then
            If List_S.Items.Count < 2 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        ElseIf Appelant = "SNP_SpecAll_Ident" Then
            If List_S.Items.Count < 2 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        ElseIf Appelant = "SNP_Cons" Then
            If List_S.Items.Count < 1 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        ElseIf Appelant = "Acc_Compare" Then
            If List_S.Items.Count < 2 Or List_S.Items.Count > 2 Then
                Valider.Enabled = False
            Else
                Valider.Enabled = True
            End If
        End If

        NB_Tot.Text = "Total = " & CStr(T_I.Ni)
        NB_D.Text = CStr(CStr(List_U.Items.Count))
        NB_A.Text = CStr(CStr(List_S.Items.Count))

    End Sub
    ''' <summary>
    ''' Restores Ind2 to the snapshot in S. Individuals whose snapshot was 1 are highlighted in
    ''' List_U and moved to List_S; then those whose snapshot was 0 are highlighted in List_S and
    ''' moved back. Only these two snapshot values are put back. Annul = True tells the caller the
    ''' choice was abandoned.
    ''' </summary>
    Private Sub Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annuler.Click
        Dim I As Integer
        Annul = True
        For I = 1 To T_I.Ni
            If T_I.Ind2(I) <> S(I) Then
                If S(I) = 1 Then
                    For j = 0 To List_U.Items.Count - 1
                        ' Rows are matched on the number column, converted with CDbl so the
                        ' padding spaces do not matter.
                        If CDbl(List_U.Items(j).SubItems(1).Text) = T_I.Ind1(I) Then
                            List_U.Items(j).Selected = True
                            Exit For
                        End If
                    Next
                    T_I.Ind2(I) = S(I)
                End If
            End If
        Next
        For i = 0 To List_U.SelectedItems.Count - 1
            ' The padded text converts implicitly to a number, so "   42" gives 42, and Indiv(42)
            ' gives that individual's position in T_I.
            j = List_U.SelectedItems(i).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(j))), 5))
            List_S.Items.Add(MyIt)
            T_I.Ind2(j) = 1
        Next
        ' Each pass removes the first highlighted row. Removal shrinks SelectedItems, so index 0
        ' always names the next row, while the loop count was fixed at the start.
        For i = 0 To List_U.SelectedItems.Count - 1
            j = List_U.SelectedItems(0).Index
            List_U.Items.RemoveAt(j)
        Next
        '
        For I = 1 To T_I.Ni
            If T_I.Ind2(I) <> S(I) Then
                If S(I) = 0 Then
                    For j = 0 To List_S.Items.Count - 1
                        If CDbl(List_S.Items(j).SubItems(1).Text) = T_I.Ind1(I) Then
                            List_S.Items(j).Selected = True
                        End If
                    Next
                    T_I.Ind2(I) = S(I)
                End If
            End If
        Next
        For i = 0 To List_S.SelectedItems.Count - 1
            j = List_S.SelectedItems(i).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(j))), 5))
            List_U.Items.Add(MyIt)
            T_I.Ind2(j) = 0
        Next
        For i = 0 To List_S.SelectedItems.Count - 1
            j = List_S.SelectedItems(0).Index
            List_S.Items.RemoveAt(j)
        Next
        Fermer()
    End Sub
    ''' <summary>
    ''' Lets the user pick a .don identifiers file, loads it into IFI and lists its identifier
    ''' columns in ListVar. A nonzero Ok from the dialog or from the reader stops here with the
    ''' lists unchanged.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichId.Click
        Dim Comment As String
        Dim I As Integer, Ok As Integer

        Comment = ""
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Identifiers (.don)|*.don"

        Fich_Opt.InitDir = Repert2
        ' Proposes the data file's name with its extension swapped: "run.vcf" keeps "run." and
        ' becomes "run.don". A name with no dot makes InStr return 0, which leaves just "don".
        Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".", CompareMethod.Text)) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Fich_Opt.CancelError = True
        Call Chx_Fichier(Fich_Opt, Ok)
        If Ok <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        ' Repert2 and Fich2, as left by NOMFICHIER, become the folder and name that Lect_DonC_New
        ' reads.
        Call NOMFICHIER(Fich2, Repert2, Fich2, Comment)
        IFI.Chemin = Repert2
        IFI.Nom = Fich2

        Call Lect_DonC_New(IFI, UNb, UName, Ok)
        If Ok <> 0 Then
            Exit Sub
        End If

        FichIdent.Text = Fich2
        ListVar.Visible = True
        ListVar.Items.Clear()
        ' Column 0 of each heading row is listed. Choosing index 0 at the end raises
        ' ListVar_SelectedIndexChanged, which relabels all the lists.
        For I = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(I, 0)))
        Next
        ListVar.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Hands control back to the caller named in Appelant through its Retour_Select_Ind routine,
    ''' re-enables that caller and hides this form. Clearing Affiche makes the next activation
    ''' rebuild everything.
    ''' </summary>
    Private Sub Fermer()
        If Appelant = "Filter_VCF_to_SNPVCF" Then
            Filter_VCF_to_SNPVCF.Retour_Select_Ind()
            Filter_VCF_to_SNPVCF.Enabled = True
        ElseIf Appelant = "VCF_Stats" Then
            VCF_Stats.Retour_Select_Ind()
            VCF_Stats.Enabled = True
        ElseIf Appelant = "SNP_Call" Then
            SNP_Call.Retour_Select_Ind()
            SNP_Call.Enabled = True
        ElseIf Appelant = "SNP_Cons" Then
            SNP_Cons.Retour_Select_Ind()
            SNP_Cons.Enabled = True
        ElseIf Appelant = "SNP_Dis" Then
            SNP_Dis.Retour_Select_Ind()
            SNP_Dis.Enabled = True
        ElseIf Appelant = "SNP_Kinship_2_EX" Then
            SNP_Kinship_2.Retour_Select_Ind_EX()
            SNP_Kinship_2.Enabled = True
            ' For the kinship callers, T_I is assigned from T_I_Sin again after the callback
            ' returns.
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_2_Parent" Then
            SNP_Kinship_2.Retour_Select_Ind_Parent()
            SNP_Kinship_2.Enabled = True
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_3_EX" Then
            SNP_Kinship_3.Retour_Select_Ind_EX()
            SNP_Kinship_3.Enabled = True
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_3_Parent" Then
            SNP_Kinship_3.Retour_Select_Ind_Parent()
            SNP_Kinship_3.Enabled = True
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_TXT" Then
            SNP_TXT.Retour_Select_Ind()
            SNP_TXT.Enabled = True
        ElseIf Appelant = "Acc_Compare" Then
            Acc_Compare.Retour_Select_Ind()
            Acc_Compare.Enabled = True
        ElseIf Appelant = "SNP_SpecAll_Ident" Then
            SNP_SpecAll_Ident.Retour_Select_Ind()
            SNP_SpecAll_Ident.Enabled = True
        End If
        Affiche = False
        Me.Hide()

    End Sub
    ''' <summary>
    ''' On each showing after the first, repeats Load's caller dispatch without the width changes,
    ''' retakes the snapshot S and rebuilds the lists.
    ''' </summary>
    Private Sub Choix_Individus_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim I As Integer

        If Init = True Then Exit Sub
        If Affiche Then Exit Sub
        Affiche = True
        ' T_Appelant is set before this form is shown; Acc_Compare works on T_I_Acc and every
        ' other caller on T_I_Sin.
        Appelant = T_Appelant
        If Appelant = "Filter_VCF_to_SNPVCF" Then
            Filter_VCF_to_SNPVCF.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "VCF_Stats" Then
            VCF_Stats.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Call" Then
            SNP_Call.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Dis" Then
            SNP_Dis.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Cons" Then
            SNP_Cons.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_2_EX" Then
            SNP_Kinship_2.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_2_Parent" Then
            SNP_Kinship_2.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_3_EX" Then
            SNP_Kinship_3.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_3_Parent" Then
            SNP_Kinship_3.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_TXT" Then
            SNP_TXT.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "Acc_Compare" Then
            Acc_Compare.Enabled = False
            T_I = T_I_Acc
        ElseIf Appelant = "SNP_SpecAll_Ident" Then
            SNP_SpecAll_Ident.Enabled = False
            T_I = T_I_Sin
        End If


        ' S is sized again here, since the unit table may have grown since Load.
        ReDim S(T_I.Ni)
        For I = 1 To T_I.Ni
            S(I) = T_I.Ind2(I)
        Next
        Call Actu_Listes()
        Call Refresh_Listes()
    End Sub
    ''' <summary>
    ''' Runs on the first showing. It scales the font by FTP, builds the three list views side by
    ''' side, selects the table and caller, takes the snapshot and fills the lists. Init stays True
    ''' throughout, so Activated does nothing meanwhile.
    ''' </summary>
    Private Sub Choix_Individus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer

        Font = New System.Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, System.Drawing.FontStyle.Bold)
        Width = 573
        Height = 430
        Init = True
        With List_U
            .Bounds = New Rectangle(New Point(6, 22), New Size(250, 300))
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .Columns.Add("#", 168, HorizontalAlignment.Left)
            .Columns.Add("#", 61, HorizontalAlignment.Right)
        End With
        With List_S
            .Bounds = New Rectangle(New Point(297, 22), New Size(250, 300))
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .Columns.Add("#", 168, HorizontalAlignment.Left)
            .Columns.Add("#", 61, HorizontalAlignment.Right)
        End With
        With List_X
            ' List_X sits at x = 588, beyond the default width of 573, so only the callers that
            ' widen the form to 881 below can see it.
            .Bounds = New Rectangle(New Point(588, 22), New Size(250, 300))
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .Columns.Add("#", 168, HorizontalAlignment.Left)
            .Columns.Add("#", 61, HorizontalAlignment.Right)
        End With

        Appelant = T_Appelant
        If Appelant = "Filter_VCF_to_SNPVCF" Then
            Filter_VCF_to_SNPVCF.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "VCF_Stats" Then
            VCF_Stats.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Call" Then
            SNP_Call.Enabled = False
            T_I = T_I_Sin
            Me.Width = 881
        ElseIf Appelant = "SNP_Dis" Then
            SNP_Dis.Enabled = False
            T_I = T_I_Sin
            Me.Width = 881
        ElseIf Appelant = "SNP_Cons" Then
            SNP_Cons.Enabled = False
            T_I = T_I_Sin
            Me.Width = 881
        ElseIf Appelant = "SNP_Kinship_2_EX" Then
            SNP_Kinship_2.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_2_Parent" Then
            SNP_Kinship_2.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_3_EX" Then
            SNP_Kinship_3.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_Kinship_3_Parent" Then
            SNP_Kinship_3.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "SNP_TXT" Then
            SNP_TXT.Enabled = False
            T_I = T_I_Sin
        ElseIf Appelant = "Acc_Compare" Then
            Acc_Compare.Enabled = False
            T_I = T_I_Acc
        ElseIf Appelant = "SNP_SpecAll_Ident" Then
            SNP_SpecAll_Ident.Enabled = False
            T_I = T_I_Sin
            Me.Width = 881
        End If

        ReDim S(T_I.Ni)
        For I = 1 To T_I.Ni
            S(I) = T_I.Ind2(I)
        Next
        Call Actu_Listes()
        Call Refresh_Listes()
        ' The first order is by the number column; List_S.Sorting also serves as the direction
        ' flag that List_S_ColumnClick toggles.
        List_S.Sorting = SortOrder.Ascending
        List_S.ListViewItemSorter = New ListViewItemComparerA(1)
        List_U.ListViewItemSorter = New ListViewItemComparerA(1)
        List_X.ListViewItemSorter = New ListViewItemComparerA(1)
        Init = False
    End Sub
    ''' <summary>
    ''' Handles header clicks on List_S and List_U. Each click flips the direction stored in
    ''' List_S.Sorting and gives all three lists the comparer for the clicked column, so they stay
    ''' in the same order.
    ''' </summary>
    Private Sub List_S_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles List_S.ColumnClick, List_U.ColumnClick
        If List_S.Sorting = SortOrder.Ascending Then
            List_S.Sorting = SortOrder.Descending
            List_S.ListViewItemSorter = New ListViewItemComparerD(e.Column)
            List_U.ListViewItemSorter = New ListViewItemComparerD(e.Column)
            List_X.ListViewItemSorter = New ListViewItemComparerD(e.Column)
        Else
            List_S.Sorting = SortOrder.Ascending
            List_S.ListViewItemSorter = New ListViewItemComparerA(e.Column)
            List_U.ListViewItemSorter = New ListViewItemComparerA(e.Column)
            List_X.ListViewItemSorter = New ListViewItemComparerA(e.Column)
        End If

    End Sub
    Private Sub List_S_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_S.DoubleClick
        ' Double-clicking a selected row moves the highlighted rows back, just as the
        ' Unselect_Select button does.
        Unselect_Select_Click(Unselect_Select, New System.EventArgs)
    End Sub
    Private Sub List_S_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_S.SelectedIndexChanged
        If List_S.SelectedItems.Count > 0 Then
            Unselect_Select.Enabled = True
        Else
            Unselect_Select.Enabled = False
        End If
    End Sub
    Private Sub List_U_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_U.DoubleClick
        ' Double-clicking an unselected row moves the highlighted rows to List_S, just as the
        ' Select_Select button does.
        Select_Select_Click(Select_Select, New System.EventArgs)
    End Sub
    Private Sub List_U_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_U.SelectedIndexChanged
        If List_U.SelectedItems.Count > 0 Then
            Select_Select.Enabled = True
        Else
            Select_Select.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Changes the label shown for each individual. Index 0 uses the padded number itself, and any
    ''' other index takes the value in that identifier column through IdId. Index -1, raised when
    ''' ListVar is cleared, changes nothing.
    ''' </summary>
    Private Sub ListVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListVar.SelectedIndexChanged
        Dim I As Integer
        Index_Ident = ListVar.SelectedIndex
        If Index_Ident = -1 Then
            Exit Sub
        ElseIf Index_Ident = 0 Then
            For I = 1 To T_I.Ni
                T_I.Ind0(I) = RSet(CStr(T_I.Ind1(I)), 5)
            Next
        Else
            For I = 1 To T_I.Ni
                T_I.Ind0(I) = IFI.Ident(Index_Ident, IFI.IdId(I))
            Next
        End If
        List_U.Columns(0).Text = IFI.Ident(Index_Ident, 0)
        List_S.Columns(0).Text = IFI.Ident(Index_Ident, 0)
        List_X.Columns(0).Text = IFI.Ident(Index_Ident, 0)
        With List_S
            .BeginUpdate()
            For I = 0 To .Items.Count - 1
                ' Existing rows are relabelled in place, found through the number in their second
                ' column.
                j = .Items(I).SubItems(1).Text
                .Items(I).Text = T_I.Ind0(T_I.Indiv(j))
            Next
            .EndUpdate()
        End With
        With List_U
            .BeginUpdate()
            For I = 0 To .Items.Count - 1
                j = .Items(I).SubItems(1).Text
                .Items(I).Text = T_I.Ind0(T_I.Indiv(j))
            Next
            .EndUpdate()
        End With
        With List_X
            .BeginUpdate()
            For I = 0 To .Items.Count - 1
                j = .Items(I).SubItems(1).Text
                .Items(I).Text = T_I.Ind0(T_I.Indiv(j))
            Next
            .EndUpdate()
        End With

        ' The lists are then sorted by number for index 0 and by label for any other index.
        If Index_Ident = 0 Then
            List_S.Sorting = SortOrder.Ascending
            List_S.ListViewItemSorter = New ListViewItemComparerA(1)
            List_U.ListViewItemSorter = New ListViewItemComparerA(1)
            List_X.ListViewItemSorter = New ListViewItemComparerA(1)
        Else
            List_S.Sorting = SortOrder.Ascending
            List_S.ListViewItemSorter = New ListViewItemComparerA(0)
            List_U.ListViewItemSorter = New ListViewItemComparerA(0)
            List_X.ListViewItemSorter = New ListViewItemComparerA(0)
        End If
    End Sub
    ''' <summary>
    ''' Moves every unselected row to List_S and sets its Ind2 to 1; excluded rows are left
    ''' untouched.
    ''' </summary>
    Private Sub Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Select_All.Click
        Dim i As Integer
        For i = 0 To List_U.Items.Count - 1
            j = List_U.Items(i).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(j))), 5))
            List_S.Items.Add(MyIt)
            T_I.Ind2(j) = 1
        Next
        List_U.Items.Clear()

        Refresh_Listes()
    End Sub
    Private Sub Select_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Select_Select.Click
        Dim i As Integer
        ' When every row is highlighted, the whole list is moved through Select_All_Click instead.
        If List_U.SelectedItems.Count = List_U.Items.Count Then
            Select_All_Click(Select_All, New System.EventArgs)
        Else
            ' Rows are copied first and removed afterwards, since removing them inside this loop
            ' would shift SelectedItems under the index i.
            For i = 0 To List_U.SelectedItems.Count - 1
                j = List_U.SelectedItems(i).SubItems(1).Text
                j = T_I.Indiv(j)
                MyIt = New ListViewItem(T_I.Ind0(j))
                MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(j))), 5))
                List_S.Items.Add(MyIt)
                T_I.Ind2(j) = 1
            Next
            For i = 0 To List_U.SelectedItems.Count - 1
                j = List_U.SelectedItems(0).Index
                List_U.Items.RemoveAt(j)
            Next
        End If
        Refresh_Listes()
    End Sub
    ''' <summary>
    ''' Moves every selected row back to List_U and sets its Ind2 to 0, then refreshes the buttons
    ''' and counters.
    ''' </summary>
    Private Sub UnSelect_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnSelect_All.Click
        Dim i As Integer
        For i = 0 To List_S.Items.Count - 1
            j = List_S.Items(i).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(j))), 5))
            List_U.Items.Add(MyIt)
            T_I.Ind2(j) = 0
        Next
        List_S.Items.Clear()

        Refresh_Listes()
    End Sub
    Private Sub Unselect_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Unselect_Select.Click
        Dim i As Integer
        ' In this branch Refresh_Listes runs inside UnSelect_All_Click, so only the else branch
        ' calls it here.
        If List_S.SelectedItems.Count = List_S.Items.Count Then
            UnSelect_All_Click(UnSelect_All, New System.EventArgs)
        Else
            For i = 0 To List_S.SelectedItems.Count - 1
                j = List_S.SelectedItems(i).SubItems(1).Text
                j = T_I.Indiv(j)
                MyIt = New ListViewItem(T_I.Ind0(j))
                MyIt.SubItems.Add(RSet(CStr(CStr(T_I.Ind1(j))), 5))
                List_U.Items.Add(MyIt)
                T_I.Ind2(j) = 0
            Next
            For i = 0 To List_S.SelectedItems.Count - 1
                j = List_S.SelectedItems(0).Index
                List_S.Items.RemoveAt(j)
            Next
            Refresh_Listes()
        End If
    End Sub
    ''' <summary>
    ''' Accepts the current Ind2 as the choice; Annul = False tells the caller so.
    ''' </summary>
    Private Sub Valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Valider.Click
        Annul = False
        Fermer()
    End Sub
    ''' <summary>
    ''' Orders rows by the text of sub-item col using String.Compare, ascending; the parameterless
    ''' constructor uses column 0.
    ''' </summary>
    Public Class ListViewItemComparerA
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class
    ''' <summary>
    ''' Makes the same comparison with the two arguments swapped, which gives descending order.
    ''' </summary>
    Public Class ListViewItemComparerD
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub


        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Return [String].Compare(CType(y, ListViewItem).SubItems(col).Text, CType(x, ListViewItem).SubItems(col).Text)
        End Function
    End Class
End Class
