' Handles barcode entry of a stock-creation voucher and, on final save, records the raw material
' consumed as a separate outgoing voucher. SaveBonDefinitif totals the entered quantities per
' article model and shows frmSortieMatierePremiere with those totals. It keeps the chosen
' raw-material line in mpData, or stops before saving on any result other than OK or Ignore. After
' the base save, a non-Nothing mpData leads to inserting a one-line LivraisonRetour, then stock
' and statistics calls and a log entry. These steps run inside one gTxMgr transaction that is
' rolled back and rethrown as a SyvozaException on failure.
Imports Syvoza
Imports Syvoza.slBase
Imports Syvoza.slBase.defs

Imports Syvoza.slConnect.defs
Imports Syvoza.slTools.cTools
Imports Syvoza.slConnect

Imports Syvoza.slCommun.defs

Imports Syvoza.slCommun

Imports System.Windows.Forms
Imports Syvoza.slTools
Public Class frmSaisieCB_MatPrem
    ''' <summary>
    ''' Raw-material line picked in the dialog. Nothing means no outgoing voucher is written.
    ''' </summary>
    Private mpData As DeliveryNoteLines.ligneBon = Nothing

    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Hides the base ShowDialog so callers must supply the voucher type, which is forwarded
    ''' unchanged.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal typeBon As slBase.TypeBon) As System.Windows.Forms.DialogResult
        Return MyBase.ShowDialog(typeBon)
    End Function

    Protected Overrides Sub SaveBonDefinitif()
        ' choix de la matière première : les modèles de la saisie et leur quantité
        Dim modDict As New Dictionary(Of Integer, DeliveryNoteLines.LigneModele)
        Using cc As New dcObberexDataContext(slConnect.defs.gDBConfigMgr.cxString)
            For Each ligne In Me.Lignes
                ' First throws if no article has this idArt, which aborts the save before anything
                ' is written.
                Dim md = (From a In cc.Articles Where a.id = ligne.idArt Select a.Model).First
                If Not modDict.ContainsKey(md.id) Then
                    modDict(md.id) = New DeliveryNoteLines.LigneModele With {.nom = md.nom, .qttMatiereU = md.qttMat}
                End If
                ' Example: two lines of articles sharing one model, with qtt 3 and 5, give a
                ' single entry with qtt 8.
                modDict(md.id).qtt += ligne.qtt
            Next
        End Using
        Using frm As New frmSortieMatierePremiere
            Select Case frm.ShowDialog(modDict)
                Case DialogResult.OK
                    mpData = frm.MatPremData
                Case DialogResult.Ignore
                    ' Ignore still lets the stock-creation voucher be saved, but without any
                    ' outgoing voucher.
                    mpData = Nothing
                Case Else
                    ' Revenir à la création de stock : rien n'est sauvegardé, la saisie reste ouverte.
                    Me.DialogResult = DialogResult.None
                    Return
            End Select
        End Using

        ' Runs before StartTransaction, so the rollback below covers only the steps started after
        ' it.
        MyBase.SaveBonDefinitif()

        ' creation du bon de sortie matprem
        If mpData IsNot Nothing Then
            Try
                gTxMgr.StartTransaction()
                ' Numbered with the livraison sequence for this form's IdMag, while the voucher
                ' itself is stored under gIdDepot.
                Dim numBonSortieMP As String = slCommun.Utils.CalculateNumBon(TypeNumerotationBon.livraison, _
                                                                              Me.IdMag)

                Dim LR As New EextObberex.LivraisonRetour()
                ' Stored as a purchase return, with the depot as both store and supplier.
                LR.type = slBase.TypeBon.bons_retour_achats   ' 4
                LR.idMag = slCommun.defs.gIdDepot
                LR.idFourn = slCommun.defs.gIdDepot
                LR.numero = numBonSortieMP
                LR.dateLivr = Now.Date
                LR.obs = String.Format("Correspond au bon de création de stock N° {0}", Me.NumBon)
                LR.remise = Decimal.Zero
                LR.pointe = 1
                LR.comRetro = Decimal.One
                LR.totAtypique = Decimal.Zero

                Dim LRL As New EextObberex.LigneLivr()
                LRL.idArt = mpData.idArt
                LRL.quantite = mpData.qtt
                LRL.prixAchat = mpData.pa
                LRL.prixVente = mpData.pv
                LRL.prixAchatExpediteur = mpData.pa
                LR.LigneLivrs.Add(LRL)

                ' DoAddStockFromBL, the procedure call and the log all read LR.id after this
                ' SubmitChanges.
                Using cc As New dcObberexDataContext(slConnect.defs.gDBConfigMgr.cxString)
                    cc.LivraisonRetours.InsertOnSubmit(LR)
                    cc.SubmitChanges()
                End Using

                ' maj stock : destockage
                slBons.cToolsBon.DoAddStockFromBL(LR.id, _
                                                  True, _
                                                  False, _
                                                  False, _
                                                  False)

                ' Executes the procedure named AddStatAFromBL for the new voucher, flagged as a
                ' stock exit.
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
                                         mpData.qtt * mpData.pa, mpData.qtt, _
                                         slBase.TypeOperation.bons, _
                                         LR.id, _
                                         True, _
                                         True)
                gTxMgr.CommitTransaction()
            Catch ex As Exception
                gTxMgr.RollbackTransaction()
                ' Raised after the rollback, keeping the original exception as the inner
                ' exception.
                Throw New cTools.SyvozaException("Erreur du sauvegarde du bon de sortie de stock de matières premières", ex)
            End Try

        End If
    End Sub
End Class
