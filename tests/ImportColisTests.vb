Imports extObberex
Imports Syvoza.slCommun

Public Class ImportColisTests
    ''' <summary>
    ''' Writes the given rows under a fixed semicolon header into a new temp file and returns its
    ''' path, which the import gets through the queued Input dialog.
    ''' </summary>
    Private Shared Function CsvFile(ByVal ParamArray lines() As String) As String
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, {"colisNom;colisEAN;colisQtt;articleQtt;articleCode"}.Concat(lines))
        Return path
    End Function

    <Fact>
    Public Sub ImportColis_BuildsOnePackPerEAN()
        Db.Reset()
        Dim a1 = Db.Article("JUPE", "NOIR", 2D, defs.gIdDepot, 10D, pv:=3.5D)
        Dim a2 = Db.Article("JUPE", "BLANC", 2D, defs.gIdDepot, 10D, pv:=4D)
        ' Both pack codes are built by Utils.BuildEAN, so the import accepts them as valid, unlike
        ' the literal code in the next test.
        Dim eanA = Utils.BuildEAN(900001), eanB = Utils.BuildEAN(900002)
        Dim msg As New List(Of String)
        ' The first two rows share eanA, so they form one pack PACK A with two details, and the
        ' third row forms PACK B alone. A Pending of 0 shows that the import used every queued
        ' dialog answer.
        Using d As New Dialogs(Dialogs.Input(CsvFile($"PACK A;{eanA};3;2;{a1}", $"PACK A;{eanA};7;1;{a2}", $"PACK B;{eanB};5;4;{a1}")), Dialogs.Read(msg))
            frmDetail.DoImportColis()
            Assert.Equal(0, d.Pending)
        End Using
        Assert.Contains("Import terminé", msg)
        Assert.Equal(2, Db.Count("Colis"))
        ' The pack's name and quantity come from its first row, its price is the depot sale price times the quantity.
        Assert.Equal("PACK A|3|11.00|2", CStr(Db.Scalar("SELECT c.""nom"" || '|' || c.""qtt"" || '|' || round(c.""pv"", 2) || '|' || count(*) FROM dbo.""Colis"" c JOIN dbo.""ColisDetail"" d ON d.""idColis"" = c.""id"" WHERE c.""codeB_EAN"" = @p0 GROUP BY c.""id""", eanA)))
        Assert.Equal("PACK B|5|14.00|1", CStr(Db.Scalar("SELECT c.""nom"" || '|' || c.""qtt"" || '|' || round(c.""pv"", 2) || '|' || count(*) FROM dbo.""Colis"" c JOIN dbo.""ColisDetail"" d ON d.""idColis"" = c.""id"" WHERE c.""codeB_EAN"" = @p0 GROUP BY c.""id""", eanB)))
        ' Each pack's id is a new placeholder article.
        Assert.Equal(2, Db.Count("Article", """id"" IN (SELECT ""id"" FROM dbo.""Colis"") AND ""idMod"" = 0"))
    End Sub

    <Fact>
    Public Sub ImportColis_BadEANOrUnknownArticle_WritesNothing()
        Db.Reset()
        Dim a1 = Db.Article("JUPE", "NOIR", 2D, defs.gIdDepot, 10D, pv:=3.5D)
        Dim msg As New List(Of String)
        Using d As New Dialogs(Dialogs.Input(CsvFile($"PACK A;2000000900010;3;2;{a1}", $"PACK B;{Utils.BuildEAN(900002)};5;4;999")), Dialogs.Read(msg))
            frmDetail.DoImportColis()
        End Using
        Dim text = String.Join(vbLf, msg)
        Assert.Contains("Erreurs. Aucune ligne n'a été importée", text)
        Assert.Contains("Ligne 2: code EAN colis 2000000900010 incorrect", text)
        Assert.Contains("Ligne 3: code article 999 inconnu", text)
        ' Since rows failed, no pack or detail is written at all.
        Assert.Equal(0, Db.Count("Colis"))
        Assert.Equal(0, Db.Count("ColisDetail"))
    End Sub
End Class
