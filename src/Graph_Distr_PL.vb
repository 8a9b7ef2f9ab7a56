''' <summary>
''' The ploidy-ratio distribution (Stats-DistrPloidy-*.txt) shown as Graph_Distr_DP shows depth:
''' its rows have 7 fixed columns (no Sum) before the classes, which start at 0.5.
''' </summary>
Friend Class Graph_Distr_PL
    Inherits Graph_Distr_DP

    Public Sub New()
        Filtre = "Ploidy ratio distribution (.txt)|Stats-DistrPloidy-*.txt"
        NFix = 7
        Text = "Distribution of Ploidy ratio by Accession / Chromosome"
        Name = "Graph_Distr_PL"
    End Sub
End Class
