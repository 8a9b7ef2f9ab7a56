''' <summary>
''' Form that shows results in the rich text box Text1 and lets the user print or save them. Initial
''' clears the box, estimates an average character width from the form's graphics, and uses it to
''' turn the shared TabPos entries and Marge_Droite from character counts into pixel positions.
''' Print goes through the main form's page setup dialog before printing, and Save picks a plain or
''' rich text format from the chosen filter. The focus handlers turn TabStop off on every control
''' while Text1 has focus and back on when it leaves.
''' </summary>
Friend Class Resultats

    Dim NumLo As Short
    Dim Fich1 As String

    Public Sub Initial()
        Text1.Text = ""

        Dim PoliceCourant As Font
        PoliceCourant = Text1.Font

        Dim Graphique As Graphics
        Dim TailleCar As Short
        Dim LarCar As Short

        Dim Texte As String

        Dim TailleChaine As New SizeF
        'Find the string's width.
        Graphique = CreateGraphics()
        Texte = "Texte de mesure de largueur de caractères"
        TailleChaine = Graphique.MeasureString(Texte, PoliceCourant)
        Graphique.Dispose()
        LarCar = TailleChaine.Width
        TailleCar = Len(Texte)
        ' Average width per character, rounded up: a measured width of 240 over the 41 characters
        ' of the sample gives 240/41 + 0.5 ≈ 6.35, which rounds to 6.
        LarCar = Math.Round(0.5 + LarCar / TailleCar, 0)

        ' Several tab stops are converted only when there are fewer than 32 of them; more than
        ' that leaves one default tab. A single entry is used only when it is nonzero.
        If UBound(TabPos) <> 0 Then
            If UBound(TabPos) < 32 Then
                ReDim Text1.SelectionTabs(0 To UBound(TabPos))

                For TailleCar = 0 To UBound(TabPos)
                    ' TabPos is scaled in place, so after this it holds pixel positions rather
                    ' than character columns.
                    TabPos(TailleCar) = TabPos(TailleCar) * LarCar
                Next TailleCar

                Text1.SelectionTabs = TabPos
            Else
                ReDim Text1.SelectionTabs(0)
            End If
        ElseIf TabPos(0) <> 0 Then
            ReDim Text1.SelectionTabs(0 To UBound(TabPos))

            TabPos(0) = TabPos(0) * LarCar
            Text1.SelectionTabs = TabPos
        End If

        ' The margin is also given in characters, so 80 becomes 480 pixels at 6 per character;
        ' zero or less removes the right margin.
        If Marge_Droite > 0 Then
            Text1.RightMargin = Marge_Droite * LarCar
        Else
            Text1.RightMargin = 0

        End If

    End Sub

    Private Sub Résultat_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Resultats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scales the inherited font by the shared factor FTP and makes it bold.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Print.Click

        TELLAVEL_Main.PageSetupDialog1.Document = Text1.PrintDocument
        TELLAVEL_Main.PageSetupDialog1.AllowPrinter = True
        TELLAVEL_Main.PageSetupDialog1.ShowHelp = False

        ' Printing happens only when the page setup dialog is confirmed.
        If TELLAVEL_Main.PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Text1.SelPrint()
        End If

    End Sub

    Private Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Save.Click
        Dim Fich As String = ""

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Text format file (.txt)|*.txt|Rich Text Format file (.rtf)|*.rtf"
        Fich_Opt.FilterIndex = 1
        Fich_Opt.FileName = Fich
        Fich_Opt.DefaultExt = "txt"
        Fich_Opt.DialogTitle = "Enregistrer les Résultats sous..."
        Fich_Opt.Ecrit = True
        Fich_Opt.AddExtension = True

        Dim Err As Integer

        Chx_Fichier(Fich_Opt, Err)
        ' A nonzero error code from the file chooser, such as after a cancel, leaves without
        ' writing anything.
        If Err <> 0 Then
            Exit Sub
        End If
        Fich = Fich_Opt.FileName

        ' Filter 1 is the .txt entry and writes plain text. Otherwise rich text is written without
        ' OLE objects.
        If Fich_Opt.FilterIndex = 1 Then
            Text1.SaveFile(Fich, RichTextBoxStreamType.PlainText)
        Else
            Text1.SaveFile(Fich, RichTextBoxStreamType.RichNoOleObjs)
        End If
    End Sub

    Private Sub Text1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.GotFocus
        'Pour éviter que la barre d'outils ne vole l'accélérateur avec la touche tab
        On Error Resume Next
        Dim i As Control
        For Each i In Me.Controls
            i.TabStop = False
        Next i
    End Sub

    Private Sub Text1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.LostFocus
        'Pour éviter que la barre d'outils ne vole l'accélérateur avec la touche tab
        On Error Resume Next
        Dim i As Control
        For Each i In Me.Controls
            ' Every control gets TabStop back as True, whatever its value was before Text1 got
            ' focus.
            i.TabStop = True
        Next i
    End Sub


End Class
