Friend Class SNP_TXT
    Public Sub Retour_Select_Ind()
    End Sub
End Class
