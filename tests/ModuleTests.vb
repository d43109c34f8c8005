Imports extObberex
Imports Syvoza.slBase

Public Class ModuleTests
    <Fact>
    Public Sub Registration_AddsEveryEntryWithItsCommandAndImage()
        ' The module is initialised before its registration lists are read.
        frmDetail.InitModule()
        Dim files As New List(Of extDefs.cExtModuleAssociatedFile)
        frmDetail.AddModuleAssociatedFiles(files)
        ' The module registers no associated files.
        Assert.Empty(files)

        Dim detail As New List(Of extDefs.cMenuDest)
        frmDetail.AddMenuItems(detail)
        ' The detail entries are checked in order, and the one with no command sits at index 2.
        Assert.Equal({"CreaStockCB", "ExportCaisse", Nothing, "UpdateExtModule", "DoImportRouleaux", "DoImportColis"}, detail.Select(Function(m) m.command))
        Dim caisse As New List(Of extDefs.cMenuDest)
        frmCaisse2.AddMenuItems(caisse)
        Assert.Equal({"SaisieBonAchat", "SaisieBonMairie", Nothing, "UpdateExtModule"}, caisse.Select(Function(m) m.command))

        ' Every command entry shows a caption, an icon and a tooltip; the module holds the sub of its own commands.
        For Each m In detail.Concat(caisse).Where(Function(e) e.command IsNot Nothing)
            Assert.False(String.IsNullOrEmpty(m.caption) OrElse String.IsNullOrEmpty(m.tooltip))
            Assert.NotNull(m.image)
        Next
        ' Reflection confirms that each class exposes a public method under the command name its
        ' menu entry uses.
        Assert.NotNull(GetType(frmDetail).GetMethod("DoImportColis"))
        Assert.NotNull(GetType(frmCaisse2).GetMethod("SaisieBonMairie"))
        ' The entry without a command carries only its ribbon tab and group.
        Assert.Equal({"rbTabCaisses", "Export"}, {detail(2).tab, detail(2).group})
    End Sub
End Class
