' Stand-in for the host's slEtiq library: the queue of pack labels to print.
Imports Syvoza.slConnect

Namespace Syvoza.slEtiq
    Public Module Utils
        ''' <summary>
        ''' Queues, for the shop, the given number of labels of each pack.
        ''' </summary>
        Public Sub AddEtiqColisToPrint(ByVal idMag As Integer, ByVal colis As Dictionary(Of Long, Integer))
            For Each kv In colis
                Using c = Cmd("INSERT INTO dbo.""EtiqColis"" (""idMag"", ""idColis"", ""nombre"") VALUES (@p0, @p1, @p2)", idMag, kv.Key, kv.Value)
                    c.ExecuteNonQuery()
                End Using
            Next
        End Sub
    End Module
End Namespace
