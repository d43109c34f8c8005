' Stand-in for the host's slCommun library: voucher numbering, the operation log, EAN building, the depot
' setting and the warehouse link.
Imports Syvoza.slBase
Imports Syvoza.slConnect

Namespace Syvoza.slCommun

    Public Module defs
        ''' <summary>
        ''' The depot (central stock) id; setting: environment variable OBBEREX_IDDEPOT (default 1).
        ''' </summary>
        Public gIdDepot As Integer = CInt(If(Environment.GetEnvironmentVariable("OBBEREX_IDDEPOT"), "1"))
        Public gEntrepotMgr As New cEntrepotMgr
    End Module

    ''' <summary>
    ''' The link to an outside warehouse system, which is not part of the module: used only when
    ''' cBaseEntrepotMgr.IsInUse, it has nothing to send to here.
    ''' </summary>
    Public Class cEntrepotMgr
        Public Sub ProcessEntrepotUpdate()
        End Sub
    End Class

    Public Module Utils
        ''' <summary>
        ''' The next number of a voucher type, kept per type in dbo.Numerotation.
        ''' </summary>
        Public Function CalculateNumBon(ByVal type As TypeNumerotationBon, ByVal idMag As Integer) As String
            Dim num = Scalar("INSERT INTO dbo.""Numerotation"" (""type"", ""dernier"") VALUES (@p0, 1) " &
                             "ON CONFLICT (""type"") DO UPDATE SET ""dernier"" = dbo.""Numerotation"".""dernier"" + 1 RETURNING ""dernier""", CInt(type))
            Return String.Format("{0}{1:D6}", idMag, num)
        End Function

        Public Sub LogOperation(ByVal idMag As Integer, ByVal libelle As String, ByVal montant As Double, ByVal quantite As Decimal, ByVal type As TypeOperation, ByVal idBon As Integer, Optional ByVal serveur As Boolean = False, Optional ByVal visible As Boolean = False)
            Using c = Cmd("INSERT INTO dbo.""Operation"" (""idMag"", ""dateOp"", ""libelle"", ""montant"", ""quantite"", ""type"", ""idBon"", ""serveur"", ""visible"") " &
                          "VALUES (@p0, now(), @p1, @p2, @p3, @p4, @p5, @p6, @p7)", idMag, libelle, CDec(montant), quantite, CInt(type), idBon, serveur, visible)
                c.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The EAN-13 of an id: 2 (in-store code), the id on eleven digits, the check digit.
        ''' </summary>
        Public Function BuildEAN(ByVal id As Long) As String
            Dim digits = "2" & id.ToString("D11")
            Return digits & slTools.cTools.EANKey(digits)
        End Function
    End Module
End Namespace
