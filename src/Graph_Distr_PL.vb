Friend Class Graph_Distr_PL
    Public Sub Retour_Select_Ind()
    End Sub
End Class
