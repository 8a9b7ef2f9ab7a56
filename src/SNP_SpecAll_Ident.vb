Friend Class SNP_SpecAll_Ident
    Public Sub Retour_Select_Ind()
    End Sub
End Class
