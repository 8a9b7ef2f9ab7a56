''' <summary>
''' Shows Msg in a rich text box under the caption Title, in a bold font scaled by FTP, and disposes
''' itself when Fermer is clicked.
''' </summary>
Friend Class Info_Fichier

     Private Sub Fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fermer.Click
        Me.Dispose()
     End Sub

     Private Sub Info_Fichier_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
         Fermer.Focus()
     End Sub

     Private Sub Info_Fichier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
         ' A new Font is built because a Font's properties are read-only.
         Me.Font = New Font(Me.Font.Name, _
                           Me.Font.Size * FTP, _
                           FontStyle.Bold)
         Me.Text = Title
         RichTextBox1.SelectedText = Msg

     End Sub
End Class
