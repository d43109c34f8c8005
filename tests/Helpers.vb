Imports Syvoza.slConnect.defs

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test data on the stand-in database, through the module's shared connection.
''' </summary>
Public Module Db
    Public Sub Reset()
        Exec("DO $$ BEGIN EXECUTE (SELECT 'TRUNCATE ' || string_agg(format('dbo.%I', tablename), ', ') || ' RESTART IDENTITY' FROM pg_tables WHERE schemaname = 'dbo'); END $$")
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using c = gDBConfigMgr.cxString.CreateCommand()
            c.CommandText = sql
            For i = 0 To values.Length - 1
                Dim p = c.CreateParameter()
                p.ParameterName = "p" & i
                p.Value = values(i)
                c.Parameters.Add(p)
            Next
            Return c.ExecuteScalar()
        End Using
    End Function

    Public Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Scalar(sql, values)
    End Sub

    ''' <summary>
    ''' Inserts a row and returns its id.
    ''' </summary>
    Public Function Id(ByVal sql As String, ByVal ParamArray values() As Object) As Long
        Return CLng(Scalar(sql & " RETURNING ""id""", values))
    End Function

    Public Function Count(ByVal table As String, Optional ByVal where As String = "true") As Integer
        Return CInt(Scalar(String.Format("SELECT count(*) FROM dbo.""{0}"" WHERE {1}", table, where)))
    End Function

    Public Function Stock(ByVal idArt As Long, ByVal idMag As Integer) As Decimal
        Return CDec(If(Scalar("SELECT ""quantite"" FROM dbo.""StockMag"" WHERE ""idArt"" = @p0 AND ""idMag"" = @p1", idArt, idMag), 0D))
    End Function

    ''' <summary>
    ''' A model with an article of one colour (EAN built from its id), its stock and sale price in a shop.
    ''' </summary>
    Public Function Article(ByVal modele As String, ByVal couleur As String, ByVal pa As Decimal, ByVal idMag As Integer, ByVal stock As Decimal, Optional ByVal qttMat As Decimal = 0, Optional ByVal pv As Decimal = 0) As Long
        Dim idMod = If(Scalar("SELECT ""id"" FROM dbo.""Model"" WHERE ""nom"" = @p0", modele),
                       Id("INSERT INTO dbo.""Model"" (""nom"", ""idSCat"", ""idFourn"", ""idGri1"", ""qttMat"") VALUES (@p0, 1, 9, 1, @p1)", modele, qttMat))
        Dim idCoul = If(Scalar("SELECT ""id"" FROM dbo.""couleur"" WHERE ""nom"" = @p0", couleur), Id("INSERT INTO dbo.""couleur"" (""nom"") VALUES (@p0)", couleur))
        Dim idArt = Id("INSERT INTO dbo.""Article"" (""idMod"", ""idCoul"", ""idTail"", ""dernierPA"", ""pv"") VALUES (@p0, @p1, 5, @p2, @p3)", idMod, idCoul, pa, pv)
        Exec("UPDATE dbo.""Article"" SET ""codeB_EAN"" = @p1 WHERE ""id"" = @p0", idArt, Syvoza.slCommun.Utils.BuildEAN(idArt))
        Exec("INSERT INTO dbo.""StockMag"" VALUES (@p0, @p1, @p2, @p3)", idArt, idMag, stock, pv)
        Return idArt
    End Function

    ''' <summary>
    ''' The raw-material criterion and a raw-material model FIL of colour ECRU, last purchase price pa.
    ''' </summary>
    Public Function MatierePremiere(ByVal pa As Decimal, ByVal stock As Decimal) As Long
        Dim idCrit = Id("INSERT INTO dbo.""Critere"" (""nom"") VALUES ('MATIERE PREMIERE')")
        Dim idArt = Article("FIL", "ECRU", pa, Syvoza.slCommun.defs.gIdDepot, stock)
        Exec("INSERT INTO dbo.""Mod_Crit"" SELECT ""idMod"", @p1 FROM dbo.""Article"" WHERE ""id"" = @p0", idArt, CInt(idCrit))
        Return idArt
    End Function
End Module

''' <summary>
''' Answers the modal dialogs of a job the way a user would: each new modal form gets the next answer, on the UI
''' thread; a form with no answer left is cancelled and listed in Unexpected.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 100}
    Public ReadOnly Unexpected As New List(Of String)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        For Each a In answers
            Me.answers.Enqueue(a)
        Next
        timer.Start()
    End Sub

    Public ReadOnly Property Pending As Integer
        Get
            Return answers.Count
        End Get
    End Property

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso f.Modal AndAlso seen.Add(f) Then
                If answers.Count = 0 Then
                    Unexpected.Add(f.Text & ": " & String.Join(" ", Controls(Of Control)(f).Select(Function(c) c.Text)))
                    f.BeginInvoke(Sub() f.DialogResult = DialogResult.Cancel)
                Else
                    Dim answer = answers.Dequeue()
                    f.BeginInvoke(Sub() answer(f))
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' The controls of type T inside a form, in Controls order.
    ''' </summary>
    Public Shared Function Controls(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(Controls(Of T)(c))
        Next
        Return found
    End Function

    Public Shared Sub Click(ByVal f As Form, ByVal text As String)
        Controls(Of Button)(f).First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a next step on the form once the messages of the last one are handled, as a user's next click would;
    ''' nothing runs on a form that has closed meanwhile.
    ''' </summary>
    Public Shared Sub Later(ByVal f As Form, ByVal etape As Action)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               If f.Visible Then etape()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Answers a file or text prompt with the given text.
    ''' </summary>
    Public Shared Function Input(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   Controls(Of TextBox)(f).First().Text = text
                   Click(f, "OK")
               End Sub
    End Function

    ''' <summary>
    ''' Reads a message window (its title and texts) into the list, then closes it with OK.
    ''' </summary>
    Public Shared Function Read(ByVal into As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   into.Add(f.Text)
                   into.AddRange(Controls(Of Control)(f).Where(Function(c) TypeOf c IsNot Button).Select(Function(c) c.Text))
                   Click(f, "OK")
               End Sub
    End Function
End Class
