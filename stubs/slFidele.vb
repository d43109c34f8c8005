' Stand-in for the host's slFidele library: loyalty clients and their purchase vouchers.
Imports Syvoza.slConnect

Namespace Syvoza.slFidele

    ''' <summary>
    ''' Picks a loyalty client in the list, or creates one from the name typed.
    ''' </summary>
    Public Class frmClient
        Inherits Form
        Private ReadOnly lbClients As New ListBox With {.Location = New Point(12, 12), .Size = New Size(260, 150)}
        Private ReadOnly tbNom As New TextBox With {.Location = New Point(110, 170), .Width = 162}
        Private WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(116, 200)}
        Public Property idClient As Integer

        Public Sub New()
            Text = "Client fidélité"
            ClientSize = New Size(284, 232)
            StartPosition = FormStartPosition.CenterScreen
            Dim btCancel As New Button With {.Text = "Annuler", .DialogResult = DialogResult.Cancel, .Location = New Point(197, 200)}
            Controls.AddRange({lbClients, New Label With {.Text = "Nouveau client", .Location = New Point(12, 173), .AutoSize = True}, tbNom, btOK, btCancel})
            AcceptButton = btOK
            CancelButton = btCancel
            Using c = Cmd("SELECT ""id"", ""nom"" FROM dbo.""Client"" ORDER BY ""nom"""), r = c.ExecuteReader()
                While r.Read()
                    lbClients.Items.Add(New slTools.ListItem(r.GetString(1), r.GetInt32(0)))
                End While
            End Using
        End Sub

        Private Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
            If tbNom.Text.Trim.Length > 0 Then
                idClient = CInt(Scalar("INSERT INTO dbo.""Client"" (""nom"", ""dateCreation"") VALUES (@p0, current_date) RETURNING ""id""", tbNom.Text.Trim))
            ElseIf lbClients.SelectedItem IsNot Nothing Then
                idClient = CType(lbClients.SelectedItem, slTools.ListItem).ID
            Else
                Return
            End If
            DialogResult = DialogResult.OK
        End Sub
    End Class

    Public Class cBonAchatMgr
        ''' <summary>
        ''' Writes a purchase voucher of the client; its id is returned and set in idBon.
        ''' </summary>
        Public Shared Function CreateBon(ByVal idClient As Integer, ByVal libelle As String, ByVal montant As Decimal, ByVal montantMini As Decimal, ByVal dateFin As Date, ByVal remise As Decimal, ByRef idBon As Integer) As Integer
            idBon = CInt(Scalar("INSERT INTO dbo.""BonAchat"" (""idClient"", ""libelle"", ""montant"", ""montantMini"", ""dateFin"", ""remise"") VALUES (@p0, @p1, @p2, @p3, @p4, @p5) RETURNING ""id""",
                                idClient, libelle, montant, montantMini, dateFin, remise))
            Return idBon
        End Function
    End Class
End Namespace
