' Stand-in for the host's slBaseGrid library: the dialog that lists rows in a grid, with a total row.
Imports Syvoza.slTools

Namespace Syvoza.slBaseGrid

    ''' <summary>
    ''' On load: InitializeDialog, the columns of ColList, FillGrid, then PostFillGrid, which adds at totalRow the
    ''' total of the numeric (Dec2) columns.
    ''' </summary>
    Public Class frmBaseGrid
        Inherits Form
        Protected szDialog As New C1.Win.C1Sizer.C1Sizer With {.Dock = DockStyle.Fill}
        Protected gbResult As New GroupBox
        Protected fgResult As New C1.Win.C1FlexGrid.C1FlexGrid With {.Location = New Point(2, 15)}
        Protected btClose As New Button With {.Text = "Fermer", .DialogResult = DialogResult.Cancel}
        Protected btPrint As New Button With {.Text = "Imprimer"}
        Protected C1StatusBar1 As New C1.Win.C1Ribbon.C1StatusBar With {.Dock = DockStyle.Bottom}
        Protected ColList As New List(Of cGridColDesc)
        Protected fgAllowEdit As Boolean
        Protected fgAllowGrouping As Boolean
        Protected AutoSearch As Boolean
        Protected totalRow As Integer

        Public Sub New()
            StartPosition = FormStartPosition.CenterScreen
            gbResult.Controls.Add(fgResult)
            szDialog.Controls.AddRange({gbResult, btClose, btPrint})
            Controls.AddRange({szDialog, C1StatusBar1})
            CancelButton = btClose
        End Sub

        Protected Overridable Sub InitializeDialog()
        End Sub

        Protected Overridable Function FillGrid() As Integer
            Return 0
        End Function

        Protected Overridable Sub PostFillGrid()
            totalRow = fgResult.Rows.Count
            fgResult.Rows.Add()
            fgResult(totalRow, 0) = "Total"
            For c = 0 To ColList.Count - 1
                If ColList(c).colType = cGridColDesc.gridColType.Dec2 Then
                    Dim total As Decimal = 0
                    For r = 1 To totalRow - 1
                        total += CDec(fgResult(r, c))
                    Next
                    fgResult(totalRow, c) = total
                End If
            Next
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            InitializeDialog()
            fgResult.AllowEditing = fgAllowEdit
            fgResult.Rows.Count = 1
            For c = 0 To ColList.Count - 1
                fgResult(0, c) = ColList(c).caption
            Next
            FillGrid()
            PostFillGrid()
            MyBase.OnLoad(e)
        End Sub
    End Class
End Namespace
