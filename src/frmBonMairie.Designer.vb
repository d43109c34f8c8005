<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBonMairie
    Inherits Global.Syvoza.slBase.frmBaseDlg

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbNomClient = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.tbMontant = New C1.Win.C1Input.C1TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbNumBon = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbNomMairie = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbTelMairie = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbContactMairie = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbAdrMairie = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.tbTelClient = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.tbMontant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbNomClient
        '
        Me.tbNomClient.Location = New System.Drawing.Point(129, 21)
        Me.tbNomClient.MaxLength = 25
        Me.tbNomClient.Name = "tbNomClient"
        Me.tbNomClient.Size = New System.Drawing.Size(179, 22)
        Me.tbNomClient.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Nom"
        '
        'btOK
        '
        Me.btOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btOK.Location = New System.Drawing.Point(166, 339)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 29)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "Valider (F8)"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btCancel.Location = New System.Drawing.Point(247, 339)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 29)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Annuler"
        '
        'tbMontant
        '
        Me.tbMontant.DataType = GetType(Decimal)
        Me.tbMontant.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.tbMontant.Location = New System.Drawing.Point(128, 45)
        Me.tbMontant.Name = "tbMontant"
        Me.tbMontant.NumericInputKeys = CType(72, C1.Win.C1Input.NumericInputKeyFlags)
        Me.tbMontant.Size = New System.Drawing.Size(88, 20)
        Me.tbMontant.TabIndex = 1
        Me.tbMontant.Tag = Nothing
        Me.tbMontant.VisualStyleBaseStyle = CType(2, C1.Win.C1Input.VisualStyle)
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(5, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Montant"
        '
        'tbNumBon
        '
        Me.tbNumBon.Location = New System.Drawing.Point(128, 12)
        Me.tbNumBon.MaxLength = 50
        Me.tbNumBon.Name = "tbNumBon"
        Me.tbNumBon.Size = New System.Drawing.Size(122, 22)
        Me.tbNumBon.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(5, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Numéro du bon"
        '
        'tbNomMairie
        '
        Me.tbNomMairie.Location = New System.Drawing.Point(129, 19)
        Me.tbNomMairie.MaxLength = 50
        Me.tbNomMairie.Name = "tbNomMairie"
        Me.tbNomMairie.Size = New System.Drawing.Size(179, 22)
        Me.tbNomMairie.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Nom"
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(6, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 16)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Adresse"
        '
        'tbTelMairie
        '
        Me.tbTelMairie.Location = New System.Drawing.Point(129, 111)
        Me.tbTelMairie.MaxLength = 50
        Me.tbTelMairie.Name = "tbTelMairie"
        Me.tbTelMairie.Size = New System.Drawing.Size(179, 22)
        Me.tbTelMairie.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(6, 114)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(117, 16)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Téléphone"
        '
        'tbContactMairie
        '
        Me.tbContactMairie.Location = New System.Drawing.Point(129, 139)
        Me.tbContactMairie.MaxLength = 50
        Me.tbContactMairie.Name = "tbContactMairie"
        Me.tbContactMairie.Size = New System.Drawing.Size(179, 22)
        Me.tbContactMairie.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(6, 145)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 16)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Contact"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbAdrMairie)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.tbContactMairie)
        Me.GroupBox1.Controls.Add(Me.tbNomMairie)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.tbTelMairie)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(314, 175)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mairie"
        '
        'tbAdrMairie
        '
        Me.tbAdrMairie.Location = New System.Drawing.Point(129, 50)
        Me.tbAdrMairie.MaxLength = 255
        Me.tbAdrMairie.Multiline = True
        Me.tbAdrMairie.Name = "tbAdrMairie"
        Me.tbAdrMairie.Size = New System.Drawing.Size(179, 55)
        Me.tbAdrMairie.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tbTelClient)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.tbNomClient)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 255)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(314, 78)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Client"
        '
        'tbTelClient
        '
        Me.tbTelClient.Location = New System.Drawing.Point(129, 49)
        Me.tbTelClient.MaxLength = 50
        Me.tbTelClient.Name = "tbTelClient"
        Me.tbTelClient.Size = New System.Drawing.Size(179, 22)
        Me.tbTelClient.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 16)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Téléphone"
        '
        'frmBonMairie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 373)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbNumBon)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.tbMontant)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmBonMairie"
        Me.Text = "Bon de mairie"
        CType(Me.tbMontant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbNomClient As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents tbMontant As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbNumBon As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbNomMairie As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbTelMairie As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbContactMairie As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbAdrMairie As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents tbTelClient As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
