Friend Class VCF_Pos
    Public Sub Retour_Select_Ind()
    End Sub
End Class
