' Edits the boundary positions that split the active chromosome into segments, stored in
' ISeg.LV(CHR_Segment.Act_Chr).a, where each entry holds a Pos and four Al values (indices 1 to
' 4). CHR_Segment_Opt_Actualize fills LimValues so that row 0 is a fixed 0 and row k shows
' a(k).Pos, which keeps list indices and array indices aligned. Add and Del shift array entries to
' keep that alignment, and Modif runs Del then Add. Each edit redraws CHR_Segment and sets its
' Val_Changed flag, and Maj_But recomputes which buttons are enabled.
Option Compare Text
Option Explicit On
Option Strict On
Imports System.Collections
Class CHR_Segment_Opt
    'Compare numerical
    Class ListViewItemComparerNA
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Return (CType(CDec(CType(x, ListViewItem).SubItems(col).Text), Decimal).CompareTo(CDec(CType(y, ListViewItem).SubItems(col).Text)))
        End Function
    End Class
    ''' <summary>
    ''' Sorts in descending order by swapping x and y in the same Decimal comparison.
    ''' </summary>
    Class ListViewItemComparerND
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Return (CType(CDec(CType(y, ListViewItem).SubItems(col).Text), Decimal).CompareTo(CDec(CType(x, ListViewItem).SubItems(col).Text)))
        End Function
    End Class
    Private i As Integer
    Private Max As Byte

    ''' <summary>
    ''' Modify and Delete are enabled only for a selected row strictly between the first and last
    ''' rows, so the fixed 0 row and the final boundary can never be edited. Add needs a positive
    ''' number that matches no listed row.
    ''' </summary>
    Private Sub Maj_But()
        Dim i As Integer

        Modif.Enabled = False
        Add.Enabled = False
        Del.Enabled = False
        If LimValues.SelectedItems.Count > 0 Then
            If LimValues.SelectedItems.Item(0).Index > 0 And LimValues.SelectedItems.Item(0).Index < LimValues.Items.Count - 1 Then
                Modif.Enabled = True
                Del.Enabled = True
            End If
        End If

        If Not IsNumeric(Val_Lim.Text) Then Exit Sub
        If CDbl(Val_Lim.Text) > 0 And Val_Lim.Text <> LimValues.Items(LimValues.Items.Count - 1).Text Then
            Add.Enabled = True
        End If

        For i = 0 To LimValues.Items.Count - 1
            If LimValues.Items.Item(i).Text = Val_Lim.Text Then
                Add.Enabled = False
            End If
        Next i
    End Sub

    Public Sub CHR_Segment_Opt_Actualize()

        Me.Text = "Chromosome segmentation: " & Name_Chr
        ' CByte throws if the array's upper bound exceeds 255.
        Max = CByte(UBound(ISeg.LV(CHR_Segment.Act_Chr).a))

        With LimValues
            ' The numeric sorter keeps rows in position order, so after an insert the row index of
            ' a value equals its array slot.
            .Sorting = Windows.Forms.SortOrder.Ascending
            .ListViewItemSorter = New ListViewItemComparerNA(0)
            .Items.Clear()
            .Items.Add(CStr(0))
            For i = 1 To Max
                .Items.Add(CStr(ISeg.LV(CHR_Segment.Act_Chr).a(i).Pos))
            Next i
        End With

    End Sub


    Private Sub CHR_Segment_Opt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Me.WindowState = Windows.Forms.FormWindowState.Normal

        CHR_Segment_Opt_Actualize()

    End Sub

    Private Sub Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add.Click
        'For select index
        Dim A, U, Y, i As Integer

        ' Zero is rejected because row 0 already holds it.
        If CSng(Val_Lim.Text) = 0 Then Exit Sub
        LimValues.Items.Add(Val_Lim.Text)
        ' Locates the sorted index A of the value just added, which becomes its array slot.
        For A = 0 To LimValues.Items.Count
            If LimValues.Items.Item(A).Text = Val_Lim.Text Then
                Exit For
            End If
        Next A

        'Move all
        U = UBound(ISeg.LV(CHR_Segment.Act_Chr).a)
        ReDim Preserve ISeg.LV(CHR_Segment.Act_Chr).a(U + 1)
        ' Gives the new last slot its own Al array; entries from A onward are then moved up one
        ' place.
        ReDim ISeg.LV(CHR_Segment.Act_Chr).a(U + 1).Al(4)

        For i = U To A Step -1
            ISeg.LV(CHR_Segment.Act_Chr).a(i + 1).Pos = ISeg.LV(CHR_Segment.Act_Chr).a(i).Pos

            For Y = 1 To 4
                ISeg.LV(CHR_Segment.Act_Chr).a(i + 1).Al(Y) = ISeg.LV(CHR_Segment.Act_Chr).a(i).Al(Y)
            Next Y
        Next i

        'New values
        ISeg.LV(CHR_Segment.Act_Chr).a(A).Pos = CSng(Val_Lim.Text)
        ' The new segment starts with the Al values of the segment before it. For example, with
        ' rows 0,10,30 (U=2), adding 20 gives A=2: a(2) moves to a(3), a(2).Pos becomes 20, and
        ' a(2).Al is copied from a(1).
        For Y = 1 To 4
            ISeg.LV(CHR_Segment.Act_Chr).a(A).Al(Y) = ISeg.LV(CHR_Segment.Act_Chr).a(A - 1).Al(Y)
        Next Y

        CHR_Segment.DrawG()
        CHR_Segment.DrawCHR()

        Maj_But()
        CHR_Segment.Val_Changed = True

    End Sub

    Private Sub Del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Del.Click

        'I-1 <- default, I < Max <- new value
        Dim I, U, Im1 As Integer

        Im1 = LimValues.SelectedItems.Item(0).Index

        ' For a middle row, each of the four Al values in the preceding entry is set to -1 where
        ' it differs from the entry being removed.
        If Im1 <> 0 And Im1 <> LimValues.Items.Count - 1 Then
            For i = 1 To 4
                If ISeg.LV(CHR_Segment.Act_Chr).a(Im1 - 1).Al(i) <> ISeg.LV(CHR_Segment.Act_Chr).a(Im1).Al(i) Then
                    ISeg.LV(CHR_Segment.Act_Chr).a(Im1 - 1).Al(i) = -1
                End If
            Next i
        End If


        If Im1 < LimValues.Items.Count - 1 Then
            ' Shifts later entries down over the removed slot before the array is shrunk by one.
            ' For example, deleting 20 from 0,10,20,30 (Im1=2) copies a(3) into a(2).
            For I = Im1 To LimValues.Items.Count - 2
                ISeg.LV(CHR_Segment.Act_Chr).a(I).Pos = ISeg.LV(CHR_Segment.Act_Chr).a(I + 1).Pos
                For U = 1 To 4
                    ISeg.LV(CHR_Segment.Act_Chr).a(I).Al(U) = ISeg.LV(CHR_Segment.Act_Chr).a(I + 1).Al(U)
                Next U
            Next I
        End If

        ReDim Preserve ISeg.LV(CHR_Segment.Act_Chr).a(UBound(ISeg.LV(CHR_Segment.Act_Chr).a) - 1)
        LimValues.Items.Remove(LimValues.SelectedItems.Item(0))

        CHR_Segment.DrawG()
        CHR_Segment.DrawCHR()

        CHR_Segment.Val_Changed = True

        Maj_But()
    End Sub


    Private Sub LimValues_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimValues.SelectedIndexChanged
        For i = 0 To LimValues.SelectedItems.Count - 1
            Val_Lim.Text = LimValues.SelectedItems.Item(i).Text
        Next i
        Maj_But()
    End Sub

    Private Sub Modif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Modif.Click
        If Not IsNumeric(Val_Lim.Text) Then Exit Sub
        If CDbl(Val_Lim.Text) = 0 Then Exit Sub
        ' Exits if the new value equals any row other than the selected one.
        For i = 0 To LimValues.Items.Count - 1
            If i <> LimValues.SelectedItems.Item(0).Index AndAlso LimValues.Items.Item(i).Text = Val_Lim.Text Then Exit Sub
        Next i
        ' Del must run first, while the old row is still selected; Add then inserts the Val_Lim
        ' value at its sorted position.
        Me.Del_Click(Me, New System.EventArgs())
        Me.Add_Click(Me, New System.EventArgs())
    End Sub

    Private Sub Val_Lim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Val_Lim.KeyPress
        Dim Code As Short
        Code = CShort(Asc(e.KeyChar))

        ' Allows only digits (48–57), the decimal point (46) and backspace (8). A second point is
        ' blocked, and any other key becomes character 0 and is marked handled.
        If (Code < 48 Or Code > 57) And Code <> 46 And Code <> 8 Then Code = 0
        If Code = 46 Then
            If InStr(1, Val_Lim.Text, ".") > 0 Then Code = 0
        End If
        e.KeyChar = CChar(Chr(Code))
        If Code = 0 Then e.Handled = True

    End Sub


    ''' <summary>
    ''' Button states are refreshed after every key release and every text change.
    ''' </summary>
    Private Sub Val_Lim_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Val_Lim.KeyUp
        Maj_But()
    End Sub

    Private Sub Val_Lim_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Val_Lim.TextChanged
        Maj_But()
    End Sub

End Class
