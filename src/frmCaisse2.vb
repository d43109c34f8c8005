' Supplies the cash-register ribbon's "Bons" group entries and the shared handlers they point to.
' The handlers are referenced by method name as plain strings, so renaming a handler means
' changing its string too.
Imports System.Windows.Forms
Imports Syvoza.slBase
Imports Syvoza.slFidele
Imports Syvoza.slTools

Public Class frmCaisse2
    Public Shared Sub AddMenuItems(ByVal buttons As List(Of extDefs.cMenuDest))
        buttons.Add(New extDefs.cMenuDest("rbTabCaisse", "Bons", "Saisie bon d'achat", "SaisieBonAchat", My.Resources.BonAchat_32, "Saisie d'un code"))
        buttons.Add(New extDefs.cMenuDest("rbTabCaisse", "Bons", "Saisie bon de mairie", "SaisieBonMairie", My.Resources.mairie_32, "Saisie d'un bon de mairie"))
        ' An entry with only the tab and group names and no label, command or icon.
        buttons.Add(New extDefs.cMenuDest("rbTabCaisse", "Bons"))
        buttons.Add(New extDefs.cMenuDest("rbTabCaisse", "Bons", "Mise à jour", "UpdateExtModule", My.Resources.update_32, "Mise à jour du module"))
    End Sub

    ''' <summary>
    ''' Prompts for a code of up to 15 characters, and Nothing means cancelled. Only the single
    ''' fixed code proceeds to client selection; once a client is chosen, it creates a 10 € voucher
    ''' for that client and confirms. Any other code does nothing and shows no message.
    ''' </summary>
    Public Shared Sub SaisieBonAchat()
        Dim code As String = cTools.GetInput("Code de l'offre", 15)
        If code IsNot Nothing Then
            If code = "9877565145252" Then
                Using frmCli As New frmClient
                    If frmCli.ShowDialog = DialogResult.OK Then
                        Dim idClient As Integer = frmCli.idClient
                        Dim idBon As Integer
                        cBonAchatMgr.CreateBon(idClient, "Bon achat 10 €", 10D, 0D, New Date(2017, 12, 31), 0D, idBon)
                        SyvozaMessage.Show(String.Format("La carte de fidélité N°{0} a été créée ainsi qu'un bon d'achat de 10€ associé", idClient), "Nouvelle carte")
                    End If
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the form's parameterless base ShowDialog and ignores the result, because the form saves
    ''' its own data on OK.
    ''' </summary>
    Public Shared Sub SaisieBonMairie()
        Using frmBon As New frmBonMairie
            frmBon.ShowDialog()
        End Using
    End Sub
End Class
