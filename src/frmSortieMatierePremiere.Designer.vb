<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSortieMatierePremiere
    Inherits Syvoza.slBaseGrid.frmBaseGrid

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSortieMatierePremiere))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblColor = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btChangeColor = New System.Windows.Forms.Button
        Me.pnlColor = New System.Windows.Forms.Panel
        Me.btOK = New System.Windows.Forms.Button
        Me.btIgnore = New System.Windows.Forms.Button
        Me.cbModelesMatierePremiere = New C1.Win.C1List.C1Combo
        Me.gbResult.SuspendLayout()
        CType(Me.fgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.szDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.szDialog.SuspendLayout()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlColor.SuspendLayout()
        CType(Me.cbModelesMatierePremiere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbResult
        '
        Me.gbResult.Location = New System.Drawing.Point(11, 11)
        Me.gbResult.Size = New System.Drawing.Size(424, 197)
        Me.gbResult.Text = "Sortie de stock"
        '
        'fgResult
        '
        Me.fgResult.AllowEditing = False
        Me.fgResult.ColumnInfo = resources.GetString("fgResult.ColumnInfo")
        Me.fgResult.Rows.Count = 3
        Me.fgResult.Rows.DefaultSize = 17
        Me.fgResult.Size = New System.Drawing.Size(420, 180)
        Me.fgResult.Tree.Column = 0
        Me.fgResult.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        '
        'szDialog
        '
        Me.szDialog.AutoSizeMode = C1.Win.C1Sizer.AutoSizeEnum.None
        Me.szDialog.Controls.Add(Me.cbModelesMatierePremiere)
        Me.szDialog.Controls.Add(Me.btIgnore)
        Me.szDialog.Controls.Add(Me.btOK)
        Me.szDialog.Controls.Add(Me.pnlColor)
        Me.szDialog.Controls.Add(Me.Label1)
        Me.szDialog.GridDefinition = resources.GetString("szDialog.GridDefinition")
        Me.szDialog.Size = New System.Drawing.Size(443, 306)
        Me.szDialog.Controls.SetChildIndex(Me.Label1, 0)
        Me.szDialog.Controls.SetChildIndex(Me.pnlColor, 0)
        Me.szDialog.Controls.SetChildIndex(Me.btClose, 0)
        Me.szDialog.Controls.SetChildIndex(Me.btPrint, 0)
        Me.szDialog.Controls.SetChildIndex(Me.gbResult, 0)
        Me.szDialog.Controls.SetChildIndex(Me.btOK, 0)
        Me.szDialog.Controls.SetChildIndex(Me.btIgnore, 0)
        Me.szDialog.Controls.SetChildIndex(Me.cbModelesMatierePremiere, 0)
        '
        'btClose
        '
        Me.btClose.Location = New System.Drawing.Point(198, 270)
        Me.btClose.Size = New System.Drawing.Size(167, 23)
        Me.btClose.Text = "Revenir à la création de stock"
        '
        'btPrint
        '
        Me.btPrint.Location = New System.Drawing.Point(371, 212)
        Me.btPrint.Visible = False
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 306)
        Me.C1StatusBar1.Size = New System.Drawing.Size(443, 23)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Matière première:"
        '
        'lblColor
        '
        Me.lblColor.Location = New System.Drawing.Point(57, 0)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(73, 23)
        Me.lblColor.TabIndex = 8
        Me.lblColor.Text = "XXX"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 23)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Couleur:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btChangeColor
        '
        Me.btChangeColor.Location = New System.Drawing.Point(136, 0)
        Me.btChangeColor.Name = "btChangeColor"
        Me.btChangeColor.Size = New System.Drawing.Size(75, 23)
        Me.btChangeColor.TabIndex = 9
        Me.btChangeColor.Text = "Modifier"
        Me.btChangeColor.UseVisualStyleBackColor = True
        '
        'pnlColor
        '
        Me.pnlColor.Controls.Add(Me.btChangeColor)
        Me.pnlColor.Controls.Add(Me.lblColor)
        Me.pnlColor.Controls.Add(Me.Label4)
        Me.pnlColor.Location = New System.Drawing.Point(212, 241)
        Me.pnlColor.Name = "pnlColor"
        Me.pnlColor.Size = New System.Drawing.Size(223, 24)
        Me.pnlColor.TabIndex = 9
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(371, 270)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(64, 23)
        Me.btOK.TabIndex = 10
        Me.btOK.Text = "Valider"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btIgnore
        '
        Me.btIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.btIgnore.Location = New System.Drawing.Point(11, 270)
        Me.btIgnore.Name = "btIgnore"
        Me.btIgnore.Size = New System.Drawing.Size(181, 23)
        Me.btIgnore.TabIndex = 11
        Me.btIgnore.Text = "Ne pas utiliser de matière première"
        Me.btIgnore.UseVisualStyleBackColor = True
        '
        'cbModelesMatierePremiere
        '
        Me.cbModelesMatierePremiere.AddItemSeparator = Global.Microsoft.VisualBasic.ChrW(59)
        Me.cbModelesMatierePremiere.AllowColMove = False
        Me.cbModelesMatierePremiere.AutoCompletion = True
        Me.cbModelesMatierePremiere.AutoDropDown = True
        Me.cbModelesMatierePremiere.Caption = ""
        Me.cbModelesMatierePremiere.CaptionVisible = False
        Me.cbModelesMatierePremiere.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbModelesMatierePremiere.ColumnHeaders = False
        Me.cbModelesMatierePremiere.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cbModelesMatierePremiere.EditorBackColor = System.Drawing.SystemColors.Window
        Me.cbModelesMatierePremiere.EditorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbModelesMatierePremiere.EditorForeColor = System.Drawing.SystemColors.WindowText
        Me.cbModelesMatierePremiere.Images.Add(CType(resources.GetObject("cbModelesMatierePremiere.Images"), System.Drawing.Image))
        Me.cbModelesMatierePremiere.LimitToList = True
        Me.cbModelesMatierePremiere.Location = New System.Drawing.Point(15, 236)
        Me.cbModelesMatierePremiere.MatchEntryTimeout = CType(2000, Long)
        Me.cbModelesMatierePremiere.MaxDropDownItems = CType(5, Short)
        Me.cbModelesMatierePremiere.MaxLength = 32767
        Me.cbModelesMatierePremiere.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cbModelesMatierePremiere.Name = "cbModelesMatierePremiere"
        Me.cbModelesMatierePremiere.RowDivider.Style = C1.Win.C1List.LineStyleEnum.None
        Me.cbModelesMatierePremiere.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cbModelesMatierePremiere.Size = New System.Drawing.Size(177, 21)
        Me.cbModelesMatierePremiere.TabIndex = 12
        Me.cbModelesMatierePremiere.Text = "C1Combo1"
        Me.cbModelesMatierePremiere.PropBag = resources.GetString("cbModelesMatierePremiere.PropBag")
        '
        'frmSortieMatierePremiere
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 329)
        Me.Name = "frmSortieMatierePremiere"
        Me.Text = "Sortie de matière première"
        Me.gbResult.ResumeLayout(False)
        CType(Me.fgResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.szDialog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.szDialog.ResumeLayout(False)
        Me.szDialog.PerformLayout()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlColor.ResumeLayout(False)
        CType(Me.cbModelesMatierePremiere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlColor As System.Windows.Forms.Panel
    Friend WithEvents btChangeColor As System.Windows.Forms.Button
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btIgnore As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents cbModelesMatierePremiere As C1.Win.C1List.C1Combo
End Class
