' Works in log10 factorial space and builds error-based thresholds. Redim_Fact extends the shared
' arrays F (running sums of log10) and P, Bin reads F, and Calcul_ErrorS feeds five proportion
' pairs through Calc_S into text boxes. Verif_Fich finds an unused output file name.
Partial Friend Class VCF_Stats
    Inherits System.Windows.Forms.Form

    Public WithEvents Select_Ind As System.Windows.Forms.Button
    Public WithEvents Ind_Sel As System.Windows.Forms.Label
    Public WithEvents Low_Deep As System.Windows.Forms.MaskedTextBox
    Public WithEvents High_Deep As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Al_Nb_Elim As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents W_Step As System.Windows.Forms.MaskedTextBox
    Public WithEvents W_Size As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_MQ As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_SOR As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_FS As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_QD As System.Windows.Forms.MaskedTextBox
    Public WithEvents ER As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Gives log10 of the binomial coefficient when F(n) holds log10(n!), e.g. Ni=4, Ki=2 gives
    ''' log10 6 ≈ 0.778; needs 0 ≤ Ki ≤ Ni within F's bounds.
    ''' </summary>
    Public Function Bin(ByVal Ni As Integer, ByVal Ki As Integer) As Double
        Dim C As Double
        C = F(Ni) - F(Ki) - F(Ni - Ki)
        Bin = C
    End Function
    Private Sub Calcul_ErrorS(ByVal t As Double)
        S1 = Calc_S(t, 1 / 2, 2 / 3)
        SS1.Text = S1

        S2 = Calc_S(t, 1 / 2, R34)
        SS2.Text = S2

        S3 = Calc_S(t, 2 / 3, R34)
        SS3.Text = S3

        S4 = Calc_S(t, 2 / 3, 1)
        ' With p2=1 and t=0, 1-v2 is 0, so the logs yield NaN or infinity and the value falls back
        ' to 1.
        If System.Double.IsNaN(S4) Or System.Double.IsInfinity(S4) Then S4 = 1
        SS4.Text = S4

        S5 = Calc_S(t, R34, 1)
        If System.Double.IsNaN(S5) Or System.Double.IsInfinity(S5) Then S5 = 1
        SS5.Text = S5

    End Sub
    Public Function Calc_S(ByVal t As Double,
                           ByVal p1 As Double, ByVal p2 As Double) As Double
        Dim v1 As Double ' proba of A
        ' Chance of seeing the allele when its true share is p1 and reads flip with rate t; p1=0.5
        ' gives 0.5 for any t.
        v1 = p1 * (1 - t) + (1 - p1) * t
        Dim v2 As Double ' proba of A
        v2 = p2 * (1 - t) + (1 - p2) * t
        ' Solves s·log(v1/v2) = (1-s)·log((1-v2)/(1-v1)), the observed fraction where both
        ' likelihoods are equal.
        Calc_S = Math.Log((1 - v2) / (1 - v1)) / (Math.Log(v1 / v2) + Math.Log((1 - v2) / (1 - v1)))
    End Function
    Private Sub Redim_Fact(ByVal X1 As Integer, ByVal X As Integer)
        Dim It As Integer
        Dim K As Double
        K = 1 / 19   '  0.05263157894736842
        ReDim Preserve F(0 To X)
        ReDim Preserve P(0 To X)
        For It = X1 + 1 To X ' X and X1 limits
            F(It) = F(It - 1) + Math.Log10(It)
            ' It=1 gives 0 and It=20 gives 0.5.
            P(It) = 1 - 1 / (K * (It - 1) + 1)
        Next It

    End Sub
    Private Sub Verif_Fich(ByRef Rep As String, ByRef Name As String, ByRef N As Integer)
        '  Verify the existence of Name and change its number if it exists
        '  Avoid delete existing files
        Dim Nom As String
        Do
            ' Advances the shared Num_Fich, not N, so the counter stays raised afterwards.
            Nom = Name & NFich & "-" & Format(Num_Fich, "000") & ".txt"
            ' Rep is joined directly to the name, so it must end with a path separator.
            If Len(Dir$(Rep & Nom)) = 0 Then Exit Do
            Num_Fich += 1
        Loop
        Name = Nom
    End Sub
End Class
