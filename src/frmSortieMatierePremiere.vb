' Computes how much raw material a set of model lines needs, then lets the user pick a
' raw-material model and colour and resolves them to one article with enough stock in the depot.
' The caller passes the model lines through the ShowDialog overload. FillGrid writes one row per
' line, and PostFillGrid reads the grid's total into _qttMatPrem and the outgoing line. Choosing a
' model or pressing the colour button runs SelectCoul, which sets the article and prices on _ligne
' only when every check passes. The caller reads MatPremData after OK, which btOK allows only once
' idArt is no longer -1.
Option Strict On
Option Explicit On
Imports Syvoza.slCommun
Imports Syvoza.slTools

Friend Class frmSortieMatierePremiere
    '######################################################################################################
    Public ReadOnly Property MatPremData() As DeliveryNoteLines.ligneBon
        Get
            Return _ligne
        End Get
    End Property
    ''' <summary>
    ''' Total raw material needed by all model lines, taken from the grid's total row; SelectCoul
    ''' compares depot stock against it.
    ''' </summary>
    Private _qttMatPrem As Decimal
    ''' <summary>
    ''' Line handed back through MatPremData; an idArt of -1 means no article has been validated
    ''' yet.
    ''' </summary>
    Private _ligne As New DeliveryNoteLines.ligneBon
    Private _modDict As Dictionary(Of Integer, DeliveryNoteLines.LigneModele)

    '######################################################################################################
    Private Enum coldef
        nomMod
        qtt
        qttMatU
        qttMatT
        lastCol
    End Enum
    ''' <summary>
    ''' Use this overload rather than the base ShowDialog: FillGrid reads _modDict, so it must be
    ''' set before the grid is filled.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal modDict As Dictionary(Of Integer, DeliveryNoteLines.LigneModele)) As DialogResult
        _modDict = modDict
        Return MyBase.ShowDialog()
    End Function
    Protected Overrides Sub InitializeDialog()
        MyBase.InitializeDialog()

        szDialog.AutoSizeMode = C1.Win.C1Sizer.AutoSizeEnum.Grid
        ColList = myColList
        fgAllowEdit = False
        fgAllowGrouping = False
        btPrint.Visible = False
        AutoSearch = True
        lblColor.Text = ""

        ' First throws when the criterion is absent instead of returning a default id.
        Using db As New dcObberexDataContext(Syvoza.slConnect.defs.gDBConfigMgr.cxString)
            '' Il en faut 1 et 1 seul donc "First" ne devrait pas poser de problèmes....
            Dim idCrit = (From c In db.Criteres Where c.nom = "MATIERE PREMIERE" Select c.id).First

            Dim lstMod = (From mc In db.Mod_Crits Where mc.idCrit = idCrit _
                          Select nom = mc.Model.nom, id = mc.Model.id)

            ' With no matching model the combo is left unbound and the dialog opens empty.
            If (lstMod.Count = 0) Then
                SyvozaMessage.Show("Impossible de trouver des modèles ayant le critère 'MATIERE PREMIERE'", "Erreur")
                Return
            End If

            cbModelesMatierePremiere.DisplayMember = "nom"
            cbModelesMatierePremiere.ValueMember = "id"
            cbModelesMatierePremiere.DataSource = lstMod

            cbModelesMatierePremiere.ExtendRightColumn = True
            ' Hides every combo column except the name, so only model names appear in the
            ' drop-down.
            For i = 0 To cbModelesMatierePremiere.Columns.Count - 1
                If cbModelesMatierePremiere.Columns(i).DataField <> "nom" Then
                    cbModelesMatierePremiere.Splits(0).DisplayColumns(i).Visible = False
                End If
            Next
            cbModelesMatierePremiere.Text = ""
        End Using
    End Sub

    Protected Overrides Function FillGrid() As Integer
        For Each ligneMod In _modDict.Values
            Dim r As C1.Win.C1FlexGrid.Row = fgResult.Rows.Add()
            r(coldef.nomMod) = ligneMod.nom
            r(coldef.qtt) = ligneMod.qtt
            r(coldef.qttMatU) = ligneMod.qttMatiereU
            ' Total is unit quantity times line quantity, e.g. 2.5 per item for 4 items gives 10.
            r(coldef.qttMatT) = ligneMod.qttMatiereU * ligneMod.qtt
        Next
        Return _modDict.Count
    End Function
    Protected Overrides Sub PostFillGrid()
        MyBase.PostFillGrid()
        ' The value shown in the total row of the total column becomes both the stock threshold
        ' and the quantity on the outgoing line.
        _qttMatPrem = CType(fgResult(totalRow, coldef.qttMatT), Decimal)

        _ligne.qtt = _qttMatPrem
        ' Keeps OK refused until a colour has been validated.
        _ligne.idArt = -1
    End Sub
    Private Sub SelectCoul()
        Dim idMod = CInt(cbModelesMatierePremiere.SelectedValue)
        ' Replaced either by the model's only colour or by the one picked in the dialog.
        Dim idcoul As Integer = -1

        Using db As New dcObberexDataContext(Syvoza.slConnect.defs.gDBConfigMgr.cxString)

            Dim lstCoul = (From c In db.CouleursModeles Where c.idMod = idMod _
                                  Select New ListItem(c.couleur, c.idCoul)).ToList()

            ' A single colour is taken without asking; any other count, including none, opens the
            ' picker.
            If (lstCoul.Count = 1) Then
                idcoul = lstCoul(0).ID
                lblColor.Text = lstCoul(0).Value
            Else
                Using f As New frmCombo
                    If f.ShowDialog("Couleur de matière première", lstCoul) = System.Windows.Forms.DialogResult.OK Then
                        idcoul = CInt(f.ResultValue)
                        lblColor.Text = f.Result
                    Else
                        ' Cancelling the colour picker leaves idArt as it was: -1 after a change of
                        ' model, so validation stays blocked.
                        Return
                    End If
                End Using
            End If
            ' The article chosen before is undone by a new colour until that colour passes the checks below.
            _ligne.idArt = -1

            ' Exactly one article must match model and colour; none or several leaves idArt at -1.
            Dim lstArt = (From a In db.Articles Where a.idCoul = idcoul And a.idMod = idMod).ToList()
            If (lstArt.Count = 0) Then
                SyvozaMessage.Show("Il n'existe pas d'articles de ce modèle avec la couleur sélectionnée", "Choisissez une autre couleur", "Erreur de sélection")
                Return
            End If
            If (lstArt.Count > 1) Then
                SyvozaMessage.Show("Modèle de matière première invalide.", "Il contient des articles avec plusieurs tailles", "Erreur de données")
                Return
            End If

            ' An article with no stock row in the depot has no stock there.
            Dim qttStock As Decimal = (From s In db.StockMags _
                                 Where s.idArt = lstArt(0).id And s.idMag = defs.gIdDepot Select s.quantite).FirstOrDefault
            ' Stock of 8 against a need of 10 is refused; stock equal to the need is accepted.
            If qttStock < _qttMatPrem Then
                SyvozaMessage.Show(String.Format("La quantité de matière première en stock ({0}) est insuffisante", qttStock), "Erreur de stock")
                Return
            End If

            _ligne.idArt = lstArt(0).id
            ' Both purchase and sale prices take the article's last purchase price.
            _ligne.pa = lstArt(0).dernierPA
            _ligne.pv = lstArt(0).dernierPA
        End Using
    End Sub
    Private Sub CbModelesMatierePremiere_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModelesMatierePremiere.SelectedValueChanged
        ' Invalidates the previous article before the new model's colour is chosen; "???" stays
        ' shown until a colour is set.
        _ligne.idArt = -1
        lblColor.Text = "???"
        SelectCoul()

    End Sub
    Private Sub BtChangeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChangeColor.Click
        ' Reopens the colour choice for the current model; cancelling keeps any article already
        ' validated, since SelectCoul returns before resetting idArt.
        SelectCoul()
    End Sub

    ''' <summary>
    ''' Headers and formats in coldef order.
    ''' </summary>
    Private myColList As New List(Of cGridColDesc) From {New cGridColDesc("Modèle", cGridColDesc.gridColType.Link),
                                                         New cGridColDesc("Quantité", cGridColDesc.gridColType.Dec2, 2),
                                                         New cGridColDesc("Qte. matière unitaire", cGridColDesc.gridColType.NoFormat),
                                                         New cGridColDesc("Qte. matière total", cGridColDesc.gridColType.Dec2, 2)}


  
    Private Sub BtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' btOK carries no DialogResult: the dialog closes with OK only once an article has been
        ' validated, and stays open while none is.
        If (_ligne.idArt <> -1) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
