''' <summary>
''' Holds three plain data classes with public fields and no logic, so callers set and read the
''' fields directly.
''' </summary>
Module DeliveryNoteLines
    Friend Class ligneBon
        Public idArt As Long
        Public qtt As Decimal
        Public pa As Decimal
        Public pv As Decimal
    End Class

    Friend Class ligneBonColis
        Public idArtColis As Long
        ''' <summary>
        ''' Unlike qtt in ligneBon, this qtt is an Integer and holds only whole numbers.
        ''' </summary>
        Public qtt As Integer
        Public pa As Decimal
        Public pv As Decimal
    End Class

    Friend Class LigneModele
        Public nom As String
        Public qtt As Decimal
        Public qttMatiereU As Decimal
    End Class
End Module
