' Lets the user edit the sorted limit positions stored in ISpAll.LV(CHR_SpAll.Act_Chr).a for the
' active chromosome, using the LimValues list and the Val_Lim text box. CHR_SpAll_Opt_Actualize
' fills the list so that list index i matches array index i. Add_Click and Del_Click keep that
' match by inserting or removing at the same index in both. Maj_But reruns after each edit,
' keystroke or selection to decide which buttons are usable. Each change redraws CHR_SpAll and
' marks its values as changed. Option Compare Text makes the string equality tests here
' case-insensitive.
Option Compare Text
Option Explicit On

Partial Friend Class CHR_SpAll_Opt
    Dim i As Integer
    ''' <summary>
    ''' Highest index of the a array, held as a Byte, so CByte in Actualize raises an overflow if
    ''' UBound exceeds 255.
    ''' </summary>
    Dim Max As Byte

    ''' <summary>
    ''' The first and last list entries stay fixed, so only interior rows can be modified or
    ''' deleted. Add needs a positive number that matches no listed entry.
    ''' </summary>
    Private Sub Maj_But() 'Mise à jour des Boutons
        Modif.Enabled = False
        Add.Enabled = False
        Del.Enabled = False
        If LimValues.SelectedItems.Count > 0 Then 'Une ligne est sélectionnée
            If LimValues.SelectedItems(0).Index > 0 And LimValues.SelectedItems(0).Index < LimValues.Items.Count - 1 Then 'Si c'est pas la première ni la dernière
                Modif.Enabled = True
                Del.Enabled = True
            End If
        End If
        If Not IsNumeric(Val_Lim.Text) Then 'Si la saisie est vide ou n'est pas un nombre
            Exit Sub
        End If
        ' For a list of 0, 10, 20, typing 15 enables Add, while typing 0 or 20 leaves it disabled.
        If CDbl(Val_Lim.Text) > 0 And Val_Lim.Text <> LimValues.Items(LimValues.Items.Count - 1).Text Then
            Add.Enabled = True
        End If
        For i As Integer = 0 To LimValues.Items.Count - 1
            If LimValues.Items.Item(i).Text = Val_Lim.Text Then
                Add.Enabled = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Item 0 is always the fixed text 0, and items 1 to Max show a(i).Pos.
    ''' </summary>
    Public Sub CHR_SpAll_Opt_Actualize() 'Allel suivant
        Text = "Limits for specific allels: " & Name_Chr
        Max = CByte(UBound(ISpAll.LV(CHR_SpAll.Act_Chr).a))
        With LimValues
            ' The comparer is set before any item is added, so each item is placed by numeric
            ' value and 9 sorts before 10.
            .Sorting = SortOrder.Ascending
            .ListViewItemSorter = New ListViewItemComparerNA(0)
        End With
        With LimValues
            .Items.Clear()
            .Items.Add(CStr(0))
            For i = 1 To Max
                .Items.Add(CStr(ISpAll.LV(CHR_SpAll.Act_Chr).a(i).Pos))
            Next i
        End With
    End Sub

    Private Sub CHR_SpAll_Opt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        WindowState = FormWindowState.Normal
        CHR_SpAll_Opt_Actualize()
    End Sub

    Private Sub Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add.Click
        Dim NA, ND, Max As Integer
        If CSng(Val_Lim.Text) = 0 Then
            Exit Sub
        End If
        LimValues.Items.Add(Val_Lim.Text)
        ' Add is only enabled for values not already listed, so the first text match is the new
        ' item, and its sorted rank NA is also its array slot.
        For NA = 0 To LimValues.Items.Count
            If LimValues.Items(NA).Text = Val_Lim.Text Then Exit For
        Next
        Max = UBound(ISpAll.LV(CHR_SpAll.Act_Chr).a)
        ' Grows the array by one and gives the new last element a fresh Al array, then shifts only
        ' Pos values up. Example: with 0, 10, 20 (UBound 2), adding 15 gives NA 2, moves 20 into
        ' a(3) and writes 15 to a(2).
        ReDim Preserve ISpAll.LV(CHR_SpAll.Act_Chr).a(Max + 1)
        ReDim ISpAll.LV(CHR_SpAll.Act_Chr).a(Max + 1).Al(4)
        For ND = Max To NA Step -1
            ISpAll.LV(CHR_SpAll.Act_Chr).a(ND + 1).Pos = ISpAll.LV(CHR_SpAll.Act_Chr).a(ND).Pos
        Next ND
        ISpAll.LV(CHR_SpAll.Act_Chr).a(NA).Pos = CSng(Val_Lim.Text)
        CHR_SpAll.DrawG()
        Maj_But()
        CHR_SpAll.Val_Changed = True
        CHR_SpAll.Limits_Save_As_NEW_File.Enabled = True
    End Sub

    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Del.Click
        Dim i, Act As Integer
        ' Act is both the list index and the array index of the removed limit.
        Act = LimValues.SelectedItems(0).Index
        If Act < LimValues.Items.Count - 1 Then
            ' Pos values after Act move down one, and then the last element is dropped. Example:
            ' with 0, 10, 15, 20, removing 15 (Act 2) copies 20 into a(2) and shrinks UBound from
            ' 3 to 2.
            For i = Act To LimValues.Items.Count - 2
                ISpAll.LV(CHR_SpAll.Act_Chr).a(i).Pos = ISpAll.LV(CHR_SpAll.Act_Chr).a(i + 1).Pos
            Next
        End If
        ReDim Preserve ISpAll.LV(CHR_SpAll.Act_Chr).a(UBound(ISpAll.LV(CHR_SpAll.Act_Chr).a) - 1)
        LimValues.Items.Remove(LimValues.SelectedItems(0))
        CHR_SpAll.DrawG()
        CHR_SpAll.Val_Changed = True
        Maj_But()
    End Sub

    Private Sub LimValues_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LimValues.SelectedIndexChanged
        ' With several rows selected, the text box ends up showing the last one.
        For i = 0 To LimValues.SelectedItems.Count - 1
            Val_Lim.Text = LimValues.SelectedItems(i).Text
        Next
        Maj_But()
    End Sub

    Private Sub Modif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Modif.Click
        If Not IsNumeric(Val_Lim.Text) Then Exit Sub
        If CSng(Val_Lim.Text) = 0 Then Exit Sub
        For i = 0 To LimValues.Items.Count - 1
            ' Rejects a value held by another row, while the selected row may keep its own value.
            If i <> LimValues.SelectedItems(0).Index AndAlso LimValues.Items(i).Text = Val_Lim.Text Then Exit Sub
        Next
        ' Delete must come first, because Add_Click then reads Val_Lim's new text and re-sorts it
        ' into place.
        Del_Click(Me, New System.EventArgs())
        Add_Click(Me, New System.EventArgs())
    End Sub

    Private Sub Val_Lim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Val_Lim.KeyPress
        Dim A As Short
        A = Asc(e.KeyChar)
        ' Only digits, one decimal point and Backspace pass. Any other key becomes Chr(0) and is
        ' marked handled, so the text box ignores it.
        If (A < CByte(Asc("0")) Or A > CByte(Asc("9"))) And A <> CByte(Asc(".")) And A <> CByte(Asc(vbBack)) Then
            A = 0
        End If
        If A = CByte(Asc(".")) Then
            If InStr(1, Val_Lim.Text, ".") > 0 Then
                A = 0
            End If
        End If
        e.KeyChar = Chr(A)
        If A = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Val_Lim_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Val_Lim.KeyUp
        Maj_But()
    End Sub

    Private Sub Val_Lim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Val_Lim.TextChanged
        Maj_But()
    End Sub

    ''' <summary>
    ''' Sorts items in ascending order by the numeric value of the chosen column. Text that CDec
    ''' cannot convert raises an exception.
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
            Return [Decimal].Compare(CDec(CType(x, ListViewItem).SubItems(col).Text), CDec(CType(y, ListViewItem).SubItems(col).Text))
        End Function
    End Class

    ''' <summary>
    ''' Same comparison with the arguments swapped, which gives descending order.
    ''' </summary>
    Public Class ListViewItemComparerND
        Implements IComparer
        Private col As Integer

        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return [Decimal].Compare(CDec(CType(y, ListViewItem).SubItems(col).Text), CDec(CType(x, ListViewItem).SubItems(col).Text))
        End Function
    End Class

End Class
