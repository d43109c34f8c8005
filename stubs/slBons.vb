' Stand-in for the host's slBons library: the barcode entry form of a stock-creation note and the stock update
' of a voucher.
Imports Syvoza.slBase
Imports Syvoza.slConnect
Imports Syvoza.slTools

Namespace Syvoza.slBons

    Public Class cToolsBon
        ''' <summary>
        ''' Adds the voucher's line quantities to the stock of its shop, or takes them out for an exit
        ''' (sortie); majPA also sets the articles' last purchase price, majPV the shop's sale price,
        ''' applyMagDest books the stock in the destination shop (idFourn) instead.
        ''' </summary>
        Public Shared Sub DoAddStockFromBL(ByVal idBL As Integer, Optional ByVal sortie As Boolean = False, Optional ByVal majPA As Boolean = False, Optional ByVal majPV As Boolean = False, Optional ByVal applyMagDest As Boolean = False)
            Using c = Cmd("INSERT INTO dbo.""StockMag"" (""idArt"", ""idMag"", ""quantite"", ""prixVente"") " &
                          "SELECT l.""idArt"", CASE WHEN @p2 THEN b.""idFourn"" ELSE b.""idMag"" END, SUM(l.""quantite"") * @p1, MAX(l.""prixVente"") " &
                          "FROM dbo.""LigneLivr"" l JOIN dbo.""LivraisonRetour"" b ON b.""id"" = l.""idLivr"" WHERE b.""id"" = @p0 GROUP BY 1, 2 " &
                          "ON CONFLICT (""idArt"", ""idMag"") DO UPDATE SET ""quantite"" = dbo.""StockMag"".""quantite"" + EXCLUDED.""quantite"", " &
                          """prixVente"" = CASE WHEN @p3 THEN EXCLUDED.""prixVente"" ELSE dbo.""StockMag"".""prixVente"" END",
                          idBL, If(sortie, -1D, 1D), applyMagDest, majPV)
                c.ExecuteNonQuery()
            End Using
            If majPA Then
                Using c = Cmd("UPDATE dbo.""Article"" a SET ""dernierPA"" = l.""prixAchat"" FROM dbo.""LigneLivr"" l WHERE l.""idArt"" = a.""id"" AND l.""idLivr"" = @p0", idBL)
                    c.ExecuteNonQuery()
                End Using
            End If
        End Sub
    End Class

    ''' <summary>
    ''' One line of the note: an article and its quantity, priced at the article's last purchase price.
    ''' </summary>
    Public Class cLigneSaisie
        Public idArt As Long
        Public ean As String
        Public qtt As Decimal
        Public pa As Decimal
        Public pv As Decimal
    End Class

    ''' <summary>
    ''' Barcode entry of a note: each EAN read adds its article (or one more of it) to the lines; Valider
    ''' saves the note through SaveBonDefinitif and closes, unless that set DialogResult None or failed.
    ''' </summary>
    Public Class frmSaisieCB
        Inherits Form
        Private ReadOnly tbEAN As New TextBox With {.Location = New Point(12, 28), .Width = 160}
        Private ReadOnly tbQtt As New TextBox With {.Location = New Point(180, 28), .Width = 60, .Text = "1"}
        Private ReadOnly btAjouter As New Button With {.Location = New Point(248, 26), .Text = "Ajouter"}
        Private ReadOnly lvLignes As New ListView With {.Location = New Point(12, 58), .Size = New Size(376, 200), .View = View.Details}
        Private ReadOnly btValider As New Button With {.Location = New Point(232, 266), .Text = "Valider", .DialogResult = DialogResult.OK}
        Private typeBon As TypeBon
        Public Property IdMag As Integer = slBase.defs.MyPoste.IdMag
        Public Property NumBon As String
        Protected ReadOnly Property Lignes As New List(Of cLigneSaisie)

        Public Sub New()
            Text = "Saisie par code barre"
            ClientSize = New Size(400, 300)
            StartPosition = FormStartPosition.CenterScreen
            lvLignes.Columns.Add("EAN", 120)
            lvLignes.Columns.Add("Article", 80)
            lvLignes.Columns.Add("Quantité", 80)
            Dim btAnnuler As New Button With {.Location = New Point(313, 266), .Text = "Annuler", .DialogResult = DialogResult.Cancel}
            Controls.AddRange({New Label With {.Text = "Code barre / quantité", .Location = New Point(12, 8), .AutoSize = True}, tbEAN, tbQtt, btAjouter, lvLignes, btValider, btAnnuler})
            AcceptButton = btAjouter
            AddHandler btAjouter.Click, AddressOf AjouterLigne
        End Sub

        Public Overloads Function ShowDialog(ByVal typeBon As TypeBon) As DialogResult
            Me.typeBon = typeBon
            Return ShowDialog()
        End Function

        Private Sub AjouterLigne(ByVal sender As Object, ByVal e As EventArgs)
            Dim qtt As Decimal
            If Not Decimal.TryParse(tbQtt.Text, qtt) OrElse qtt <= 0 Then
                SyvozaMessage.Show("Quantité invalide", "Erreur de saisie")
                Return
            End If
            Dim ligne = Lignes.FirstOrDefault(Function(l) l.ean = tbEAN.Text.Trim)
            If ligne Is Nothing Then
                Using c = Cmd("SELECT ""id"", ""dernierPA"", ""pv"" FROM dbo.""Article"" WHERE ""codeB_EAN"" = @p0", tbEAN.Text.Trim), r = c.ExecuteReader()
                    If Not r.Read() Then
                        r.Close()
                        SyvozaMessage.Show(String.Format("Code barre inconnu: {0}", tbEAN.Text), "Erreur de saisie")
                        Return
                    End If
                    ligne = New cLigneSaisie With {.idArt = r.GetInt64(0), .ean = tbEAN.Text.Trim, .pa = r.GetDecimal(1), .pv = r.GetDecimal(2)}
                End Using
                Lignes.Add(ligne)
            End If
            ligne.qtt += qtt
            lvLignes.Items.Clear()
            For Each l In Lignes
                lvLignes.Items.Add(New ListViewItem({l.ean, CStr(l.idArt), CStr(l.qtt)}))
            Next
            tbEAN.Clear()
            tbQtt.Text = "1"
        End Sub

        ''' <summary>
        ''' Valider (DialogResult OK) saves the note here, as the form starts closing; it stays open when the note
        ''' has no line, when the save fails (its message shown) or when SaveBonDefinitif set DialogResult None.
        ''' </summary>
        Private Sub frmSaisieCB_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            If DialogResult <> DialogResult.OK Then Return
            If Lignes.Count = 0 Then
                e.Cancel = True
                Return
            End If
            Try
                SaveBonDefinitif()
                e.Cancel = DialogResult = DialogResult.None
            Catch ex As Exception
                e.Cancel = True
                SyvozaMessage.Show(ex.Message, "Erreur")
            End Try
        End Sub

        ''' <summary>
        ''' Writes the note (its type, the shop as both shop and supplier), its lines and its stock entry in
        ''' one host transaction.
        ''' </summary>
        Protected Overridable Sub SaveBonDefinitif()
            gTxMgr.StartTransaction()
            Try
                NumBon = slCommun.Utils.CalculateNumBon(TypeNumerotationBon.livraison, IdMag)
                Dim idBL = CInt(Scalar("INSERT INTO dbo.""LivraisonRetour"" (""type"", ""idMag"", ""idFourn"", ""numero"", ""dateLivr"", ""obs"", ""remise"", ""pointe"", ""comRetro"", ""totAtypique"") " &
                                       "VALUES (@p0, @p1, @p1, @p2, current_date, '', 0, 1, 1, 0) RETURNING ""id""", CInt(typeBon), IdMag, NumBon))
                For Each l In Lignes
                    Using c = Cmd("INSERT INTO dbo.""LigneLivr"" (""idLivr"", ""idArt"", ""quantite"", ""prixAchat"", ""prixVente"", ""prixAchatExpediteur"") VALUES (@p0, @p1, @p2, @p3, @p4, @p3)",
                                  idBL, l.idArt, l.qtt, l.pa, l.pv)
                        c.ExecuteNonQuery()
                    End Using
                Next
                cToolsBon.DoAddStockFromBL(idBL)
                gTxMgr.CommitTransaction()
            Catch
                gTxMgr.RollbackTransaction()
                Throw
            End Try
        End Sub
    End Class
End Namespace
