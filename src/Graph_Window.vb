Friend Class Graph_Window
    Public Sub Retour_Select_Ind()
    End Sub
End Class
