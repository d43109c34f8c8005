' Reads a semicolon-separated file of roll definitions and turns it into stock. Each data line is
' checked against categories, sub-categories, criteria, colours and raw-material models. Missing
' colours, models, articles and rolls are created and saved on the spot. The line's quantities are
' then added to three dictionaries, keyed by roll, by finished article and by raw-material
' article. Only when the analysis raises no fatal message does Process call CreateStockRouleau,
' which books the rolls and their articles into stock, and then CreateSortieMP, which takes the
' consumed raw material out of stock and quotes the first voucher's number.
Imports extObberex.dcObberexDataContext
Imports System.Data.Linq
Imports Syvoza.slBase
Imports Syvoza.slBons
Imports Syvoza.slCommun
Imports Syvoza.slCommun.defs
Imports extObberex.EextObberex
Imports Syvoza.slConnect
Imports Syvoza.slConnect.defs
Imports Syvoza.slTools.cTools
Imports Syvoza.slTools

Public Class ImportRouleaux

    ''' <summary>
    ''' Column positions in a data line, from 0 (matiere) to 11 (prix). The values index the split
    ''' array directly, so the member order must match the file's column order.
    ''' </summary>
    Private Enum colDef
        matiere
        coulMP
        model
        crit
        coul
        obs
        categ
        scat
        emploi
        nbRoul
        metre
        prix
    End Enum

    ''' <summary>
    ''' Runs in two phases. The first analyses every line and creates the missing reference records,
    ''' collecting messages instead of stopping on a bad line. The second builds the two vouchers
    ''' from the accumulated dictionaries.
    ''' </summary>
    Public Shared Sub Process()
        ' GetOpenFileName gives Nothing when the user cancels, and then nothing is done.
        Dim fi As String = cTools.GetOpenFileName("Nom du fichier de création de rouleaux", "Fichier csv (*.csv)|*.csv", IO.Path.Combine(Application.StartupPath, "Data"))
        If Not (fi Is Nothing) Then
            Dim nLine As Integer = 0

            Dim msg As New frmExtendedMessage
            Dim frmStatus As New frmStatus
            ' Key is "model_colour". The first line seen for a key fixes the sale price, and later
            ' lines for the same key must repeat it.
            Dim pvs As New Dictionary(Of String, Decimal) 'nom modèle/coul / pv 
            ' The three dictionaries merge lines that share a roll, an article or a raw-material
            ' article: quantities are summed, while prices come from the first line that created
            ' the entry.
            Dim ligneCol As New Dictionary(Of Long, DeliveryNoteLines.ligneBonColis)
            Dim ligneArt As New Dictionary(Of Long, DeliveryNoteLines.ligneBon)
            Dim ligneMP As New Dictionary(Of Long, DeliveryNoteLines.ligneBon)
            Using dc As New dcObberexDataContext(gDBConfigMgr.cxString)
                ' This runs outside the Try, so a missing "MATIERE PREMIERE" criterion makes First
                ' throw straight out of Process rather than into the message list.
                Dim idCrit = (From c In dc.Criteres Where c.nom = "MATIERE PREMIERE").First.id
                Dim lsModelCrMP = From mc In dc.Mod_Crits Where mc.idCrit = idCrit Select New With {.nom = mc.Model.nom, .id = mc.Model.id, .idFourn = mc.Model.idFourn}
                Try
                    Using sr As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(fi, System.Text.Encoding.Default)
                        msg.AddLine("Creation des rouleaux", frmExtendedMessage.MessageLevel.Info)
                        frmStatus.Show("Creation des rouleaux")
                        While Not (sr.EndOfStream)
                            nLine += 1
                            ' The first line is a header and is read only to be discarded.
                            If nLine = 1 Then
                                sr.ReadLine()
                                Continue While
                            End If
                            Dim nomMod As String
                            Dim fields() As String = sr.ReadLine.Split(";"c)
                            ' These conversions follow the current culture's number format.
                            Dim prix As Decimal = CType(fields(colDef.prix).Trim, Decimal)
                            Dim emploi As Decimal = CType(fields(colDef.emploi).Trim, Decimal)
                            Dim nbRoul As Integer = CType(fields(colDef.nbRoul).Trim, Integer)
                            nomMod = fields(colDef.model).Trim
                            Dim nomCouleur As String = fields(colDef.coul).Trim
                            Dim suffixeCouleur As String = ""
                            ' Only the text after the first hyphen is used: "ROUGE - 12" gives the
                            ' suffix "12", "A-B-C" gives "B", and a colour without a hyphen keeps
                            ' an empty suffix.
                            Dim a = nomCouleur.Split("-"c)
                            If a.Length >= 2 Then
                                suffixeCouleur = a(1).Trim
                            End If

                            ' Names are compared by lowering both sides, so the match ignores
                            ' case.
                            Dim cat = (From x In dc.Categories Where x.nom.ToLower = fields(colDef.categ).Trim.ToLower).FirstOrDefault
                            If cat Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: catégorie non trouvée {1}", nLine, fields(colDef.categ)), frmExtendedMessage.MessageLevel.Err)
                                Continue While
                            End If
                            Dim scat = (From x In dc.SousCategories Where x.idCat = cat.id And x.nom.ToLower = fields(colDef.scat).Trim.ToLower).FirstOrDefault
                            If scat Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: sous catégorie non trouvée {1}", nLine, fields(colDef.scat)), frmExtendedMessage.MessageLevel.Err)
                                Continue While
                            End If
                            Dim lstIdCrit As New List(Of Integer)
                            ' The criteria column holds hyphen-separated names. One unknown name
                            ' rejects the whole line, and the ids collected here are only used if
                            ' a new model is created.
                            For Each critNom In fields(colDef.crit).Split("-"c)
                                critNom = critNom.Trim
                                Dim crit = (From x In dc.Criteres Where x.nom.ToLower = critNom.ToLower).FirstOrDefault
                                If crit Is Nothing Then
                                    msg.AddLine(String.Format("Ligne {0}: critère non trouvé {1}", nLine, critNom), frmExtendedMessage.MessageLevel.Err)
                                    GoTo ImportRouleauxContinue
                                End If
                                lstIdCrit.Add(crit.id)
                            Next

                            ' Takes the first size grid of the category and the first size of that
                            ' grid. A category without one makes First throw, which stops the
                            ' import.
                            Dim idGri = (From x In dc.Cat_Gris Where x.idCat = cat.id).First.idGri
                            Dim idTail = (From x In dc.Gri_Tails Where x.idGri = idGri).First.idTail

                            Dim refMP As String = fields(colDef.matiere).Trim.ToLower
                            ' The raw material is found only among models carrying the
                            ' raw-material criterion, by its name in the matiere column.
                            Dim MP = (From x In lsModelCrMP Where x.nom.ToLower = refMP).FirstOrDefault
                            If MP Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: matière premiere non trouvée {1}", nLine, refMP), frmExtendedMessage.MessageLevel.Err)
                                GoTo ImportRouleauxContinue
                            End If
                            Dim coulMP = (From x In dc.couleurs Where x.nom.ToLower = fields(colDef.coulMP).Trim.ToLower).FirstOrDefault
                            If coulMP Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: couleur de matière première non trouvée {1}", nLine, fields(colDef.coulMP)), frmExtendedMessage.MessageLevel.Err)
                                GoTo ImportRouleauxContinue
                            End If
                            Dim idCoul As Integer = 0
                            ' The colour is matched by its full name, suffix included. An unknown
                            ' colour is created in the category's first colour range, and AddCoul
                            ' returns its id through the output parameter.
                            Dim coul = (From x In dc.couleurs Where x.nom.ToLower = nomCouleur.ToLower).FirstOrDefault
                            If coul Is Nothing Then
                                'on cree une couleur
                                Dim idGam = (From x In dc.Cat_Gams Where x.idCat = cat.id).First.idGam
                                Dim newId As Integer?
                                dc.AddCoul(idGam, nomCouleur, newId)
                                idCoul = newId.Value
                                msg.AddLine(String.Format("Ligne {0}: nouvelle couleur {1}", nLine, nomCouleur), frmExtendedMessage.MessageLevel.Warning)
                            Else
                                idCoul = coul.id
                            End If

                            'cherche l'article pour recuperer le prix d'achat
                            Dim artMP = (From x In dc.Articles Where x.idMod = MP.id And x.idCoul = coulMP.id).FirstOrDefault
                            ' Without this article there is no last purchase price to derive the
                            ' roll's cost from, so the line is rejected.
                            If artMP Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: Aucun article de couleur {1} trouvé pour la matière premiere {2}", nLine, fields(colDef.coulMP), refMP), frmExtendedMessage.MessageLevel.Err)
                                Continue While
                            End If

                            'controle du PV
                            Dim modCoul As String = String.Format("{0}_{1}", nomMod, nomCouleur)
                            If pvs.ContainsKey(modCoul) Then
                                If (pvs(modCoul) = prix) Then
                                    GoTo PVOK
                                Else
                                    msg.AddLine(String.Format("Ligne {0}: Le prix de vente ne correspond pas au prix de vente d'une autre ligne pour le modèle {1}, couleur {2}", nLine, nomMod, nomCouleur), frmExtendedMessage.MessageLevel.Err)
                                    Continue While
                                End If
                            Else
                                pvs(modCoul) = prix
                            End If
PVOK:

                            ' Cost per metre, rounded up to the cent. For example, a last purchase
                            ' price of 2.345 and usage 1.5 give 3.5175, which becomes 351.75, then
                            ' 352 after Ceiling, so 3.52.
                            Dim pa As Decimal = Math.Ceiling(artMP.dernierPA * emploi * 100) / 100
                            'controle PA
                            Dim md = (From x In dc.Models Where x.nom.ToLower = nomMod.ToLower).FirstOrDefault
                            If md Is Nothing Then
                                'creation du model
                                msg.AddLine(String.Format("Ligne {0}: creation du modèle {1}", nLine, nomMod), frmExtendedMessage.MessageLevel.Warning)
                                md = New Model With {
                                    .nom = nomMod,
                                    .idFourn = MP.idFourn,
                                    .idSCat = scat.id,
                                    .idGri1 = idGri,
                                    .observations = fields(colDef.obs).Trim,
                                    .qttMat = emploi,
                                    .visible = True,
                                    .reference = refMP
                                }
                                dc.Models.InsertOnSubmit(md)
                                ' The first submit gives the model its id, which the criterion
                                ' links inserted next need. Criteria are linked only when a model
                                ' is created, never for an existing one.
                                dc.SubmitChanges()
                                'création des criteres
                                For Each idCr In lstIdCrit
                                    dc.Mod_Crits.InsertOnSubmit(New Mod_Crit With {.idCrit = idCr, .idMod = md.id})
                                Next
                                dc.SubmitChanges()
                            Else
                                ' An existing model must belong to the same supplier as the raw
                                ' material, or the line is rejected.
                                If md.idFourn <> MP.idFourn Then
                                    msg.AddLine(String.Format("Ligne {0}: Le fournisseur de la matière première et du modèle ne correspondent pas", nLine), frmExtendedMessage.MessageLevel.Err)
                                    Continue While
                                End If

                            End If

                            'creation article
                            Dim art = (From x In dc.Articles Where x.idMod = md.id And x.idCoul = idCoul And x.idTail = idTail).FirstOrDefault
                            Dim idArt As Long
                            If art Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: creation de l'article pour le modèle {1}, couleur {2}", nLine, nomMod, nomCouleur), frmExtendedMessage.MessageLevel.Warning)
                                Dim newIdA As Long?
                                ' A new article gets the computed cost and the sale price from the
                                ' line.
                                dc.AddArticle(0, md.id, idCoul, idTail, Nothing, pa, prix, prix, "NOUVEAU", -1, newIdA)
                                idArt = newIdA.Value
                                ' The EAN is built from the article id, so it can only be set
                                ' after the insert has returned that id.
                                dc.UpdateEAN(idArt, Utils.BuildEAN(idArt))
                            Else
                                idArt = art.id
                            End If

                            'creation rouleau
                            Dim nomRoul As String = String.Format("{0} {1}_{2}", nomMod, suffixeCouleur, fields(colDef.metre).Trim)
                            Dim metreRoul = CType(fields(colDef.metre).Trim, Decimal)
                            ' Colours with no suffix, or the same one, share a roll name: the roll must also hold
                            ' this row's article.
                            Dim roul = (From x In dc.Colis Where x.nom.ToLower = nomRoul.ToLower And x.ColisDetails.Any(Function(d) d.idArt = idArt)).FirstOrDefault
                            ' A new roll gets its id from CreateArticleBidon and an EAN built from
                            ' it. It has one detail line, holding this article with the roll
                            ' length as quantity.
                            If roul Is Nothing Then
                                msg.AddLine(String.Format("Ligne {0}: creation du rouleau {1}", nLine, nomRoul), frmExtendedMessage.MessageLevel.Warning)
                                Dim newIdC As Long?
                                dc.CreateArticleBidon(newIdC)
                                ' colisage stores the roll length as text.
                                roul = New Coli With {.id = newIdC.Value, .nom = nomRoul, .codeB_EAN = Utils.BuildEAN(newIdC.Value), .pv = prix, .grille = ".", .colisage = CStr(metreRoul)}
                                roul.ColisDetails.Add(New ColisDetail With {.idArt = idArt, .qtt = metreRoul})
                                dc.Colis.InsertOnSubmit(roul)
                                dc.SubmitChanges()
                            End If

                            'hydratation des lignes pour creation des bons
                            If ligneCol.ContainsKey(roul.id) Then
                                ligneCol(roul.id).qtt += nbRoul
                            Else
                                ligneCol(roul.id) = New DeliveryNoteLines.ligneBonColis With {.idArtColis = roul.id, .qtt = nbRoul, .pa = pa, .pv = prix}
                            End If
                            If ligneArt.ContainsKey(idArt) Then
                                ' The article line counts metres: 3 rolls of 50 add 150.
                                ligneArt(idArt).qtt += (nbRoul * metreRoul)
                            Else
                                ligneArt(idArt) = New DeliveryNoteLines.ligneBon With {.idArt = idArt, .qtt = (nbRoul * metreRoul), .pa = pa, .pv = prix}
                            End If
                            ' Raw material consumed is rolls × metres × usage. For example, 3 × 50
                            ' × 1.5 gives 225.
                            Dim qttMP = nbRoul * metreRoul * emploi
                            If ligneMP.ContainsKey(artMP.id) Then
                                ligneMP(artMP.id).qtt += qttMP
                            Else
                                ' The raw-material line carries the raw material's own last purchase
                                ' price, since qttMP already counts its usage, and the roll's sale price.
                                ligneMP(artMP.id) = New DeliveryNoteLines.ligneBon With {.idArt = artMP.id, .qtt = qttMP, .pa = artMP.dernierPA, .pv = prix}
                            End If

' Jump target at the end of the loop body. Reaching it moves on to the next line of the file.
ImportRouleauxContinue:
                        End While
                    End Using
                Catch ex As Exception
                    ' Once this Catch runs, no further line is read. Records created for earlier
                    ' lines were already submitted.
                    msg.AddLine(String.Format("Line {0} - Erreur irrécupérable de preparation {1}", nLine, ex.Message), frmExtendedMessage.MessageLevel.Err)
                    msg.Add(ex.ToString, frmExtendedMessage.MessageLevel.Warning)
                End Try

                ' Colours, models, articles and rolls created during the analysis were saved as it
                ' went, so they stay even when no voucher is created.
                If msg.HasFatal Then
                    frmStatus.Hide()
                    msg.ShowDialog("Import rouleaux", "Des erreurs se sont produites durant l'analyse. Les bons n'ont PAS été crées")
                    Exit Sub
                End If

                'creation des bons
                Dim numStockRouleau As String
                msg.AddLine("Creation des bons", frmExtendedMessage.MessageLevel.Info)
                frmStatus.Show("Creation des bons")
                Try
                    ' The stock entry is created first because its number is written into the exit
                    ' voucher. Each method runs its own transaction, so an exit failure does not
                    ' undo a committed entry.
                    numStockRouleau = CreateStockRouleau(ligneArt.Values.ToList, ligneCol.Values.ToList)
                    CreateSortieMP(numStockRouleau, ligneMP.Values.ToList)
                    frmStatus.Hide()
                    ' The warehouse update runs only after both vouchers succeeded, and only when
                    ' the warehouse manager is in use.
                    If cBaseEntrepotMgr.IsInUse Then
                        gEntrepotMgr.ProcessEntrepotUpdate()
                    End If
                    msg.ShowDialog("Import rouleaux", "Import termine")
                Catch ex As Exception
                    msg.AddLine(String.Format("Erreur de Creation des bons {0}", ex.Message), frmExtendedMessage.MessageLevel.Err)
                    msg.Add(ex.ToString, frmExtendedMessage.MessageLevel.Warning)
                    frmStatus.Hide()
                    msg.ShowDialog("Import rouleaux", "Des erreurs se sont produites durant la creation des bons.")
                End Try

            End Using
        End If
    End Sub

    ''' <summary>
    ''' Creates the roll stock entry voucher inside one transaction: article lines, stock and
    ''' statistics updates, an operation log, the package lines and their labels. Returns the
    ''' voucher number. On any error it rolls back and throws a SyvozaException that wraps the
    ''' cause.
    ''' </summary>
    Private Shared Function CreateStockRouleau(ByVal lignesArt As List(Of DeliveryNoteLines.ligneBon), ByVal lignesColis As List(Of DeliveryNoteLines.ligneBonColis)) As String
        Try
            gTxMgr.StartTransaction()

            'creation du bon d'entree de stock de colis
            Dim numBonE As String = Utils.CalculateNumBon(TypeNumerotationBon.tnBLServeur, gIdDepot)
            ' The depot is both store and supplier, since the rolls are produced in-house.
            Dim bonE As New EextObberex.LivraisonRetour With {.type = TypeBon.stockRouleaux, .idMag = gIdDepot, .idFourn = gIdDepot, .numero = numBonE, .dateLivr = Now.Date, .remise = 0, .pointe = 1, .comRetro = 1, .totAtypique = 0, .obs = ""}
            Dim totQttBE As Decimal = 0
            Dim totPVBE As Decimal = 0
            For Each y In lignesArt
                bonE.LigneLivrs.Add(New EextObberex.LigneLivr With {.idArt = y.idArt, .quantite = y.qtt, .prixAchat = y.pa, .prixVente = y.pv, .prixAchatExpediteur = y.pa})
                totQttBE += y.qtt
                ' The quantity total is in metres, and the value total uses sale prices. Both are
                ' passed to LogOperation.
                totPVBE += y.pv * y.qtt
            Next
            Using dc As New dcObberexDataContext(gDBConfigMgr.cxString)
                dc.LivraisonRetours.InsertOnSubmit(bonE)
                dc.SubmitChanges()
            End Using
            'mise a jour des stocks
            cToolsBon.DoAddStockFromBL(bonE.id, False, False, False, False)
            'mise a jour des stats achat entrepot
            Using proc As New cProcExec("AddStatAFromBL")
                ' sortieStock False marks this voucher as stock coming in, where CreateSortieMP
                ' passes True.
                proc.AddParam("idBL", bonE.id)
                proc.AddParam("sortieStock", False)
                proc.AddParam("applyMagDest", False)
                proc.Exec()
            End Using

            Utils.LogOperation(gIdDepot, String.Format("Création du bon de creation de stock rouleaux N°{0}", numBonE), totPVBE, totQttBE, TypeOperation.Entree, bonE.id, True, True)
            'creation des etiq des colis
            Dim lstEtiqColisToPrint As New Dictionary(Of Long, Integer)
            ' Each roll id appears once, because the list comes from a dictionary keyed by roll
            ' id, so the Add into the label dictionary cannot hit a duplicate key.
            Using dc As New dcObberexDataContext(gDBConfigMgr.cxString)
                For Each y In lignesColis
                    dc.LigneLivrColis.InsertOnSubmit(New LigneLivrColi With {.idLivr = bonE.id, .idColis = y.idArtColis, .quantite = y.qtt})
                    Dim colis = (From c In dc.Colis Where c.id = y.idArtColis).First
                    ' The package's own count grows by the number of rolls received.
                    colis.qtt += y.qtt
                    ' Label quantity equals the number of rolls of that package.
                    lstEtiqColisToPrint.Add(y.idArtColis, y.qtt)
                Next
                dc.SubmitChanges()

            End Using

            ' Labels are queued before the commit, so a rollback queues none and a failed queue is
            ' not reported after the voucher was committed. Each package gets one label per roll.
            Syvoza.slEtiq.Utils.AddEtiqColisToPrint(gIdDepot, lstEtiqColisToPrint)
            ' The voucher number is returned only after the commit.
            gTxMgr.CommitTransaction()
            Return numBonE
        Catch ex As Exception
            gTxMgr.RollbackTransaction()
            Throw New SyvozaException("Erreur du sauvegarde du bon de creation de stock de rouleaux", ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates the raw-material stock exit voucher inside its own transaction, with the same steps
    ''' as CreateStockRouleau except the package lines and labels. numBonRef is written into its
    ''' observations to link it to the roll voucher.
    ''' </summary>
    Private Shared Sub CreateSortieMP(ByVal numBonRef As String, ByVal lignesSortieStock As List(Of DeliveryNoteLines.ligneBon))
        Try
            gTxMgr.StartTransaction()

            'creation du bon de sortie de stock de MP
            Dim numBonS As String = Utils.CalculateNumBon(TypeNumerotationBon.tnBLServeur, gIdDepot)
            ' Same depot-to-depot layout as the entry voucher, with the exit voucher type.
            Dim bonS As New EextObberex.LivraisonRetour With {.type = TypeBon.slBonSortieStock, .idMag = gIdDepot, .idFourn = gIdDepot, .numero = numBonS, .dateLivr = Now.Date, .obs = String.Format("Correspond au bon de création de stock rouleaux N° {0}", numBonRef), .remise = 0, .pointe = 1, .comRetro = 1, .totAtypique = 0}
            Dim totQttBS As Decimal = 0
            Dim totPAS As Decimal = 0
            For Each y In lignesSortieStock
                bonS.LigneLivrs.Add(New EextObberex.LigneLivr With {.idArt = y.idArt, .quantite = y.qtt, .prixAchat = y.pa, .prixVente = y.pv, .prixAchatExpediteur = y.pa})
                totQttBS += y.qtt
                ' Unlike the entry voucher, the value total uses purchase prices. For example, 225
                ' units at 2.345 give 527.625.
                totPAS += y.pa * y.qtt
            Next
            Using dc As New dcObberexDataContext(gDBConfigMgr.cxString)
                dc.LivraisonRetours.InsertOnSubmit(bonS)
                dc.SubmitChanges()
            End Using
            'mise a jour du stock
            cToolsBon.DoAddStockFromBL(bonS.id, True, False, False, False)
            'mise a jour des stats achat entrepot
            Using proc As New cProcExec("AddStatAFromBL")
                proc.AddParam("idBL", bonS.id)
                proc.AddParam("sortieStock", True)
                proc.AddParam("applyMagDest", False)
                proc.Exec()
            End Using

            Utils.LogOperation(gIdDepot, String.Format("Création du bon de sortie de stock MP N°{0} - correspondant à la creation de rouleaux {1}", numBonS, numBonRef), totPAS, totQttBS, TypeOperation.Entree, bonS.id, True, True)
            gTxMgr.CommitTransaction()

        Catch ex As Exception
            ' The rollback covers only this voucher's transaction. The roll stock voucher
            ' committed earlier is left as it is.
            gTxMgr.RollbackTransaction()
            Throw New SyvozaException("Erreur du sauvegarde du bon de sortie de stock de matières premières", ex)
        End Try
    End Sub

End Class
