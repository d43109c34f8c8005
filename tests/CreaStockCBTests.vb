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
    ''' Scans one of each article and validates; the raw-material dialog gets the given answer; a note left open
    ''' afterwards is cancelled.
    ''' </summary>
    Private Sub Saisie(ByVal ParamArray matierePremiere() As Action(Of Form))
        Dim saisie As Action(Of Form) =
            Sub(f)
                For Each ean In {Utils.BuildEAN(jupeNoire), Utils.BuildEAN(jupeBlanche)}
                    Dialogs.Controls(Of TextBox)(f)(0).Text = ean
                    Dialogs.Click(f, "Ajouter")
                Next
                Dialogs.Click(f, "Valider")
                If f.DialogResult = DialogResult.None Then Dialogs.Click(f, "Annuler")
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
    Public Sub CreaStockCB_Ignore_WritesTheNoteAlone()
        Donnees(100D)
        Saisie(Sub(f) Dialogs.Click(f, "Ne pas utiliser de matière première"))
        Assert.Equal(1, Db.Count("LivraisonRetour"))
        Assert.Equal(1D, Db.Stock(jupeNoire, MyPoste.IdMag))
        Assert.Equal(100D, Db.Stock(matiere, gIdDepot))
    End Sub

    <Fact>
    Public Sub CreaStockCB_NotEnoughRawMaterial_IsRefused()
        Donnees(2D)
        Dim msg As New List(Of String)
        ' The stock message comes first; Valider is then refused and the user goes back to the note, which is cancelled.
        Saisie(ChoixMatiere(New List(Of String), "Valider", "Revenir à la création de stock"), Dialogs.Read(msg))
        Assert.Contains("La quantité de matière première en stock (2) est insuffisante", msg)
        Assert.Equal(0, Db.Count("LivraisonRetour"))
        Assert.Equal(2D, Db.Stock(matiere, gIdDepot))
    End Sub
End Class
