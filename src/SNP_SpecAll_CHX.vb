' Lets the user pick two different groups from a tab-separated file that CurGroup names. On load,
' the file's header is scanned for the line starting "#CHROM". Its column names that start with
' "SP-All_" fill CurGroup.GRs and both list boxes, and its other column names are appended to
' CurGroup.Acc. Valider stores the two 1-based picks in CurGroup.NG and NG1 and clears Annul,
' while Annuler sets Annul.
Option Compare Text
Option Strict Off
Option Explicit On
Friend Class SNP_SpecAll_CHX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays 1 until the header scan finishes, so the code after Oops can tell a completed read
    ''' from a jump taken by On Error.
    ''' </summary>
    Private Retour As Integer

    ''' <summary>
    ''' Valider is enabled only when both lists have a selection and the two indexes differ, so
    ''' picks of 0 and 0 leave it disabled.
    ''' </summary>
    Private Sub Verif_Valid()
        Valider.Enabled = False
        If Units.SelectedIndex <> -1 And Units1.SelectedIndex <> -1 Then
            If Units.SelectedIndex <> Units1.SelectedIndex Then
                Valider.Enabled = True
            End If
        End If
    End Sub
    Private Sub Annuler_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annuler.Click
        Annul = True
        Me.Close()

    End Sub
    Private Sub Valider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Valider.Click
        Annul = False
        ' The list indexes start at 0 while GRs is filled from 1, so list index 0 maps to GRs(1).
        CurGroup.NG = Units.SelectedIndex + 1
        CurGroup.NG1 = Units1.SelectedIndex + 1
        Me.Close()
    End Sub
    Private Sub SNP_SpecAll_CHX_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim TabZ() As String
        Dim Tabx() As String
        Dim D As Integer, L As Long
        Dim Zx As String

        Label1.Text = "Select group to keep in file: " & CurGroup.Fich
        FileOpen(1, CurGroup.Rep & "\" & CurGroup.Fich, OpenMode.Input)
        'Read Header
        Retour = 1 ' faux
        On Error GoTo 0
        On Error GoTo Oops
        Zx = LineInput(1)
        CurGroup.NGRs = 0
        ReDim CurGroup.GRs(CurGroup.NGRs)
        ' Only a file whose first line starts with "##" is scanned, so any other file leaves both
        ' lists empty.
        If Microsoft.VisualBasic.Left(Zx, 2) <> "##" Then

        Else
            Do While Not EOF(1)
                Zx = LineInput(1)
                If Microsoft.VisualBasic.Left(Zx, 6) = "#CHROM" Then
                    Entete = Zx
                    TabZ = Split(Zx, vbTab)
                    L = UBound(TabZ) + 1
                    CurGroup.NGRs = 0
                    ReDim CurGroup.GRs(CurGroup.NGRs)
                    ReDim Tabx(UNb)
                    ' Columns 0 to 3 are skipped. From index 4 on, "SP-All_" names go into GRs
                    ' from slot 1 up and leave slot 0 unused.
                    For D = 4 To L - 1
                        If Microsoft.VisualBasic.Left(TabZ(D), 7) = "SP-All_" Then
                            CurGroup.NGRs = CurGroup.NGRs + 1
                            ReDim Preserve CurGroup.GRs(CurGroup.NGRs)
                            CurGroup.GRs(CurGroup.NGRs) = TabZ(D)
                        Else
                            CurGroup.UNb = CurGroup.UNb + 1
                            ReDim Preserve CurGroup.Acc(CurGroup.UNb)
                            CurGroup.Acc(CurGroup.UNb) = TabZ(D)
                        End If
                    Next
                End If
            Loop
        End If
        Retour = 0
' Reached after a normal finish and also when an error jumps here, so the file is closed on both
' paths.
Oops:
        FileClose(1)
        If Retour = 0 Then
            With Units
                .Items.Clear()
                For D = 1 To CurGroup.NGRs
                    .Items.Add(CurGroup.GRs(D))
                Next
                .Enabled = True
            End With
            With Units1
                .Items.Clear()
                For D = 1 To CurGroup.NGRs
                    .Items.Add(CurGroup.GRs(D))
                Next
                .Enabled = True
            End With
            ' Restores the stored picks, and an NG of 0 gives index -1, which means no selection.
            Units.SelectedIndex = CurGroup.NG - 1
            Units1.SelectedIndex = CurGroup.NG1 - 1
            Exit Sub
        End If
        Title = "File error !"
        Msg = "Selected file is not at the right format" & Chr(13) & Chr(10)
        Msg = Msg & "Please select another file..." & Chr(13) & Chr(10)
        Msg = Msg & Err().Description & Chr(13) & Chr(10)
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)
    End Sub
    Private Sub Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Units.SelectedIndexChanged
        ' Moves Units1 away from the first list's pick. Choosing index 0 in Units moves Units1 to
        ' index 1, and choosing index 2 moves Units1 to index 0.
        If Units.SelectedIndex = 0 Then
            If Units1.Items.Count > 1 Then Units1.SelectedIndex = 1
        Else
            Units1.SelectedIndex = 0
        End If
        Verif_Valid()
    End Sub
    Private Sub Units1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Units1.SelectedIndexChanged
        Verif_Valid()
    End Sub
End Class
