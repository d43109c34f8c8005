' Registers menu entries by appending cMenuDest descriptors to a list the caller supplies, and
' exposes the Shared entry points those entries refer to. CreaStockCB opens the barcode
' stock-creation entry form. DoImportRouleaux and DoImportColis hand off to ImportRouleaux and
' ImportColis. InitModule and AddModuleAssociatedFiles have empty bodies, so calling them changes
' nothing.
Imports Syvoza.slConnect.defs
Imports Syvoza.slBase
Imports Syvoza.slBase.defs

Imports Syvoza.slTools.cTools
Imports Syvoza.slCommun
Imports Syvoza.slCommun.defs

Imports Syvoza.slConnect

Public Class frmDetail
    ''' <summary>
    ''' Empty body, so calling it has no effect.
    ''' </summary>
    Public Shared Sub InitModule()
    End Sub

    ''' <summary>
    ''' Appends six entries in a fixed order to the caller's list in place, so calling it twice adds
    ''' every entry twice. In three entries the fourth argument matches the name of a Shared Sub in
    ''' this class: CreaStockCB, DoImportRouleaux and DoImportColis.
    ''' </summary>
    Public Shared Sub AddMenuItems(ByVal buttons As List(Of extDefs.cMenuDest))
        ' creation stock
        buttons.Add(New extDefs.cMenuDest("rbTabInterne", _
                            "rbGrpInterneCreaStock", _
                            "cmd_SaisieCreaStockCB", _
                            "CreaStockCB", _
                            My.Resources.BI_CreaStockCB_32, _
                            "Saisie d'un bon de création de stock par code barre"))
        buttons.Add(New extDefs.cMenuDest("rbTabCaisses", _
                                "Export", _
                                "Export caisses", _
                                "ExportCaisse", _
                                My.Resources.DbExport, _
                                "Export des lignes de vente sur une période"))
        ' Uses the two-argument constructor, passing only the tab and group names that the
        ' surrounding entries also use.
        buttons.Add(New extDefs.cMenuDest("rbTabCaisses", _
                                "Export"))
        buttons.Add(New extDefs.cMenuDest("rbTabCaisses", _
                                "Export", _
                                "Mise à jour extObberex", _
                                "UpdateExtModule", _
                                My.Resources.update_32, _
                                "Mise à jour du module extObberex"))
        buttons.Add(New extDefs.cMenuDest("rbTabFiches", _
                              "rbGrpFiches", _
                              "Creation rouleaux", _
                              "DoImportRouleaux", _
                              My.Resources.roll_32, _
                              "Import de fichier de creation de rouleau"))
        buttons.Add(New extDefs.cMenuDest("rbTabFiches", _
                              "rbGrpFiches", _
                              "Import colis", _
                              "DoImportColis", _
                              My.Resources.DbImport, _
                              "Import de fichier colis"))
    End Sub

    ''' <summary>
    ''' Leaves the list untouched. ByRef would allow replacing the list, but this body never assigns
    ''' to it.
    ''' </summary>
    Public Shared Sub AddModuleAssociatedFiles(ByRef associatedFiles As List(Of extDefs.cExtModuleAssociatedFile))
    End Sub

    Public Shared Sub CreaStockCB()
        Using frm As New frmSaisieCB_MatPrem()
            ' Passes bons_sortie_matprem as the voucher type to the Shadows ShowDialog. The Using
            ' block disposes the form once the modal dialog returns.
            frm.ShowDialog(TypeBon.bons_sortie_matprem)
        End Using
    End Sub

    ' import de fichier birotique
    Public Shared Sub DoImportRouleaux()
        ImportRouleaux.Process()
    End Sub
    Public Shared Sub DoImportColis()
        ImportColis.Process()
    End Sub

End Class
