Imports extObberex
Imports Syvoza.slCommun

Public Class ImportRouleauxTests
    Private matiere As Long

    ''' <summary>
    ''' Category TISSU / VELOURS (grid 1 with size 5, colour range 3), criteria COTON and UNI, the raw material FIL
    ''' ECRU (last purchase price 3.333, 100 in the depot) and an existing model ROULEAU A of colour BLEU - 12.
    ''' </summary>
    Private Sub Donnees()
        Db.Reset()
        matiere = Db.MatierePremiere(3.333D, 100D)
        Dim idCat = Db.Id("INSERT INTO dbo.""Categorie"" (""nom"") VALUES ('TISSU')")
        Db.Exec("INSERT INTO dbo.""SousCategorie"" (""idCat"", ""nom"") VALUES (@p0, 'VELOURS')", CInt(idCat))
        Db.Exec("INSERT INTO dbo.""Cat_Gri"" VALUES (@p0, 1); INSERT INTO dbo.""Gri_Tail"" VALUES (1, 5); INSERT INTO dbo.""Cat_Gam"" VALUES (@p0, 3)", CInt(idCat))
        Db.Exec("INSERT INTO dbo.""Critere"" (""nom"") VALUES ('COTON'), ('UNI')")
        Db.Exec("INSERT INTO dbo.""Model"" (""nom"", ""idSCat"", ""idFourn"", ""idGri1"") VALUES ('ROULEAU A', 1, 9, 1)")
        Db.Exec("INSERT INTO dbo.""couleur"" (""nom"") VALUES ('BLEU - 12')")
    End Sub

    Private Shared Function Import(ByVal ParamArray lines() As String) As String
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, {"matiere;coulMP;model;crit;coul;obs;categ;scat;emploi;nbRoul;metre;prix"}.Concat(lines), Text.Encoding.Default)
        Dim msg As New List(Of String)
        Using d As New Dialogs(Dialogs.Input(path), Dialogs.Read(msg))
            frmDetail.DoImportRouleaux()
            Assert.Equal(0, d.Pending)
        End Using
        Return String.Join(vbLf, msg)
    End Function

    <Fact>
    Public Sub ImportRouleaux_CreatesWhatIsMissingAndBothVouchers()
        Donnees()
        Dim msg = Import($"FIL;ECRU;VELOURS NEUF;COTON-UNI;ROUGE - 7;doux;TISSU;VELOURS;{1.5D};2;10;{25D}",
                         $"fil;ecru;ROULEAU A;COTON;BLEU - 12;;tissu;velours;1;1;50;{30D}")
        Assert.Contains("Import termine", msg)
        ' New model with its two criteria, new colour in the category's range, one article per row with its EAN.
        Assert.Equal("9|1|1.50|fil|2", CStr(Db.Scalar("SELECT m.""idFourn"" || '|' || m.""idGri1"" || '|' || m.""qttMat"" || '|' || m.""reference"" || '|' || (SELECT count(*) FROM dbo.""Mod_Crit"" WHERE ""idMod"" = m.""id"") FROM dbo.""Model"" m WHERE ""nom"" = 'VELOURS NEUF'")))
        Assert.Equal(1, Db.Count("couleur", """nom"" = 'ROUGE - 7' AND ""idGam"" = 3"))
        Dim art1 = CLng(Db.Scalar("SELECT a.""id"" FROM dbo.""Article"" a JOIN dbo.""Model"" m ON m.""id"" = a.""idMod"" WHERE m.""nom"" = 'VELOURS NEUF' AND a.""idTail"" = 5 AND a.""dernierPA"" = 5"))
        Dim art2 = CLng(Db.Scalar("SELECT a.""id"" FROM dbo.""Article"" a JOIN dbo.""Model"" m ON m.""id"" = a.""idMod"" WHERE m.""nom"" = 'ROULEAU A' AND a.""dernierPA"" = 3.34"))
        Assert.Equal(Utils.BuildEAN(art1), Db.Scalar("SELECT ""codeB_EAN"" FROM dbo.""Article"" WHERE ""id"" = @p0", art1))
        ' Rolls: name, EAN from the placeholder id, one detail; their stock rises by the number of rolls, one label each.
        Dim roul1 = CLng(Db.Scalar("SELECT ""id"" FROM dbo.""Colis"" WHERE ""nom"" = 'VELOURS NEUF 7_10' AND ""qtt"" = 2 AND ""pv"" = 25"))
        Assert.Equal(Utils.BuildEAN(roul1), Db.Scalar("SELECT ""codeB_EAN"" FROM dbo.""Colis"" WHERE ""id"" = @p0", roul1))
        Assert.Equal(1, Db.Count("ColisDetail", $"""idColis"" = {roul1} AND ""idArt"" = {art1} AND ""qtt"" = 10"))
        Assert.Equal(1, Db.Count("Colis", """nom"" = 'ROULEAU A 12_50' AND ""qtt"" = 1"))
        Assert.Equal(3, CInt(Db.Scalar("SELECT sum(""nombre"") FROM dbo.""EtiqColis""")))
        ' Entry voucher (type 6) of the roll articles, exit voucher (type 4) of 2x10x1.5 + 1x50x1 of raw material.
        Assert.Equal("20:5.00 50:3.34", CStr(Db.Scalar("SELECT string_agg(l.""quantite"" || ':' || round(l.""prixAchat"", 2), ' ' ORDER BY l.""quantite"") FROM dbo.""LigneLivr"" l JOIN dbo.""LivraisonRetour"" b ON b.""id"" = l.""idLivr"" WHERE b.""type"" = 6")))
        ' The raw material is valued at its own last purchase price.
        Assert.Equal("80.00:3.333", CStr(Db.Scalar("SELECT round(l.""quantite"", 2) || ':' || round(l.""prixAchat"", 3) FROM dbo.""LigneLivr"" l JOIN dbo.""LivraisonRetour"" b ON b.""id"" = l.""idLivr"" WHERE b.""type"" = 4 AND l.""idArt"" = @p0", matiere)))
        Assert.Equal(2, Db.Count("LigneLivrColis"))
        Assert.Equal(20D, Db.Stock(art1, defs.gIdDepot))
        Assert.Equal(50D, Db.Stock(art2, defs.gIdDepot))
        Assert.Equal(20D, Db.Stock(matiere, defs.gIdDepot))
        Assert.Equal(-80D, CDec(Db.Scalar("SELECT sum(""quantite"") FROM dbo.""StatAchat"" WHERE ""idArt"" = @p0", matiere)))
        Assert.Equal(2, Db.Count("Operation"))
    End Sub

    <Fact>
    Public Sub ImportRouleaux_SameModelAndLengthInTwoColours_MakesARollOfEachColour()
        Donnees()
        Dim msg = Import($"FIL;ECRU;ROULEAU A;COTON;ROUGE;;TISSU;VELOURS;1;1;50;{30D}",
                         $"FIL;ECRU;ROULEAU A;COTON;VERT;;TISSU;VELOURS;1;2;50;{30D}")
        Assert.Contains("Import termine", msg)
        ' Both colours have no suffix, so both rolls are named ROULEAU A _50: each holds its own colour and stock.
        Assert.Equal("ROUGE:1 VERT:2", CStr(Db.Scalar("SELECT string_agg(k.""nom"" || ':' || c.""qtt"", ' ' ORDER BY k.""nom"") FROM dbo.""Colis"" c JOIN dbo.""ColisDetail"" d ON d.""idColis"" = c.""id"" JOIN dbo.""Article"" a ON a.""id"" = d.""idArt"" JOIN dbo.""couleur"" k ON k.""id"" = a.""idCoul""")))
    End Sub

    <Fact>
    Public Sub ImportRouleaux_UnknownCategory_WritesNoVoucher()
        Donnees()
        Dim msg = Import($"FIL;ECRU;ROULEAU A;COTON;BLEU - 12;;INCONNUE;VELOURS;1;1;50;{30D}")
        Assert.Contains("Ligne 2: catégorie non trouvée INCONNUE", msg)
        Assert.Contains("Les bons n'ont PAS été crées", msg)
        Assert.Equal(0, Db.Count("LivraisonRetour"))
    End Sub

    <Fact>
    Public Sub ImportRouleaux_OtherPriceForSameModelAndColour_IsRejected()
        Donnees()
        Dim msg = Import($"FIL;ECRU;ROULEAU A;COTON;BLEU - 12;;TISSU;VELOURS;1;1;50;{30D}",
                         $"FIL;ECRU;ROULEAU A;COTON;BLEU - 12;;TISSU;VELOURS;1;1;20;{31D}")
        Assert.Contains("Ligne 3: Le prix de vente ne correspond pas au prix de vente d'une autre ligne pour le modèle ROULEAU A, couleur BLEU - 12", msg)
        Assert.Equal(0, Db.Count("LivraisonRetour"))
        Assert.Equal(0D, Db.Stock(matiere, defs.gIdDepot) - 100D)
    End Sub
End Class
