Imports Solsys
Imports Solsys.slBase
Imports Solsys.slBase.defs

Imports Solsys.slConnect.defs
Imports Solsys.slTools.cTools
Imports Solsys.slConnect

Imports Solsys.slCommun.defs

Imports Solsys.slCommun

Imports System.Windows.Forms
Imports Solsys.slTools
''' <summary>
''' Barcode stock-creation form whose final save also writes a matching raw-material stock-exit
''' note.
''' </summary>
Public Class frmSaisieCB_MatPrem
    ''' <summary>
    ''' When Nothing, the final save stores only the base note and writes no exit note.
    ''' </summary>
    Private mpData As DeliveryNoteLines.ligneBon = Nothing

    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shadows, not Overrides: a call through a base-class reference runs the base ShowDialog.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal typeBon As slBase.TypeBon) As System.Windows.Forms.DialogResult
        Return MyBase.ShowDialog(typeBon)
    End Function

    Protected Overrides Sub SaveBonDefinitif()
        ' The base note is saved first, before the transaction below is started.
        MyBase.SaveBonDefinitif()

        ' creation du bon de sortie matprem
        If mpData IsNot Nothing Then
            Try
                gTxMgr.StartTransaction()
                Dim numBonSortieMP As String = slCommun.Utils.CalculateNumBon(TypeNumerotationBon.livraison, _
                                                                              Me.IdMag)

                Dim LR As New EextObberex.LivraisonRetour()
                LR.type = slBase.TypeBon.bons_retour_achats   ' 4
                ' The depot is both the shop and the supplier of the exit note.
                LR.idMag = slCommun.defs.gIdDepot
                LR.idFourn = slCommun.defs.gIdDepot
                LR.numero = numBonSortieMP
                LR.dateLivr = Now.Date
                LR.obs = String.Format("Correspond au bon de création de stock N° {0}", Me.NumBon)
                LR.remise = Decimal.Zero
                LR.pointe = CByte(1)
                LR.comRetro = Decimal.One
                LR.totAtypique = Decimal.Zero

                Dim LRL As New EextObberex.LigneLivr()
                LRL.idArt = mpData.idArt
                LRL.quantite = mpData.qtt
                LRL.prixAchat = mpData.pa
                LRL.prixVente = mpData.pv
                LRL.prixAchatExpediteur = mpData.pa
                LR.LigneLivrs.Add(LRL)

                ' Submitted before the stock and statistics steps because they take LR.id, the key
                ' filled in by the insert.
                Using cc As New dcCaisseDataContext(slConnect.defs.gDBConfigMgr.cxString)
                    cc.LivraisonRetours.InsertOnSubmit(LR)
                    cc.SubmitChanges()
                End Using

                ' maj stock : destockage
                slBons.cToolsBon.DoAddStockFromBL(LR.id, _
                                                  True, _
                                                  False, _
                                                  False, _
                                                  False)

                ' sortieStock True keeps the statistics in the same exit direction as the stock
                ' update above.
                Using p As New cProcExec("AddStatAFromBL")
                    p.AddParam("idBL", LR.id)
                    p.AddParam("sortieStock", True)
                    p.AddParam("applyMagDest", False)
                    p.Exec()
                End Using

                ' Archivage operation sortie MP
                Utils.LogOperation(Me.IdMag, _
                                   String.Format("Création du bon de sortie de stock MP N°{0} - correspondant à l'entrée de stock {1}", _
                                                                                numBonSortieMP, _
                                                                                 Me.NumBon), _
                                         Convert.ToDouble(mpData.qtt * mpData.pa), mpData.qtt, _
                                         slBase.TypeOperation.bons, _
                                         LR.id, _
                                         True, _
                                         True)
                gTxMgr.CommitTransaction()
            Catch ex As Exception
                ' Rolls back the steps since StartTransaction and rethrows with the original error
                ' as inner exception.
                gTxMgr.RollbackTransaction()
                Throw New cTools.SolsysException("Erreur du sauvegarde du bon de sortie de stock de matières premières", ex)
            End Try

        End If
    End Sub
End Class
