Imports extObberex
Imports Syvoza.slBase.defs
Imports Syvoza.slCommun
Imports Syvoza.slCommun.defs

Public Class CreaStockCBTests
    Private matiere, jupeNoire, jupeBlanche As Long

    ''' <summary>
    ''' Two articles of a model JUPE that takes 1.5 of raw material each, the raw material FIL ECRU (3 each).
    ''' </summary>
    Private Sub Donnees(ByVal stockMatiere As Decimal)
        Db.Reset()
        matiere = Db.MatierePremiere(3D, stockMatiere)
        jupeNoire = Db.Article("JUPE", "NOIR", 10D, MyPoste.IdMag, 0D, 1.5D, 20D)
        jupeBlanche = Db.Article("JUPE", "BLANC", 10D, MyPoste.IdMag, 0D, 1.5D, 20D)
    End Sub

    ''' <summary>
    ''' Scans one of each article and validates; the raw-material dialogs get the given answers; a note still open
    ''' afterwards is validated once more, then cancelled.
    ''' </summary>
    Private Sub Saisie(ByVal ParamArray matierePremiere() As Action(Of Form))
        Dim saisie As Action(Of Form) =
            Sub(f)
                For Each ean In {Utils.BuildEAN(jupeNoire), Utils.BuildEAN(jupeBlanche)}
                    Dialogs.Controls(Of TextBox)(f)(0).Text = ean
                    Dialogs.Click(f, "Ajouter")
                Next
                Dialogs.Click(f, "Valider")
                Dialogs.Later(f, Sub()
                                     Dialogs.Click(f, "Valider")
                                     Dialogs.Later(f, Sub() Dialogs.Click(f, "Annuler"))
                                 End Sub)
            End Sub
        Using d As New Dialogs({saisie}.Concat(matierePremiere).ToArray())
            frmDetail.CreaStockCB()
            Assert.Equal(0, d.Pending)
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    Private Shared Function ChoixMatiere(ByVal total As List(Of String), ByVal ParamArray puis() As String) As Action(Of Form)
        Return Sub(f)
                   total.Add(CStr(Dialogs.Controls(Of C1.Win.C1FlexGrid.C1FlexGrid)(f)(0)(2, 3)))
                   Dialogs.Controls(Of C1.Win.C1List.C1Combo)(f)(0).SelectedIndex = 0
                   For Each bouton In puis
                       Dialogs.Click(f, bouton)
                   Next
               End Sub
    End Function

    <Fact>
    Public Sub CreaStockCB_WritesTheNoteAndTheRawMaterialExit()
        Donnees(100D)
        Dim total As New List(Of String)
        Saisie(ChoixMatiere(total, "Valider"))
        ' The grid's total row gives 2 x 1.5 to take out.
        Assert.Equal(3D, CDec(total(0)))
        Assert.Equal(1D, Db.Stock(jupeNoire, MyPoste.IdMag))
        Assert.Equal(1D, Db.Stock(jupeBlanche, MyPoste.IdMag))
        Assert.Equal(97D, Db.Stock(matiere, gIdDepot))
        Assert.Equal("3.00|3.00|3.00|" & gIdDepot, CStr(Db.Scalar("SELECT round(l.""quantite"", 2) || '|' || round(l.""prixAchat"", 2) || '|' || round(l.""prixVente"", 2) || '|' || b.""idMag"" FROM dbo.""LivraisonRetour"" b JOIN dbo.""LigneLivr"" l ON l.""idLivr"" = b.""id"" WHERE b.""type"" = 4")))
        Assert.Equal(1, Db.Count("LivraisonRetour", """type"" = 4 AND ""obs"" LIKE 'Correspond au bon de création de stock N° %'"))
        Assert.Equal(1, Db.Count("StatAchat", """quantite"" = -3"))
        Assert.Equal(1, Db.Count("Operation"))
    End Sub

    <Fact>
    Public Sub CreaStockCB_Revenir_KeepsTheNoteOpenWithItsLines()
        Donnees(100D)
        Saisie(Sub(f) Dialogs.Click(f, "Revenir à la création de stock"), Sub(f) Dialogs.Click(f, "Ne pas utiliser de matière première"))
        ' Validated again, the note is written alone, with both lines.
        Assert.Equal(2, Db.Count("LigneLivr", """idLivr"" = (SELECT ""id"" FROM dbo.""LivraisonRetour"" WHERE ""type"" = 7)"))
        Assert.Equal(1, Db.Count("LivraisonRetour"))
        Assert.Equal(1D, Db.Stock(jupeNoire, MyPoste.IdMag))
        Assert.Equal(100D, Db.Stock(matiere, gIdDepot))
    End Sub

    <Fact>
    Public Sub CreaStockCB_ValiderWithoutRawMaterial_KeepsTheDialogOpen()
        Donnees(100D)
        ' A second raw material LAINE has 2 in stock, short of the 3 needed.
        Dim laine = Db.Article("LAINE", "ECRU", 4D, gIdDepot, 2D)
        Db.Exec("INSERT INTO dbo.""Mod_Crit"" SELECT a.""idMod"", m.""idCrit"" FROM dbo.""Article"" a, dbo.""Mod_Crit"" m WHERE a.""id"" = @p0", laine)
        Dim choisir = Sub(f As Form, nom As String)
                          Dim cb = Dialogs.Controls(Of C1.Win.C1List.C1Combo)(f)(0)
                          cb.SelectedIndex = cb.FindStringExact(nom)
                      End Sub
        Dim msg As New List(Of String)
        ' LAINE shows the stock message and Valider is refused; the dialog stays open for FIL, then Valider.
        Saisie(Sub(f)
                   choisir(f, "LAINE")
                   Dialogs.Click(f, "Valider")
                   Dialogs.Later(f, Sub()
                                        choisir(f, "FIL")
                                        Dialogs.Click(f, "Valider")
                                    End Sub)
               End Sub, Dialogs.Read(msg))
        Assert.Contains("La quantité de matière première en stock (2) est insuffisante", msg)
        Assert.Equal(2D, Db.Stock(laine, gIdDepot))
        Assert.Equal(97D, Db.Stock(matiere, gIdDepot))
        Assert.Equal(1, Db.Count("LivraisonRetour", """type"" = 7"))
    End Sub

    <Fact>
    Public Sub CreaStockCB_ColourWithoutDepotStock_UndoesTheChosenArticle()
        Donnees(100D)
        ' FIL also comes in GRIS, stocked in the shop only: the depot has no stock row for it.
        Db.Article("FIL", "GRIS", 3D, MyPoste.IdMag, 5D)
        Dim couleur = Function(nom As String) As Action(Of Form)
                          Return Sub(f)
                                     Dim cb = Dialogs.Controls(Of ComboBox)(f)(0)
                                     cb.SelectedIndex = cb.FindStringExact(nom)
                                     Dialogs.Click(f, "OK")
                                 End Sub
                      End Function
        Dim msg As New List(Of String)
        ' FIL in ECRU is valid; "Modifier" to GRIS shows the stock message, then Valider is refused. Finally closes
        ' the dialog even when picking GRIS throws, so the test fails instead of hanging.
        Saisie(Sub(f)
                   Try
                       Dialogs.Controls(Of C1.Win.C1List.C1Combo)(f)(0).SelectedIndex = 0
                       Dialogs.Click(f, "Modifier")
                   Finally
                       Dialogs.Click(f, "Valider")
                       Dialogs.Later(f, Sub() Dialogs.Click(f, "Ne pas utiliser de matière première"))
                   End Try
               End Sub, couleur("ECRU"), couleur("GRIS"), Dialogs.Read(msg))
        Assert.Contains("La quantité de matière première en stock (0) est insuffisante", msg)
        Assert.Equal(0, Db.Count("LivraisonRetour", """type"" = 4"))
        Assert.Equal(100D, Db.Stock(matiere, gIdDepot))
        Assert.Equal(1, Db.Count("LivraisonRetour", """type"" = 7"))
    End Sub
End Class
