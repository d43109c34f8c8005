Imports extObberex
Imports Syvoza.slBase

''' <summary>
''' Each test starts from empty tables (Db.Reset truncates every dbo table and restarts identities),
''' then queues in a Dialogs the answers, in order, to the modal forms the tested code opens.
''' </summary>
Public Class CaisseTests
    ''' <summary>
    ''' champs alternates control name and text, so ("tbNumBon", "M-42") sets the control named
    ''' tbNumBon to M-42; an odd count makes champs(i + 1) go out of range.
    ''' </summary>
    Private Shared Sub Remplir(ByVal f As Form, ByVal ParamArray champs() As String)
        For i = 0 To champs.Length - 1 Step 2
            Dim nom = champs(i)
            ' The search goes through nested controls; First throws when no control has that name.
            Dialogs.Controls(Of Control)(f).First(Function(c) c.Name = nom).Text = champs(i + 1)
        Next
    End Sub

    <Fact>
    Public Sub SaisieBonMairie_SavesTheVoucherWithItsCredit()
        Db.Reset()
        ' The only answer fills the form and validates; any later modal form is cancelled and
        ' listed in Unexpected, which is checked before Dispose stops the timer.
        Using d As New Dialogs(Sub(f)
                                   Remplir(f, "tbNumBon", "M-42", "tbMontant", CStr(12.5D), "tbNomMairie", "Mairie de Lyon", "tbAdrMairie", "1 place",
                                           "tbTelMairie", "0400", "tbContactMairie", "M. Maire", "tbNomClient", "Dupont", "tbTelClient", "0600")
                                   Dialogs.Click(f, "Valider (F8)")
                               End Sub)
            frmCaisse2.SaisieBonMairie()
            Assert.Empty(d.Unexpected)
        End Using
        ' The LIKE pattern also requires the town hall to come before the client in obs.
        Assert.Equal(12.5D, CDec(Db.Scalar("SELECT ""montant"" FROM dbo.""AvAc"" WHERE ""client"" = 'M-42' AND ""idMag"" = @p0 AND ""obs"" LIKE '%Mairie: Mairie de Lyon%Client: Dupont%'", defs.MyPoste.IdMag)))
        ' Both amounts must read 12.50, so the initial and remaining credit start equal.
        Assert.Equal("12.50|12.50|Dupont", CStr(Db.Scalar("SELECT b.""montantInitial"" || '|' || b.""montantRestant"" || '|' || b.""nomClient"" FROM dbo.""OBBEREX_BonMairie"" b JOIN dbo.""AvAc"" a ON a.""id"" = b.""idAvoir"" WHERE b.""numero"" = 'M-42'")))
    End Sub

    <Fact>
    Public Sub SaisieBonMairie_EmptyField_KeepsTheDialogOpenAndWritesNothing()
        Db.Reset()
        Dim msg As New List(Of String)
        Dim resteOuvert As Boolean, focus As String = Nothing
        Using d As New Dialogs(Sub(f)
                                   ' Every field is filled except tbTelClient, which the second
                                   ' answer's message window complains about.
                                   Remplir(f, "tbNumBon", "M-43", "tbMontant", "10", "tbNomMairie", "Mairie", "tbAdrMairie", "1 place",
                                           "tbTelMairie", "0400", "tbContactMairie", "M. Maire", "tbNomClient", "Dupont")
                                   Dialogs.Click(f, "Valider (F8)")
                                   ' The message window has already been read and closed here,
                                   ' since Click returns only after the handler; None means
                                   ' Valider did not close the form.
                                   resteOuvert = f.DialogResult = DialogResult.None
                                   focus = f.ActiveControl.Name
                                   Dialogs.Click(f, "Annuler")
                               End Sub, Dialogs.Read(msg))
            Using frm As New frmBonMairie
                ' Annuler is the only way out, hence the expected Cancel.
                Assert.Equal(DialogResult.Cancel, frm.ShowDialog(defs.MyPoste.IdMag, TypeRegl.especes))
            End Using
        End Using
        Assert.Contains("Tous les champs sont obligatoires", msg)
        Assert.True(resteOuvert)
        Assert.Equal("tbTelClient", focus)
        Assert.Equal(0, Db.Count("AvAc"))
        Assert.Equal(0, Db.Count("OBBEREX_BonMairie"))
    End Sub

    <Fact>
    Public Sub SaisieBonAchat_OfferCode_CreatesTheCardAndItsVoucher()
        Db.Reset()
        Dim msg As New List(Of String)
        ' Three answers in order: the code prompt, the client form, then the message window;
        ' Pending 0 proves all three opened.
        Using d As New Dialogs(Dialogs.Input("9877565145252"),
                               Sub(f)
                                   ' Text in this box makes the client form create a client rather
                                   ' than pick one from the list.
                                   Dialogs.Controls(Of TextBox)(f)(0).Text = "Martin"
                                   Dialogs.Click(f, "OK")
                               End Sub, Dialogs.Read(msg))
            frmCaisse2.SaisieBonAchat()
            Assert.Equal(0, d.Pending)
        End Using
        Dim idClient = CInt(Db.Scalar("SELECT ""id"" FROM dbo.""Client"" WHERE ""nom"" = 'Martin'"))
        Assert.Equal(1, Db.Count("BonAchat", $"""idClient"" = {idClient} AND ""libelle"" = 'Bon achat 10 €' AND ""montant"" = 10 AND ""dateFin"" = '2017-12-31'"))
        Assert.Contains($"La carte de fidélité N°{idClient} a été créée ainsi qu'un bon d'achat de 10€ associé", msg)
    End Sub

    <Fact>
    Public Sub SaisieBonAchat_OtherCode_DoesNothing()
        Db.Reset()
        ' Only the prompt is answered, so Unexpected stays empty only if no other form opens after
        ' it.
        Using d As New Dialogs(Dialogs.Input("1234"))
            frmCaisse2.SaisieBonAchat()
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal(0, Db.Count("Client"))
        Assert.Equal(0, Db.Count("BonAchat"))
    End Sub
End Class
