''' <summary>
''' Checks through the Ui harness that the main window starts as an MDI container and that its menus
''' open and arrange child windows. The first test clicks every item of three menus, then checks
''' that each expected child form name is among the MDI children and that no event handler failed.
''' The second opens two child windows, applies each layout command, compares their positions and
''' closes them all.
''' </summary>
Public Class StartTests
    <Fact>
    Sub MainWindowStartsAndEveryMenuOpensItsWindow()
        Ui.Run(
            Sub(u)
                Assert.StartsWith("TELLAVEL-Div Version: ", u.Main.Text)
                Assert.True(u.Main.IsMdiContainer)
                Assert.Equal(Drawing.Color.FromArgb(255, 255, 255), Couleurs(WCI))
                Dim opened As New List(Of String)
                For Each menu In {u.Main.ViewMenu, u.Main.SNPsToolStripMenuItem, u.Main.ToolS}
                    For Each item In menu.DropDownItems.OfType(Of ToolStripMenuItem)()
                        item.PerformClick()
                        ' Pumping after each click lets the opened form load before the next
                        ' click.
                        u.Pump(300)
                    Next
                Next
                ' Names are collected once, after all clicks, so only windows still open are
                ' counted.
                opened.AddRange(u.Main.MdiChildren.Select(Function(f) f.Name))
                ' Errors collects exceptions raised in event handlers, so a failing menu item
                ' fails the test here.
                Assert.Empty(u.Errors)
                For Each name In {"Graph_Global", "Graph_Window", "Graph_Distr_DP", "Graph_Distr_PL", "CHR_SpAll", "CHR_Segment", "CHR_Segment_Visu", "Ploid_Conf", "SNP_Call", "SNP_Dis", "SNP_Cons", "SNP_Kinship_2", "SNP_Kinship_3", "SNP_SpecAll_Search", "SNP_SpecAll_Ident", "SNP_SpecAll_Concat",
                                  "Convert_TSV_to_VCF", "Filter_VCF_to_SNPVCF", "SNP_TXT", "VCF_Pos", "VCF_Merge", "plc_Merge", "Acc_Compare", "Clean_Cons"}
                    Assert.Contains(name, opened)
                Next
            End Sub)
    End Sub

    <Fact>
    Sub WindowsMenuLaysOutAndClosesTheChildWindows()
        Ui.Run(
            Sub(u)
                u.Main.ExtractPositionsAndBasesFromVCFToolStripMenuItem.PerformClick()
                u.Main.Export_SNP.PerformClick()
                u.Pump(200)
                Dim a = u.Forms.VCF_Pos, b = u.Forms.SNP_TXT
                u.Main.TileVerticalToolStripMenuItem.PerformClick()
                u.Pump(50)
                ' Vertical tiling puts the windows side by side: same Top, different Left.
                Assert.NotEqual(a.Left, b.Left)
                Assert.Equal(a.Top, b.Top)
                u.Main.TileHorizontalToolStripMenuItem.PerformClick()
                u.Pump(50)
                ' Horizontal tiling stacks them: same Left, different Top.
                Assert.NotEqual(a.Top, b.Top)
                Assert.Equal(a.Left, b.Left)
                u.Main.CascadeToolStripMenuItem.PerformClick()
                u.Pump(50)
                ' Cascading offsets both coordinates.
                Assert.NotEqual(a.Top, b.Top)
                Assert.NotEqual(a.Left, b.Left)
                u.Main.ArrangeIconsToolStripMenuItem.PerformClick()
                u.Main.CloseAllToolStripMenuItem.PerformClick()
                u.Pump(50)
                Assert.Empty(u.Main.MdiChildren)
            End Sub)
    End Sub
End Class
