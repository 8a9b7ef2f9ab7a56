' Lets the user move individuals between an unselected list and a selected list, with a third list
' for individuals whose state is 2; the state itself lives in T_I.Ind2 (0, 1 or 2). Each list row
' shows the label Ind0 and the number Ind1 right-aligned to five characters, and handlers map that
' number back to an index with T_I.Indiv before changing Ind2. Load builds the lists and calls
' Activated, which snapshots Ind2 into S so Annuler can restore it. Valider writes the name,
' thresholds and selected count back to T_I_Cs, and both buttons end in Fermer, which hides the
' form and hands control back to SNP_Cons.
Option Compare Text
Friend Class Choix_Individus_Cs
    '=========================================
    '                                         '
    '                                         '
    ' Sous Procedures de Choix_Individus_Cs   '
    '                                         '
    '                                         '
    '=========================================
    Private Sub Actu_Listes()
        ' Rebuilds all three lists from scratch out of T_I, placing each individual by its Ind2
        ' state; values other than 0, 1 and 2 are shown in no list.
        Dim I As Integer

        Me.Cursor = Cursors.WaitCursor

        ' Clearing first keeps a repeated call from duplicating rows.
        List_U.Items.Clear()
        List_S.Items.Clear()
        List_X.Items.Clear()

        ' The lists are taken off the form and wrapped in BeginUpdate/EndUpdate while filling, so
        ' they are not redrawn for each added row; they are added back at the end.
        Controls.Remove(List_S)
        Controls.Remove(List_U)
        Controls.Remove(List_X)

        List_S.BeginUpdate()
        List_U.BeginUpdate()
        List_X.BeginUpdate()

        For I = 1 To T_I.Ni
            If T_I.Ind2(I) = 0 Then
                MyIt = New ListViewItem(T_I.Ind0(I))
                ' RSet pads the number on the left to five characters, so plain string sorting on
                ' column 1 gives numeric order up to five digits: "    9" sorts before "   10"
                ' because a space comes before a digit.
                MyIt.SubItems.Add(RSet(T_I.Ind1(I), 5))
                List_U.Items.Add(MyIt)
            ElseIf T_I.Ind2(I) = 1 Then
                MyIt = New ListViewItem(T_I.Ind0(I))
                MyIt.SubItems.Add(RSet(T_I.Ind1(I), 5))
                List_S.Items.Add(MyIt)
            ElseIf T_I.Ind2(I) = 2 Then
                MyIt = New ListViewItem(T_I.Ind0(I))
                MyIt.SubItems.Add(RSet(T_I.Ind1(I), 5))
                List_X.Items.Add(MyIt)
            End If
        Next I

        List_S.EndUpdate()
        List_U.EndUpdate()
        List_X.EndUpdate()

        Controls.Add(List_S)
        Controls.Add(List_U)
        Controls.Add(List_X)

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Recomputes button states, counters and the Unit_Percent choices after a change to List_U or
    ''' List_S; each move handler calls it last.
    ''' </summary>
    Private Sub Refresh_Listes()
        Dim I As Integer


        'Gestion des boutons de selection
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

        ' Move-selected buttons start disabled, and the SelectedIndexChanged handlers of List_U
        ' and List_S enable them again once rows are selected.
        Select_Select.Enabled = False
        Unselect_Select.Enabled = False

        ' Min_Acc needs at least two selected individuals.
        If List_S.Items.Count < 2 Then
            Valider.Enabled = False
            Min_Acc.Enabled = False
        Else
            Valider.Enabled = True
            Min_Acc.Enabled = True
        End If

        ' This block runs after the previous one, so Valider ends up enabled as soon as one
        ' individual is selected.
        If List_S.Items.Count < 1 Then
            Valider.Enabled = False
        Else
            Valider.Enabled = True
        End If

        NB_Tot.Text = "Total = " & T_I.Ni
        NB_D.Text = List_U.Items.Count
        NB_A.Text = List_S.Items.Count


        ' Unit_Percent offers every count from the selected total down to 0 and defaults to the
        ' middle: with 5 selected the items are 5,4,3,2,1,0, and index Int(2.5)=2 picks 3.
        ' Activated later replaces this with the stored Cs_MinNb.
        With Me.Unit_Percent
            .Items.Clear()
            For I = List_S.Items.Count To 0 Step -1
                .Items.Add(I)
            Next I
            .SelectedIndex = Int(List_S.Items.Count / 2)
        End With
    End Sub

    ''' <summary>
    ''' Restores Ind2 to the snapshot S taken on activation, moving rows back between the two lists,
    ''' then closes with Annul set to True, where Valider sets it to False.
    ''' </summary>
    Private Sub Annuler_Click( _
ByVal sender As Object, _
ByVal e As System.EventArgs) _
Handles Annuler.Click

        Dim I As Integer

        Annul = True

        List_U.SelectedItems.Clear()
        ' First pass: individuals selected in the snapshot but now unselected get their List_U row
        ' selected, and the loop below moves those rows to List_S.
        For I = 1 To T_I.Ni
            If T_I.Ind2(I) <> S(I) Then
                If S(I) = 1 Then
                    For j = 0 To List_U.Items.Count - 1
                        If List_U.Items(j).SubItems(1).Text = T_I.Ind1(I) Then
                            List_U.Items(j).Selected = True
                            Exit For
                        End If
                    Next j
                    T_I.Ind2(I) = S(I)
                End If
            End If
        Next I
        For I = 0 To List_U.SelectedItems.Count - 1
            ' The column 1 text is converted to the Short j and looked up with T_I.Indiv to get
            ' the individual's index.
            j = List_U.SelectedItems(I).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(T_I.Ind1(j), 5))
            List_S.Items.Add(MyIt)
            T_I.Ind2(j) = 1
        Next I
        ' The upper bound is read once; each removal takes SelectedItems(0), because removing a
        ' row also drops it from SelectedItems.
        For I = 0 To List_U.SelectedItems.Count - 1
            j = List_U.SelectedItems(0).Index
            List_U.Items.RemoveAt(j)
        Next I

        List_S.SelectedItems.Clear()
        ' Second pass, the reverse: individuals unselected in the snapshot but now selected go
        ' from List_S back to List_U.
        For I = 1 To T_I.Ni
            If T_I.Ind2(I) <> S(I) Then
                If S(I) = 0 Then
                    For j = 0 To List_S.Items.Count - 1
                        If List_S.Items(j).SubItems(1).Text = T_I.Ind1(I) Then
                            List_S.Items(j).Selected = True
                        End If
                    Next j
                    T_I.Ind2(I) = S(I)
                End If
            End If
        Next I
        For I = 0 To List_S.SelectedItems.Count - 1
            j = List_S.SelectedItems(I).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(T_I.Ind1(j), 5))
            List_U.Items.Add(MyIt)
            T_I.Ind2(j) = 0
        Next I
        For I = 0 To List_S.SelectedItems.Count - 1
            j = List_S.SelectedItems(0).Index
            List_S.Items.RemoveAt(j)
        Next I

        Fermer()

    End Sub

    ''' <summary>
    ''' Lets the user pick a .don identifiers file and loads the alternative labels it holds into
    ''' ListVar.
    ''' </summary>
    Private Sub FichId_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles FichId.Click

        Dim fic_Old As String = ""

        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Identifiers (.don)|*.don"

        Fich_Opt.InitDir = Repert2
        ' The default name keeps NomFich up to and including its first dot and appends "don", so
        ' "data.txt" becomes "data.don"; with no dot InStr gives 0 and the name is just "don".
        Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".", CompareMethod.Text)) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Fich_Opt.CancelError = True
        Dim I As Integer
        Dim Code_Erreur As Integer

        Chx_Fichier(Fich_Opt, Code_Erreur)

        ' A nonzero code, which includes a cancelled dialog since CancelError is set, leaves
        ' everything unchanged.
        If Code_Erreur <> 0 Then Exit Sub

        Fich2 = Fich_Opt.FileName

        NomFichier(Fich2, Repert2, Fich2, fic_Old)

        IFI.Chemin = Repert2
        IFI.Nom = Fich2

        ' If reading fails, FichIdent and ListVar keep their previous contents.
        Lect_DonC_New(IFI, UNb, UName, Code_Erreur)

        If Code_Erreur <> 0 Then Exit Sub

        FichIdent.Text = Fich2
        ListVar.Visible = True
        ListVar.Items.Clear()
        ' ListVar gets one entry per identifier row from 0 to IFI.Nv, labelled by column 0 of that
        ' row.
        For I = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(I, 0)))
        Next I

        ' Selecting entry 0 fires ListVar_SelectedIndexChanged, so the lists are relabelled right
        ' away.
        ListVar.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Shared exit of Valider and Annuler. Clearing Affiche lets the next Activated reinitialise
    ''' the form, and SNP_Cons, disabled while this form is shown, is re-enabled. The form is
    ''' hidden, not closed, so its controls and fields persist for the next showing.
    ''' </summary>
    Private Sub Fermer()
        Affiche = False
        SNP_Cons.Retour_Select_Ind()
        SNP_Cons.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Runs on each activation but does the setup only once per showing: Init blocks it during
    ''' Load, and Affiche blocks it until Fermer clears it.
    ''' </summary>
    Private Sub Choix_Individus_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Init Then Exit Sub
        If Affiche Then Exit Sub
        Affiche = True
        SNP_Cons.Enabled = False

        Dim I As Integer

        T_I = T_I_Cs

        ' S keeps the Ind2 values at this point so Annuler can undo changes made during this
        ' showing.
        For I = 1 To T_I.Ni
            S(I) = T_I.Ind2(I)
        Next I

        Actu_Listes()
        Refresh_Listes()
        Cs_Name.Text = T_I.CS_Name
        ' Set after Refresh_Listes so the stored values replace the defaults it chose.
        Unit_Percent.SelectedItem = T_I_Cs.Cs_MinNb
        Sp_Percent.SelectedItem = T_I_Cs.Cs_PcCs

    End Sub

    ''' <summary>
    ''' One-time setup: lays out the three lists side by side, fills Sp_Percent with 51 to 100,
    ''' snapshots the state and then runs Activated itself, since Init kept the real Activated event
    ''' from doing anything meanwhile.
    ''' </summary>
    Private Sub Choix_Individus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        Width = 573
        Height = 430

        Init = True
        Dim I As Integer

        With Sp_Percent
            .Items.Clear()
            For I = 51 To 100
                .Items.Add(I)
            Next I
            .SelectedIndex = 0
        End With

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
            .Bounds = New Rectangle(New Point(588, 22), New Size(250, 300))
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .Columns.Add("#", 168, HorizontalAlignment.Left)
            .Columns.Add("#", 61, HorizontalAlignment.Right)
        End With

        SNP_Cons.Enabled = False

        T_I = T_I_Cs

        ' 881 leaves room for the third list, which starts at x 588 and is 250 wide.
        Me.Width = 881

        T_I = T_I_Cs

        ' S is indexed 1 to Ni like the T_I arrays, so element 0 is unused.
        ReDim S(T_I.Ni)

        For I = 1 To T_I.Ni
            S(I) = T_I.Ind2(I)
        Next I

        Actu_Listes()
        Refresh_Listes()

        ' Sorting on column 1, the padded number, gives numeric order at start.
        List_S.Sorting = SortOrder.Ascending
        List_S.ListViewItemSorter = New ListViewItemComparerA(1)
        List_U.ListViewItemSorter = New ListViewItemComparerA(1)
        List_X.ListViewItemSorter = New ListViewItemComparerA(1)

        Init = False
        Choix_Individus_Activated(Me, New System.EventArgs())

    End Sub
    ''' <summary>
    ''' Ascending comparer on the text of one subitem column; column 0 holds the label and column 1
    ''' the padded number.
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

        Public Function Compare(ByVal x As Object, ByVal y As Object) _
                            As Integer Implements IComparer.Compare

            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)

        End Function
    End Class
    ''' <summary>
    ''' Descending counterpart: the same comparison with the arguments swapped.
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

        Public Function Compare(ByVal x As Object, ByVal y As Object) _
                            As Integer Implements IComparer.Compare

            Return [String].Compare(CType(y, ListViewItem).SubItems(col).Text, CType(x, ListViewItem).SubItems(col).Text)

        End Function
    End Class
    ''' <summary>
    ''' A column click in List_S or List_U toggles the order for all three lists. The current
    ''' direction is read from List_S.Sorting alone, so the lists always share one direction and one
    ''' column.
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
        Unselect_Select_Click(Unselect_Select, New System.EventArgs())
    End Sub

    Private Sub List_S_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_S.SelectedIndexChanged
        If List_S.SelectedItems.Count > 0 Then
            Unselect_Select.Enabled = True
        Else
            Unselect_Select.Enabled = False
        End If
    End Sub

    Private Sub List_U_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_U.DoubleClick
        Select_Select_Click(Select_Select, New System.EventArgs())
    End Sub

    Private Sub List_U_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_U.SelectedIndexChanged
        If List_U.SelectedItems.Count > 0 Then
            Select_Select.Enabled = True
        Else
            Select_Select.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switches the label shown for every individual. Entry 0 uses the padded number itself; any
    ''' other entry takes, from identifier row Index_Ident, the column IdId(I) that belongs to
    ''' individual I.
    ''' </summary>
    Private Sub ListVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListVar.SelectedIndexChanged
        Dim I As Integer
        Index_Ident = ListVar.SelectedIndex
        ' -1 arrives when ListVar has no selection, for example right after its items are cleared.
        If Index_Ident = -1 Then Exit Sub

        If Index_Ident = 0 Then
            For I = 1 To T_I.Ni
                T_I.Ind0(I) = RSet(T_I.Ind1(I), 5)
            Next I
        Else
            For I = 1 To T_I.Ni
                T_I.Ind0(I) = IFI.Ident(Index_Ident, IFI.IdId(I))
            Next I
        End If

        ' Column 0 of identifier row Index_Ident supplies the heading of the label column.
        List_U.Columns(0).Text = IFI.Ident(Index_Ident, 0)
        List_S.Columns(0).Text = IFI.Ident(Index_Ident, 0)
        List_X.Columns(0).Text = IFI.Ident(Index_Ident, 0)

        ' Existing rows are relabelled in place rather than rebuilt, so selections and list
        ' membership stay as they are.
        With List_S
            .BeginUpdate()
            For I = 0 To .Items.Count - 1
                j = .Items(I).SubItems(1).Text
                .Items(I).Text = T_I.Ind0(T_I.Indiv(j))
            Next I
            .EndUpdate()
        End With
        With List_U
            .BeginUpdate()
            For I = 0 To .Items.Count - 1
                j = .Items(I).SubItems(1).Text
                .Items(I).Text = T_I.Ind0(T_I.Indiv(j))
            Next I
            .EndUpdate()
        End With
        With List_X
            .BeginUpdate()
            For I = 0 To .Items.Count - 1
                j = .Items(I).SubItems(1).Text
                .Items(I).Text = T_I.Ind0(T_I.Indiv(j))
            Next I
            .EndUpdate()
        End With

        ' With numeric labels the sort stays on column 1; otherwise it sorts by the new label in
        ' column 0. Assigning ListViewItemSorter re-sorts the list.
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
    ''' Moves every row of List_U to List_S and sets each individual's Ind2 to 1.
    ''' </summary>
    Private Sub Select_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Select_All.Click
        Dim I As Integer

        For I = 0 To List_U.Items.Count - 1
            j = List_U.Items(I).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(T_I.Ind1(j), 5))
            List_S.Items.Add(MyIt)
            T_I.Ind2(j) = 1
        Next I
        List_U.Items.Clear()
        Refresh_Listes()
    End Sub
    Private Sub Select_Select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Select_Select.Click
        Dim I As Integer

        ' When every row is selected, the whole-list path is used, which clears List_U in one
        ' call.
        If List_U.SelectedItems.Count = List_U.Items.Count Then
            Select_All_Click(Select_All, New EventArgs)
        Else
            ' Rows are copied to List_S first and removed from List_U afterwards, because removing
            ' changes the selection that the copy loop reads.
            For I = 0 To List_U.SelectedItems.Count - 1
                j = List_U.SelectedItems(I).SubItems(1).Text
                j = T_I.Indiv(j)
                MyIt = New ListViewItem(T_I.Ind0(j))
                MyIt.SubItems.Add(RSet(T_I.Ind1(j), 5))
                List_S.Items.Add(MyIt)
                T_I.Ind2(j) = 1
            Next I
            For I = 0 To List_U.SelectedItems.Count - 1
                j = List_U.SelectedItems(0).Index
                List_U.Items.RemoveAt(j)
            Next I
        End If
        Refresh_Listes()
    End Sub

    ''' <summary>
    ''' Moves every row of List_S back to List_U and sets each Ind2 to 0.
    ''' </summary>
    Private Sub UnSelect_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnSelect_All.Click
        Dim I As Integer

        For I = 0 To List_S.Items.Count - 1
            j = List_S.Items(I).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(T_I.Ind1(j), 5))
            List_U.Items.Add(MyIt)
            T_I.Ind2(j) = 0
        Next I
        List_S.Items.Clear()
        Refresh_Listes()
    End Sub
    Private Sub Unselect_Select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Unselect_Select.Click
        Dim I As Integer

        ' Same whole-list shortcut as Select_Select_Click; Exit Sub avoids a second
        ' Refresh_Listes, since UnSelect_All_Click already calls it.
        If List_S.SelectedItems.Count = List_S.Items.Count Then
            UnSelect_All_Click(UnSelect_All, New EventArgs)
            Exit Sub
        End If

        For I = 0 To List_S.SelectedItems.Count - 1
            j = List_S.SelectedItems(I).SubItems(1).Text
            j = T_I.Indiv(j)
            MyIt = New ListViewItem(T_I.Ind0(j))
            MyIt.SubItems.Add(RSet(T_I.Ind1(j), 5))
            List_U.Items.Add(MyIt)
            T_I.Ind2(j) = 0
        Next I
        For I = 0 To List_S.SelectedItems.Count - 1
            j = List_S.SelectedItems(0).Index
            List_S.Items.RemoveAt(j)
        Next I

        Refresh_Listes()

    End Sub

    ''' <summary>
    ''' Stores the form's choices in T_I_Cs, with Cs_Nb taken as the number of selected individuals,
    ''' and sets Annul to False before closing.
    ''' </summary>
    Private Sub Valider_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Valider.Click

        T_I_Cs.CS_Name = Cs_Name.Text
        T_I_Cs.Cs_MinNb = Unit_Percent.SelectedItem
        T_I_Cs.Cs_PcCs = Sp_Percent.SelectedItem
        T_I_Cs.Cs_Nb = List_S.Items.Count

        Annul = False
        Fermer()
    End Sub

    Private Comment As String
    Private Repert2 As String
    Private Fich2 As String
    Private TT As String
    ''' <summary>
    ''' Init is true only while Load runs, and Affiche is true from Activated until Fermer.
    ''' </summary>
    Private Init As Boolean
    Private Affiche As Boolean
    Public IFI As New Ifiant
    Private Index_Ident As Short
    ''' <summary>
    ''' j is a shared scratch Short used by most handlers, both for the number read from column 1
    ''' and for the index T_I.Indiv returns.
    ''' </summary>
    Private I As Short, j As Short
    Private T_I As New T_SIndividusCs
    Private MyIt As ListViewItem
    ''' <summary>
    ''' Ind2 values of individuals 1 to Ni at the start of the current showing.
    ''' </summary>
    Private S() As Byte
    Private WithEvents List_S As New ListView
    Private WithEvents List_U As New ListView
    ''' <summary>
    ''' Holds individuals with Ind2 = 2; no handler here moves rows into or out of it.
    ''' </summary>
    Private WithEvents List_X As New ListView

End Class
