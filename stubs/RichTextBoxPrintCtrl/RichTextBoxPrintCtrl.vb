' Stand-in for the outside RichTextBoxPrintCtrl control, which can't be had here: a RichTextBox
' that prints its selected text (all of it when nothing is selected) page by page through its
' PrintDocument, in managed code.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        Public ReadOnly PrintDocument As New PrintDocument()
        Private Remaining As String = ""

        Public Sub New()
            AddHandler PrintDocument.PrintPage, AddressOf PrintPage
        End Sub

        Public Sub SelPrint()
            Remaining = If(SelectionLength > 0, SelectedText, Text)
            PrintDocument.Print()
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim Fitted, Lines As Integer
            e.Graphics.MeasureString(Remaining, Font, e.MarginBounds.Size, StringFormat.GenericTypographic, Fitted, Lines)
            e.Graphics.DrawString(Remaining.Substring(0, Fitted), Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
            Remaining = Remaining.Substring(Fitted)
            e.HasMorePages = Fitted > 0 AndAlso Remaining.Length > 0
        End Sub
    End Class
End Namespace
