' Imports a CSV file of packs and their component articles into the current depot. It also holds
' two routines that book a roll-stock creation voucher and a matching raw-material stock-out
' voucher. Process works in two phases. First it builds every pack in memory, checking each row
' against the depot's article prices and collecting messages. Only if no fatal message was
' recorded does it open a gTxMgr transaction, create one article per pack and insert all packs
' together. CreateStockRouleau and CreateSortieMP each insert a LivraisonRetour with its lines,
' update stock and statistics for its id, log the operation and commit, and roll back and wrap any
' failure in a SyvozaException.
Imports extObberex.EextObberex
Imports Syvoza
Imports Syvoza.slConnect
Imports Syvoza.slBase
Imports Syvoza.slCommun
Imports Syvoza.slBons

Public Class ImportColis

    ''' <summary>
    ''' Column positions in each semicolon-split row: a member's value is the field index, so
    ''' colisNom reads field 0 and articleCode reads field 4, and reordering the members changes
    ''' which column is read.
    ''' </summary>
    Private Enum colDef
        colisNom
        colisEAN
        colisQtt
        articleQtt
        articleCode
    End Enum

    ''' <summary>
    ''' Does nothing if the file dialog returns Nothing. Every error path hides the status form,
    ''' shows the collected messages and returns without saving, so the import is all-or-nothing.
    ''' </summary>
    Public Shared Sub Process()
        Dim filename As String = slTools.cTools.GetOpenFileName("Nom du fichier de stock colis", "Fichier csv (*.csv)|*.csv", _
                                                            IO.Path.Combine(Application.StartupPath, "Data"))

        If filename IsNot Nothing Then
            ' cpt counts every line read, including the header, so messages give the file's own
            ' line number, and the exception handler uses it to point at the row that failed.
            Dim cpt As Integer = 0
            Dim msg As New slTools.frmExtendedMessage()
            Dim frmStatus As New slTools.frmStatus()
            Dim lstColis = New List(Of Coli)
            ' Maps article id to its sale price in this depot's stock; it serves both as the
            ' existence check for article codes and as the price source for each pack's pv.
            Dim lstArt As Dictionary(Of Long, Decimal) = New Dictionary(Of Long, Decimal)
            Using dbLinq = New dcObberexDataContext(gDBConfigMgr.cxString)
                Using reader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(filename, System.Text.Encoding.Default)
                    Try
                        msg.AddLine("Creation des colis", slTools.frmExtendedMessage.MessageLevel.slTitle)
                        frmStatus.Show("Creation des colis ...")

                        ' Only articles with a StockMags row for gIdDepot are kept, so an article
                        ' with no stock entry in this depot is reported as unknown. ToDictionary
                        ' throws on a duplicate id, which reaches the Catch below and aborts the
                        ' import.
                        lstArt = (From a In dbLinq.Articles
                                 Join s In dbLinq.StockMags
                                 On a.id Equals s.idArt
                                 Where s.idMag = gIdDepot
                                 Select id=a.id, prixVente= s.prixVente
                                ).ToDictionary(Function(x) x.id, Function(y) y.prixVente)

                        Dim fields As String()
                    While Not reader.EndOfStream
                        cpt += 1
                        ' The first line is treated as a header and discarded.
                        If cpt = 1 Then
                            reader.ReadLine()
                        Else
                            ' A row with fewer than five fields makes the indexing throw, which
                            ' ends the whole preparation phase through the Catch rather than being
                            ' reported per line.
                            fields = reader.ReadLine().Split(";")
                            Dim eanColis = fields(colDef.colisEAN).Trim

                            If Not slTools.cTools.CheckEAN(eanColis) Then
                                msg.AddLine($"Ligne {cpt}: code EAN colis {eanColis} incorrect")
                            Else
                                ' CLng throws on a non-numeric code; this is not reported per line
                                ' but ends the preparation phase, with cpt giving the line.
                                Dim idArt As Long = CLng(fields(colDef.articleCode).Trim)

                                'Pour identifier que l'article appartient bien à la base
                                If Not lstArt.Keys.Contains(idArt) Then
                                    msg.AddLine($"Ligne {cpt}: code article {idArt} inconnu")
                                Else
                                    ' Rows that share an EAN are grouped into one pack. The first
                                    ' such row supplies nom and qtt, and later rows only add
                                    ' components and price.
                                    Dim colis As Coli = lstColis.FirstOrDefault(Function(c) c.codeB_EAN = eanColis)
                                    If colis Is Nothing Then
                                        colis = New Coli() With {.codeB_EAN = eanColis, _
                                                                 .nom = fields(colDef.colisNom),
                                                                 .qtt = CInt(fields(colDef.colisQtt)),
                                                                 .grille = ".",
                                                                 .colisage = ""}

                                        lstColis.Add(colis)
                                    End If

                                    ' Example: a row with article quantity 2 for an article priced
                                    ' 5.50 in the depot adds 11.00 to the pack's pv, so pv ends as
                                    ' the sum of price times quantity over all of the pack's rows.
                                    Dim qttArt As Decimal = CDec(fields(colDef.articleQtt))
                                    colis.pv += lstArt(idArt) * qttArt


                                    Dim colisDetail As New ColisDetail With {
                                        .idArt = idArt,
                                        .qtt = qttArt}

                                    ' The detail is attached to its pack, not to the context, and
                                    ' is written along with the pack when lstColis is submitted.
                                    colis.ColisDetails.Add(colisDetail)
                                End If
                            End If
                        End If
                    End While

                    'On sort si fatal avant la sauvegarde
                    If msg.HasFatal Then
                            ' Up to this point the context has only been queried, so returning
                            ' here leaves the database untouched.
                            frmStatus.Hide()
                            msg.ShowDialog("Import colis", "Erreurs. Aucune ligne n'a été importée")
                            Return
                        End If

                    Catch ex As Exception
                        ' Any exception raised while reading or parsing lands here; its message
                        ' and its full text are added to the report.
                        msg.AddLine($"Ligne {cpt} - Erreur irrécupérable de preparation {ex.Message}")
                        msg.Add(ex.ToString, slTools.frmExtendedMessage.MessageLevel.slInfo)

                        frmStatus.Hide()
                        msg.ShowDialog("Import colis", "Des erreurs se sont produites durant la preparation de l'import. Aucune ligne n'a été importée")
                        Return
                    End Try

                    Try
                        ' The placeholder articles are rolled back with the packs when the save fails.
                        gTxMgr.StartTransaction()
                        'Creations des articles
                        For Each c As Coli In lstColis
                            ' CreateArticleBidon fills idArt through its argument. .Value throws
                            ' if it comes back empty, and the Catch below then rolls the
                            ' transaction back.
                            Dim idArt As Nullable(Of Long)
                            dbLinq.CreateArticleBidon(idArt)
                            ' Each pack takes the id of the article just created for it, so the
                            ' pack and the article share one key.
                            c.id = idArt.Value
                        Next
                        frmStatus.Show("Sauvegarde des colis ...")
                        dbLinq.Colis.InsertAllOnSubmit(lstColis)
                        ' A single SubmitChanges writes all packs and their details, after every
                        ' article has been created.
                        dbLinq.SubmitChanges()
                        gTxMgr.CommitTransaction()

                        frmStatus.Hide()
                        msg.ShowDialog("Import colis", "Import terminé")
                    Catch ex As Exception
                        gTxMgr.RollbackTransaction()
                        msg.AddLine("Erreur de sauvegarde")
                        msg.Add(ex.ToString, slTools.frmExtendedMessage.MessageLevel.slInfo)

                        frmStatus.Hide()
                        msg.ShowDialog("Import colis", "Des erreurs se sont produites durant la sauvegarde. Aucune ligne n'a été importée")
                        Return
                    End Try
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Création du bon de stock de rouleaux (= colis à partir de pièces)
    ''' </summary>
    ''' <param name="lignesArt">Les lignes de bons d'articles rouleaux</param>
    ''' <param name="lignesColis">Les lignes du colis contituant le rouleau</param>
    ''' <remarks>Retourne le numéro du bon créé</remarks>
    Private Shared Function CreateStockRouleau(lignesArt As List(Of DeliveryNoteLines.ligneBon), lignesColis As List(Of DeliveryNoteLines.ligneBonColis)) As String
        Try
            gTxMgr.StartTransaction()
            ' The voucher number is drawn from the TypeNumerotationBon.Facture numbering of the
            ' depot.
            Dim numBonRouleau As String = CalculateNumBon(TypeNumerotationBon.Facture, gIdDepot)
            ' The depot is both store and supplier, so the voucher moves stock only within
            ' gIdDepot.
            Dim bl As New LivraisonRetour With {
                .type = TypeBon.stockRouleaux,
                .idMag = gIdDepot,
                .idFourn = gIdDepot,
                .numero = numBonRouleau,
                .dateLivr = Now.Date,
                .remise = 0.0,
                .pointe = 1,
                .comRetro = 1.0,
                .totAtypique = 0,
                .obs = ""
            }

            ' These totals feed only the log entry. Example: lines (qtt 3, pv 4) and (qtt 1, pv
            ' 10) give totQtt 4 and totPv 22.
            Dim totQtt As Decimal = 0.0
            Dim totPv As Decimal = 0.0
            For Each ligneArt In lignesArt
                Dim newLigne As New LigneLivr() With {
                    .idArt = ligneArt.idArt,
                    .quantite = ligneArt.qtt,
                    .prixAchat = ligneArt.pa,
                    .prixVente = ligneArt.pv,
                    .prixAchatExpediteur = ligneArt.pa
                }

                bl.LigneLivrs.Add(newLigne)
                totQtt += ligneArt.qtt
                totPv += ligneArt.pv * ligneArt.qtt
            Next

            'Creer le bon 
            Using dbLinq = New dcObberexDataContext(gDBConfigMgr.cxString)
                dbLinq.LivraisonRetours.InsertOnSubmit(bl)
                ' The submit must come before the stock and statistics steps, because they work
                ' from bl.id, which the insert fills in.
                dbLinq.SubmitChanges()
            End Using

            'Mise à jour stock et cumul des quantités
            cToolsBon.DoAddStockFromBL(bl.id)

            'Mise à jour tables stats
            Using proc As New cProcExec("AddStatAFromBL")
                proc.AddParam("idBL", bl.id)
                proc.AddParam("sortieStock", False)
                proc.AddParam("applyMagDest", False)
                proc.Exec()
            End Using

            'Historisation
            LogOperation(gIdDepot, String.Format("Création du bon de creation de stock rouleaux N°{0}", numBonRouleau), totPv, totQtt, TypeOperation.CreationBonDeStock, bl.id)

            '*** Importer les formats colis en stock 
            Dim lstEtiqColisToPrint As New Dictionary(Of Long, Integer)

            Using dbLinq = New dcObberexDataContext(gDBConfigMgr.cxString)
                For Each ligneColis In lignesColis
                    dbLinq.LigneLivrColis.InsertOnSubmit(New LigneLivrColi With {
                                                         .idLivr = bl.id,
                                                         .idColis = ligneColis.idArtColis,
                                                         .quantite = ligneColis.qtt
                                                         })

                    'mets à jour le stock de colis
                    Dim colis As Coli = dbLinq.Colis.First(Function(c) c.id = ligneColis.idArtColis)

                    'NBR: Si plusieurs id article dans les lignes, ça répétera les mises à jours.
                    colis.qtt += ligneColis.qtt

                    'Regroupe tous les colis à imprimer
                    If lstEtiqColisToPrint.ContainsKey(ligneColis.idArtColis) Then
                        ' Quantities are summed per pack id: two lines for pack 7 with 2 and 3
                        ' queue 5 labels.
                        lstEtiqColisToPrint(ligneColis.idArtColis) += ligneColis.qtt
                    Else
                        lstEtiqColisToPrint.Add(ligneColis.idArtColis, ligneColis.qtt)
                    End If
                Next

                ' The pack-line inserts and the pack quantity changes are written in one submit.
                dbLinq.SubmitChanges()
            End Using

            'Ajoute la qt d'étiquettes à imprimer
            ' Queued before the commit, so a failed queue rolls the voucher back with it.
            slEtiq.Utils.AddEtiqColisToPrint(gIdDepot, lstEtiqColisToPrint)

            gTxMgr.CommitTransaction()

            ' The number is returned only after the commit, so a caller receives it only for a
            ' saved voucher.
            Return numBonRouleau
        Catch ex As Exception
            gTxMgr.RollbackTransaction()
            ' The caught exception is kept as the inner exception, so callers see a
            ' SyvozaException and must look inside it for the cause.
            Throw New slTools.cTools.SyvozaException("Erreur du sauvegarde du bon de creation de stock de rouleaux", ex)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps as CreateStockRouleau, but for a stock-out voucher whose obs refers
    ''' to numBonRef. It values lines at purchase price, passes True to DoAddStockFromBL and
    ''' sortieStock True to the statistics procedure, and returns nothing.
    ''' </summary>
    Private Shared Sub CreateSortieMP(numBonRef As String, lignesSortieStock As List(Of DeliveryNoteLines.ligneBon))
        Try
            gTxMgr.StartTransaction()
            Dim numBonSortieStock As String = CalculateNumBon(TypeNumerotationBon.Facture, gIdDepot)
            Dim bl As New LivraisonRetour With {.type = TypeBon.slBonSortieStock,
                .idMag = gIdDepot,
                .idFourn = gIdDepot,
                .numero = numBonSortieStock,
                .dateLivr = Now.Date,
                .obs = $"Correspond au bon de création de stock rouleaux N° {numBonRef}",
                .remise = 0.0,
                .pointe = 1,
                .comRetro = 1.0,
                .totAtypique = 0}

            Dim totQtt As Decimal = 0.0
            ' Example: lines (qtt 3, pa 2) and (qtt 1, pa 5) give totPa 11, which is logged with
            ' totQtt 4.
            Dim totPa As Decimal = 0.0

            For Each ligneArt In lignesSortieStock
                Dim newLigne As New LigneLivr() With {
                    .idArt = ligneArt.idArt,
                    .quantite = ligneArt.qtt,
                    .prixAchat = ligneArt.pa,
                    .prixVente = ligneArt.pv,
                    .prixAchatExpediteur = ligneArt.pa
                }

                bl.LigneLivrs.Add(newLigne)
                totQtt += ligneArt.qtt
                totPa += ligneArt.pa * ligneArt.qtt
            Next

            'Creer le bon 
            Using dbLinq = New dcObberexDataContext(gDBConfigMgr.cxString)
                dbLinq.LivraisonRetours.InsertOnSubmit(bl)
                ' The submit fills bl.id, which the following stock update, statistics procedure
                ' and log entry all depend on.
                dbLinq.SubmitChanges()
            End Using

            'Mise à jour stock et cumul des quantités
            cToolsBon.DoAddStockFromBL(bl.id, True)

            'Mise à jour tables stats
            Using proc As New cProcExec("AddStatAFromBL")
                proc.AddParam("idBL", bl.id)
                proc.AddParam("sortieStock", True)
                proc.AddParam("applyMagDest", False)
                proc.Exec()
            End Using

            'Historisation
            LogOperation(gIdDepot, $"Création du bon de sortie de stock MP N°{numBonSortieStock} - correspondant à la creation de rouleaux {numBonRef}", totPa, totQtt, TypeOperation.CreationBonDeStock, bl.id)

            ' The commit comes after the log entry, so a failure in logging also rolls back the
            ' voucher and its stock and statistics changes.
            gTxMgr.CommitTransaction()

        Catch ex As Exception
            gTxMgr.RollbackTransaction()
            Throw New slTools.cTools.SyvozaException("Erreur du sauvegarde du bon de sortie de stock de matières premières", ex)
        End Try
    End Sub
End Class
