' Lets the user tag individuals with one of 30 colour codes and accepts the result only when
' exactly two non-zero colour groups exist. Load copies T_CI.Couleur into the working array
' Couleur_S and fills List_I with every individual whose Ind2 is not 2. Each colour button writes
' its code into Couleur_S for the selected rows and then calls Verif, which rebuilds the T_Sel
' groups and enables Valider. FichId and ListVar load an identifiers file and relabel the first
' column. Valider copies Couleur_S back into T_CI.Couleur, while Annuler discards it; both go
' through Fermer, which hands control back to SNP_SpecAll_Search (disabled during Load).
Option Compare Text
Option Explicit On
Partial Friend Class Select_Indiv
    Inherits System.Windows.Forms.Form
    Dim Init As Boolean
    Dim MyControl As String
    Dim MControls As Control
    ''' <summary>
    ''' Working colour codes indexed by individual number (1 to T_CI.Ni), not by list row;
    ''' T_CI.Couleur only sees them in Valider_Click.
    ''' </summary>
    Dim Couleur_S() As Byte
    Dim T_Coul() As Byte
    Dim MyIt As ListViewItem
    Private WithEvents List_I As New ListView
    Private En_Mod As Boolean
    ''' <summary>
    ''' Current sort column; reset to 0 whenever the list is refilled.
    ''' </summary>
    Private NCol As Integer
    ''' <summary>
    ''' Sort direction: 1 ascending with a "- " header prefix, 2 descending with "+ ".
    ''' </summary>
    Private OTr As Integer
    Private Comment As String
    Private Repert2 As String
    Private Fich2 As String
    Private TT As String
    Public IFI As New Ifiant
    Private Index_Ident As Int16
    ''' <summary>
    ''' One group per distinct non-zero colour, built by Verif; Sel holds individual numbers in
    ''' slots 1 to Nb.
    ''' </summary>
    Public Structure Selection
        Dim N As Int32
        Dim Name As String
        Dim Active As Boolean
        Dim Nb As Int32
        Dim Coul As Byte
        Dim Sel() As Int32
    End Structure
    ''' <summary>
    ''' Used from index 1 to N_Sel; slot 0 stays unused.
    ''' </summary>
    Private T_Sel() As Selection
    Private N_Sel As Int32
    ''' <summary>
    ''' Header texts are reset to plain titles before prefixing the sorted column, so markers never
    ''' pile up; for example Col 1 with Odr 2 selects ListViewItemComparerND and shows "+ #Unit".
    ''' </summary>
    Private Sub Apply_Sort(ByVal Col As Integer, ByVal Odr As Integer)
        List_I.Columns.Item(0).Text = T_CI.Id_Name
        List_I.Columns.Item(1).Text = "#Unit"
        If Odr = 1 Then
            ' The column Tag is read as a Boolean that picks numeric comparison; column 1 is
            ' always True, while column 0 holds T_CI.Id_Num.
            If List_I.Columns.Item(Col).Tag Then
                List_I.ListViewItemSorter = New ListViewItemComparerNA(Col)
            Else
                List_I.ListViewItemSorter = New ListViewItemComparerAA(Col)
            End If
            List_I.Columns.Item(Col).Text = "- " & List_I.Columns.Item(Col).Text
        Else
            If List_I.Columns.Item(Col).Tag Then
                List_I.ListViewItemSorter = New ListViewItemComparerND(Col)
            Else
                List_I.ListViewItemSorter = New ListViewItemComparerAD(Col)
            End If
            List_I.Columns.Item(Col).Text = "+ " & List_I.Columns.Item(Col).Text
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all 30 buttons, and each button's Tag carries its colour code. The code
    ''' WCI is shown white on black, and any other code as a foreground colour from Couleurs.
    ''' </summary>
    Private Sub Couleur_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Couleur_0.Click, Couleur_1.Click, Couleur_2.Click, Couleur_3.Click, Couleur_4.Click, Couleur_5.Click, Couleur_6.Click, Couleur_7.Click, Couleur_8.Click, Couleur_9.Click, Couleur_10.Click, Couleur_11.Click, Couleur_12.Click, Couleur_13.Click, Couleur_14.Click, Couleur_15.Click, Couleur_16.Click, Couleur_17.Click, Couleur_18.Click, Couleur_19.Click, Couleur_20.Click, Couleur_21.Click, Couleur_22.Click, Couleur_23.Click, Couleur_24.Click, Couleur_25.Click, Couleur_26.Click, Couleur_27.Click, Couleur_28.Click, Couleur_29.Click
        Dim my_Btn As Button = sender
        Dim A As Integer
        Dim C As Int16 = my_Btn.Tag
        Dim Ind As Int32

        With List_I
            ' With nothing selected, neither the colours nor Verif are touched.
            If .SelectedItems.Count = 0 Then Exit Sub
            .BeginUpdate()
            If C = WCI Then
                For A = 0 To .SelectedItems.Count - 1
                    .SelectedItems.Item(A).BackColor = Color.Black
                    .SelectedItems.Item(A).ForeColor = Color.White
                    ' Each row maps back to an individual through its unit-column text and
                    ' T_CI.Indiv, so sorting the list never misaligns Couleur_S.
                    Ind = .SelectedItems.Item(A).SubItems.Item(1).Text
                    Ind = T_CI.Indiv(Ind)
                    Couleur_S(Ind) = C
                Next
            Else
                For A = 0 To .SelectedItems.Count - 1
                    .SelectedItems.Item(A).BackColor = System.Drawing.SystemColors.Window
                    .SelectedItems.Item(A).ForeColor = Couleurs(C)
                    Ind = .SelectedItems.Item(A).SubItems.Item(1).Text
                    Ind = T_CI.Indiv(Ind)
                    Couleur_S(Ind) = C
                Next
            End If
            .EndUpdate()
        End With
        List_I.Refresh()
        Verif()
    End Sub
    ''' <summary>
    ''' The default file name keeps NomFich up to its first dot and appends "don", e.g. "run.dat"
    ''' becomes "run.don". A cancel or a read error leaves everything unchanged.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichId.Click
        Dim Struc As String = ""
        Dim Erreur As Integer
        Dim I As Int32

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Identifiers (.don)|*.don"
        Fich_Opt.InitDir = Repert2
        Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".", CompareMethod.Text)) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Fich_Opt.CancelError = True
        Chx_Fichier(Fich_Opt, Erreur)
        If Erreur <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        Call NOMFICHIER(Fich2, Repert2, Fich2, Struc)
        IFI.Chemin = Repert2
        IFI.Nom = Fich2
        Call Lect_DonC_New(IFI, UNb, UName, Erreur)
        If Erreur <> 0 Then Exit Sub
        FichIdent.Text = Fich2
        ListVar.Visible = True
        ListVar.Items.Clear()
        For I = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(I, 0)))
        Next I
        ' Selecting index 0 raises ListVar_SelectedIndexChanged, which relabels and refills the
        ' list.
        ListVar.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Index 0 labels individuals by their unit number right-aligned to five characters ("12"
    ''' becomes "   12"). Other indexes look up IFI.Ident through IFI.IdId. The list is then
    ''' refilled with the same filter and colouring as Load, taking colours from Couleur_S so that
    ''' unsaved choices survive.
    ''' </summary>
    Private Sub ListVar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListVar.SelectedIndexChanged
        Dim I As Int32, J As Int32

        Index_Ident = ListVar.SelectedIndex
        ' -1 occurs when ListVar has no selection, for instance while its items are cleared.
        If Index_Ident = -1 Then Exit Sub
        T_CI.Id_Num = IFI.Id_Num(Index_Ident)
        T_CI.Id_Name = IFI.Ident(Index_Ident, 0)
        If Index_Ident = 0 Then
            For J = 1 To T_CI.Ni
                T_CI.Ind0(J) = RSet(T_CI.Ind1(J), 5)
            Next J
        Else
            For J = 1 To T_CI.Ni
                T_CI.Ind0(J) = IFI.Ident(Index_Ident, IFI.IdId(J))
            Next J
        End If
        List_I.Items.Clear()
        With List_I
            .BeginUpdate()
            .Columns.Item(0).Text = T_CI.Id_Name
            .Columns.Item(0).Tag = T_CI.Id_Num
            .Columns.Item(1).Tag = True
            For I = 1 To T_CI.Ni
                If T_CI.Ind2(I) <> 2 Then
                    MyIt = New ListViewItem(T_CI.Ind0(I))
                    MyIt.SubItems.Add(T_CI.Ind1(I))
                    If Couleur_S(I) = WCI Then
                        MyIt.ForeColor = Color.White
                        MyIt.BackColor = Color.Black
                    Else
                        MyIt.BackColor = System.Drawing.SystemColors.Window
                        MyIt.ForeColor = Couleurs(Couleur_S(I))
                    End If
                    .Items.Add(MyIt)
                End If
            Next I
            NCol = 0
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Retour_Select_Ind runs before the caller is re-enabled. The form is hidden, not disposed, so
    ''' its fields remain.
    ''' </summary>
    Private Sub Fermer()
        SNP_SpecAll_Search.Retour_Select_Ind()
        SNP_SpecAll_Search.Enabled = True
        Me.Hide()
    End Sub
    Private Sub Select_Indiv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Int16
        Dim Col As Int16

        ' The form font is scaled by FTP and made bold.
        Me.Font = New System.Drawing.Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        SNP_SpecAll_Search.Enabled = False
        ' Each colour button is found in Cadre by the name Couleur_<n>; Trim removes the leading
        ' space that Str adds to the number.
        For Col = 0 To 29
            MyControl = "Couleur_" & Trim(Str(Col))
            For Each MControls In Me.Cadre.Controls
                If MControls.Name = MyControl Then
                    MControls.BackColor = Couleurs(Col)
                    Exit For
                End If
            Next
        Next Col
        ModCoul = False
        En_Mod = False
        With List_I
            .Bounds = New Rectangle(New Point(194, 0), New Size(265, 370))
            .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Top
            .View = View.Details
            .FullRowSelect = True
            .GridLines = True
            .Columns.Add(T_CI.Id_Name, 195, HorizontalAlignment.Left)
            .Columns.Add("#", 48, HorizontalAlignment.Right)
            .MultiSelect = True
            .HideSelection = True
            .Columns.Item(0).Tag = T_CI.Id_Num
            .Columns.Item(1).Tag = True
            .Font = New Font(List_I.Font.Name, 8.0F, System.Drawing.FontStyle.Bold)
        End With
        List_I.Items.Clear()
        List_I.BeginUpdate()
        ' Sized to Ni so that indices 1 to Ni are valid.
        ReDim Couleur_S(T_CI.Ni)
        For I = 1 To T_CI.Ni
            Couleur_S(I) = T_CI.Couleur(I)
            ' Individuals with Ind2 = 2 keep a colour entry but never get a row.
            If T_CI.Ind2(I) <> 2 Then
                MyIt = New ListViewItem(T_CI.Ind0(I))
                MyIt.SubItems.Add(T_CI.Ind1(I))
                If Couleur_S(I) = WCI Then
                    MyIt.ForeColor = Color.White
                    MyIt.BackColor = Color.Black
                Else
                    MyIt.BackColor = System.Drawing.SystemColors.Window
                    MyIt.ForeColor = Couleurs(Couleur_S(I))
                End If
                List_I.Items.Add(MyIt)
            End If
        Next I
        NCol = 0
        OTr = 1
        ' The initial order is column 0 ascending.
        Call Apply_Sort(NCol, OTr)
        List_I.EndUpdate()
        Me.Controls.Add(List_I)
        Verif()
    End Sub
    ''' <summary>
    ''' Every click flips the direction, even when the clicked column differs from the previous one.
    ''' </summary>
    Private Sub List_I_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles List_I.ColumnClick
        NCol = e.Column
        If OTr = 1 Then
            OTr = 2
        Else
            OTr = 1
        End If
        Call Apply_Sort(NCol, OTr)
    End Sub
    Private Sub List_I_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles List_I.MouseHover
        List_I.Focus()
    End Sub
    ''' <summary>
    ''' String comparers are AA (ascending) and AD (descending); NA and ND compare as Decimal. The
    ''' descending versions simply swap x and y. CDec fails on non-numeric text, so the numeric
    ''' comparers are chosen only for columns whose Tag is True.
    ''' </summary>
    Public Class ListViewItemComparerAA
        Implements IComparer
        Private col As Integer

        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements IComparer.Compare
            Return [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class
    Public Class ListViewItemComparerAD
        Implements IComparer
        Private col As Integer

        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements IComparer.Compare
            Return [String].Compare(DirectCast(y, ListViewItem).SubItems(col).Text, DirectCast(x, ListViewItem).SubItems(col).Text)
        End Function
    End Class
    Public Class ListViewItemComparerNA
        Implements IComparer
        Private col As Integer

        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements IComparer.Compare
            Return Decimal.Compare(CDec(DirectCast(x, ListViewItem).SubItems(col).Text), CDec(DirectCast(y, ListViewItem).SubItems(col).Text))
        End Function
    End Class
    Public Class ListViewItemComparerND
        Implements IComparer
        Private col As Integer

        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements IComparer.Compare
            Return Decimal.Compare(CDec(DirectCast(y, ListViewItem).SubItems(col).Text), CDec(DirectCast(x, ListViewItem).SubItems(col).Text))
        End Function
    End Class
    Private Sub S_Det_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles S_Det.CheckedChanged
        If S_Det.Checked Then
            List_I.View = View.Details
        Else
            List_I.View = View.List
        End If
    End Sub
    ''' <summary>
    ''' Groups the individuals (1 to UNb) by non-zero colour. Example: with colours 3, 0, 3, 7 for
    ''' individuals 1 to 4, this yields group 1 (Coul 3, Sel {1,3}, Nb 2) and group 2 (Coul 7, Sel
    ''' {4}), so N_Sel is 2 and Valider is enabled.
    ''' </summary>
    Private Sub Verif()
        Dim IG As Int32, ie As Int32, igc As Int32

        N_Sel = 0
        For IG = 1 To UNb
            If T_CI.Ind2(IG) <> 2 Then
                ' Code 0 means unassigned and forms no group.
                If Couleur_S(IG) = 0 Then Continue For
                igc = -1
                ' Colours are unique per group, so at most one entry can match.
                For ie = 1 To N_Sel
                    If T_Sel(ie).Coul = Couleur_S(IG) Then igc = ie
                Next ie
                If igc = -1 Then
                    N_Sel += 1
                    igc = N_Sel
                    ' Preserve keeps earlier groups; a slot reused from an earlier call is fully
                    ' reset here, and entries beyond N_Sel are ignored.
                    ReDim Preserve T_Sel(igc)
                    T_Sel(igc).N = igc
                    T_Sel(igc).Coul = Couleur_S(IG)
                    T_Sel(igc).Nb = 0
                    ' Sized to UNb so that one group can hold every individual.
                    ReDim T_Sel(N_Sel).Sel(UNb)
                End If
                With T_Sel(igc)
                    .Nb += 1
                    T_Sel(igc).Sel(.Nb) = IG
                End With
            End If
        Next IG
        Label1.Text = N_Sel & " defined selections"
        ' Validation needs exactly two groups; any other count disables Valider.
        If N_Sel = 2 Then
            Valider.Enabled = True
        Else
            Valider.Enabled = False
        End If
        If N_Sel = 2 Then
            Label2.Text = "OK"
        ElseIf N_Sel < 2 Then
            Label2.Text = "2 selections are requiered !"
        ElseIf N_Sel > 2 Then
            Label2.Text = "Only 2 selections are allowed !"
        End If
    End Sub
    ''' <summary>
    ''' Copies every code from 1 to Ni, including those of hidden individuals, which still hold the
    ''' values copied at Load.
    ''' </summary>
    Private Sub Valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Valider.Click
        Dim I As Long

        Annul = False
        For I = 1 To T_CI.Ni
            T_CI.Couleur(I) = Couleur_S(I)
        Next I
        Call Fermer()
    End Sub

    ''' <summary>
    ''' T_CI.Couleur is left untouched, so colour edits made in this form are dropped.
    ''' </summary>
    Private Sub Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annuler.Click
        Annul = True
        Call Fermer()
    End Sub
End Class
