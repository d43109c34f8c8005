' Records a municipal voucher entered at the till and stores it in the database. Pressing OK or F8
' runs ValidateForm, which uses FindEmptyField to walk the whole control tree. If any input field
' is blank, it refocuses that field and keeps the dialog open. Otherwise it inserts a voucher row
' and a linked AvAc row in one submit and closes the dialog with OK. Enter inside an input field
' behaves like Tab.
Imports Syvoza.slBase
Imports Syvoza.slTools
Imports Syvoza.slTools.cTools
Imports Syvoza.slConnect.defs
Imports Syvoza.slBase.extDefs
Imports System.Windows.Forms


Public Class frmBonMairie

    Public Overloads Function ShowDialog(ByVal idMag As Integer, ByVal mode As TypeRegl) As DialogResult
        Me.SetIcon(My.Resources.mairie_32)
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' Depth-first search in Controls order for the first control whose name starts with "tb" and
    ''' whose trimmed text is empty; containers such as group boxes are searched recursively, a
    ''' control is tested before its children, and Nothing means every field is filled.
    ''' </summary>
    Private Function FindEmptyField(ByVal parent As Control) As Control
        For Each ctrl As Control In parent.Controls
            If ctrl.Name.StartsWith("tb") AndAlso ctrl.Text.Trim().Length = 0 Then Return ctrl
            Dim child As Control = FindEmptyField(ctrl)
            If child IsNot Nothing Then Return child
        Next
        Return Nothing
    End Function

    Private Sub ValidateForm()
        ' Vérifie que tous les contrôles ont été saisis
        Dim emptyCtrl As Control = FindEmptyField(Me)
        If emptyCtrl IsNot Nothing Then
            SyvozaMessage.Show("Tous les champs sont obligatoires", "Erreur de saisie")
            emptyCtrl.Select()
            ' Resetting DialogResult to None keeps the modal dialog open so the user can complete
            ' the highlighted field.
            DialogResult = DialogResult.None
            Exit Sub
        End If
        ' Ajoute le bon dans la base
        Using dc As New dcObberexDataContext(Syvoza.slConnect.defs.gDBConfigMgr.cxString)
            ' The AvAc row carries the amount, uses the voucher number as client, and stores a
            ' text copy of every field in obs, one "label: value" line each with an extra blank
            ' line after the contact.
            Dim avac As New EextObberex.AvAc With {
                .idMag = defs.MyPoste.IdMag,
                .montant = tbMontant.Value,
                .client = tbNumBon.Text,
                .dateAvAc = DateAndTime.Now.Date,
                .idTicket = 0,
                .idArt = -1,
                .obs = String.Format("Numéro bon: {0}{1}", tbNumBon.Text, vbCrLf) &
                            String.Format("Montant initial:{0}{1}", tbMontant.Text, vbCrLf) &
                            String.Format("Mairie: {0}{1}", tbNomMairie.Text, vbCrLf) &
                            String.Format("Adresse: {0}{1}", tbAdrMairie.Text, vbCrLf) &
                            String.Format("Téléphone: {0}{1}", tbTelMairie.Text, vbCrLf) &
                            String.Format("Contact: {0}{1}{2}", tbContactMairie.Text, vbCrLf, vbCrLf) &
                            String.Format("Client: {0}{1}", tbNomClient.Text, vbCrLf) &
                            String.Format("Téléphone: {0}{1}", tbTelClient.Text, vbCrLf)
            }
            ' The remaining amount starts equal to the initial amount, and assigning AvAc links
            ' the voucher to the row built above.
            Dim bon As New EextObberex.OBBEREX_BonMairie With {
                .numero = tbNumBon.Text,
                .montantInitial = tbMontant.Value,
                .montantRestant = tbMontant.Value,
                .nomMairie = tbNomMairie.Text,
                .adrMairie = tbAdrMairie.Text,
                .telMairie = tbTelMairie.Text,
                .contactMairie = tbContactMairie.Text,
                .nomClient = tbNomClient.Text,
                .telClient = tbTelClient.Text,
                .dateSaisie = DateAndTime.Now.Date,
                .AvAc = avac
            }
            ' Both inserts go through a single SubmitChanges; if it throws, the exception leaves
            ' this method before DialogResult is set to OK.
            dc.OBBEREX_BonMairies.InsertOnSubmit(bon)
            dc.AvAc.InsertOnSubmit(avac)
            dc.SubmitChanges()
        End Using
        ' Setting DialogResult on a modal form closes it, and ShowDialog returns OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmBonMairie_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter moves to the next field like Tab, but only from the input fields (named "tb"),
            ' whose TabIndex counts inside their group box.
            If ActiveControl.Name.StartsWith("tb") Then
                SendKeys.Send(vbTab)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' F8 is a keyboard shortcut for OK; focus is moved to btOK before the same validation runs.
    ''' </summary>
    Private Sub frmBonMairie_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F8 Then
            Me.ActiveControl = btOK
            ValidateForm()
            e.Handled = True
        End If
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ValidateForm()
    End Sub
End Class
