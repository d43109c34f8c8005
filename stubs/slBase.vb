' Stand-in for the host's slBase library: menu entries of a module, the enums the module names, the dialog
' base form and the workstation settings.
Namespace Syvoza.slBase

    Public Class extDefs
        ''' <summary>
        ''' One ribbon entry; an entry with only a tab and a group is a separator.
        ''' </summary>
        Public Class cMenuDest
            Public ReadOnly tab As String
            Public ReadOnly group As String
            Public ReadOnly caption As String
            Public ReadOnly command As String
            Public ReadOnly image As Image
            Public ReadOnly tooltip As String
            Public Sub New(ByVal tab As String, ByVal group As String, Optional ByVal caption As String = Nothing, Optional ByVal command As String = Nothing, Optional ByVal image As Image = Nothing, Optional ByVal tooltip As String = Nothing)
                Me.tab = tab
                Me.group = group
                Me.caption = caption
                Me.command = command
                Me.image = image
                Me.tooltip = tooltip
            End Sub
        End Class

        Public Class cExtModuleAssociatedFile
            Public fileName As String
        End Class
    End Class

    Public Enum TypeBon
        bons_retour_achats = 4
        slBonSortieStock = 4
        stockRouleaux = 6
        bons_sortie_matprem = 7
    End Enum

    Public Enum TypeRegl
        especes
    End Enum

    Public Enum TypeOperation
        bons
        Entree
        CreationBonDeStock
    End Enum

    Public Enum TypeNumerotationBon
        livraison
        tnBLServeur
        Facture
    End Enum

    Public Module defs
        Public MyPoste As New cPoste
    End Module

    ''' <summary>
    ''' The workstation; setting: environment variable OBBEREX_IDMAG (shop id, default 2).
    ''' </summary>
    Public Class cPoste
        Public IdMag As Integer = CInt(If(Environment.GetEnvironmentVariable("OBBEREX_IDMAG"), "2"))
    End Class

    Public Class cBaseEntrepotMgr
        ''' <summary>
        ''' Setting: environment variable OBBEREX_ENTREPOT = 1 when the warehouse link is in use (off by default).
        ''' </summary>
        Public Shared ReadOnly Property IsInUse As Boolean
            Get
                Return Environment.GetEnvironmentVariable("OBBEREX_ENTREPOT") = "1"
            End Get
        End Property
    End Class

    Public Class frmBaseDlg
        Inherits Form
        Public Sub New()
            KeyPreview = True
            StartPosition = FormStartPosition.CenterScreen
        End Sub
        Public Sub SetIcon(ByVal img As Image)
            Icon = Icon.FromHandle(New Bitmap(img).GetHicon())
        End Sub
    End Class
End Namespace
