Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


Namespace EextObberex
	
	<Table(Name:="dbo.Model")>  _
	Public Class Model
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _nom As String
		
		Private _idSCat As Integer
		
		Private _idFourn As Integer
		
		Private _imageFile As String
		
		Private _idGri1 As Integer
		
		Private _idGri2 As System.Nullable(Of Integer)
		
		Private _observations As String
		
		Private _visible As Boolean
		
		Private _compteNat As String
		
		Private _compteExport As String
		
		Private _compteCE As String
		
		Private _compteFRExo As String
		
		Private _poids As Decimal
		
		Private _volume As Decimal
		
		Private _PA As Decimal
		
		Private _PV As Decimal
		
		Private _unite As System.Nullable(Of Short)
		
		Private _qttMat As Decimal
		
		Private _reference As String
		
		Private _Articles As EntitySet(Of Article)
		
		Private _Mod_Crits As EntitySet(Of Mod_Crit)
		
		Private _FournMag As EntityRef(Of FournMag)
		
		Public Sub New()
			MyBase.New
			Me._Articles = New EntitySet(Of Article)(AddressOf Me.attach_Articles, AddressOf Me.detach_Articles)
			Me._Mod_Crits = New EntitySet(Of Mod_Crit)(AddressOf Me.attach_Mod_Crits, AddressOf Me.detach_Mod_Crits)
			Me._FournMag = CType(Nothing,EntityRef(Of FournMag))
		End Sub
		
		<Column(Storage:="_id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
		Public Property id() As Integer
			Get
				Return Me._id
			End Get
			Set
				If ((Me._id = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._id = value
					Me.SendPropertyChanged("id")
				End If
			End Set
		End Property
		
		<Column(Storage:="_nom", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property nom() As String
			Get
				Return Me._nom
			End Get
			Set
				If (String.Equals(Me._nom, value) = false) Then
					Me.SendPropertyChanging
					Me._nom = value
					Me.SendPropertyChanged("nom")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idSCat", DbType:="Int NOT NULL")>  _
		Public Property idSCat() As Integer
			Get
				Return Me._idSCat
			End Get
			Set
				If ((Me._idSCat = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idSCat = value
					Me.SendPropertyChanged("idSCat")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idFourn", DbType:="Int NOT NULL")>  _
		Public Property idFourn() As Integer
			Get
				Return Me._idFourn
			End Get
			Set
				If ((Me._idFourn = value)  _
							= false) Then
					If (Me._FournMag.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idFourn = value
					Me.SendPropertyChanged("idFourn")
				End If
			End Set
		End Property
		
		<Column(Storage:="_imageFile", DbType:="VarChar(256)")>  _
		Public Property imageFile() As String
			Get
				Return Me._imageFile
			End Get
			Set
				If (String.Equals(Me._imageFile, value) = false) Then
					Me.SendPropertyChanging
					Me._imageFile = value
					Me.SendPropertyChanged("imageFile")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idGri1", DbType:="Int NOT NULL")>  _
		Public Property idGri1() As Integer
			Get
				Return Me._idGri1
			End Get
			Set
				If ((Me._idGri1 = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idGri1 = value
					Me.SendPropertyChanged("idGri1")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idGri2", DbType:="Int")>  _
		Public Property idGri2() As System.Nullable(Of Integer)
			Get
				Return Me._idGri2
			End Get
			Set
				If (Me._idGri2.Equals(value) = false) Then
					Me.SendPropertyChanging
					Me._idGri2 = value
					Me.SendPropertyChanged("idGri2")
				End If
			End Set
		End Property
		
		<Column(Storage:="_observations", DbType:="VarChar(255)")>  _
		Public Property observations() As String
			Get
				Return Me._observations
			End Get
			Set
				If (String.Equals(Me._observations, value) = false) Then
					Me.SendPropertyChanging
					Me._observations = value
					Me.SendPropertyChanged("observations")
				End If
			End Set
		End Property
		
		<Column(Storage:="_visible", DbType:="Bit NOT NULL")>  _
		Public Property visible() As Boolean
			Get
				Return Me._visible
			End Get
			Set
				If ((Me._visible = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._visible = value
					Me.SendPropertyChanged("visible")
				End If
			End Set
		End Property
		
		<Column(Storage:="_compteNat", DbType:="VarChar(13)")>  _
		Public Property compteNat() As String
			Get
				Return Me._compteNat
			End Get
			Set
				If (String.Equals(Me._compteNat, value) = false) Then
					Me.SendPropertyChanging
					Me._compteNat = value
					Me.SendPropertyChanged("compteNat")
				End If
			End Set
		End Property
		
		<Column(Storage:="_compteExport", DbType:="VarChar(13)")>  _
		Public Property compteExport() As String
			Get
				Return Me._compteExport
			End Get
			Set
				If (String.Equals(Me._compteExport, value) = false) Then
					Me.SendPropertyChanging
					Me._compteExport = value
					Me.SendPropertyChanged("compteExport")
				End If
			End Set
		End Property
		
		<Column(Storage:="_compteCE", DbType:="VarChar(13)")>  _
		Public Property compteCE() As String
			Get
				Return Me._compteCE
			End Get
			Set
				If (String.Equals(Me._compteCE, value) = false) Then
					Me.SendPropertyChanging
					Me._compteCE = value
					Me.SendPropertyChanged("compteCE")
				End If
			End Set
		End Property
		
		<Column(Storage:="_compteFRExo", DbType:="VarChar(13)")>  _
		Public Property compteFRExo() As String
			Get
				Return Me._compteFRExo
			End Get
			Set
				If (String.Equals(Me._compteFRExo, value) = false) Then
					Me.SendPropertyChanging
					Me._compteFRExo = value
					Me.SendPropertyChanged("compteFRExo")
				End If
			End Set
		End Property
		
		<Column(Storage:="_poids", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property poids() As Decimal
			Get
				Return Me._poids
			End Get
			Set
				If ((Me._poids = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._poids = value
					Me.SendPropertyChanged("poids")
				End If
			End Set
		End Property
		
		<Column(Storage:="_volume", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property volume() As Decimal
			Get
				Return Me._volume
			End Get
			Set
				If ((Me._volume = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._volume = value
					Me.SendPropertyChanged("volume")
				End If
			End Set
		End Property
		
		<Column(Storage:="_PA", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property PA() As Decimal
			Get
				Return Me._PA
			End Get
			Set
				If ((Me._PA = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._PA = value
					Me.SendPropertyChanged("PA")
				End If
			End Set
		End Property
		
		<Column(Storage:="_PV", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property PV() As Decimal
			Get
				Return Me._PV
			End Get
			Set
				If ((Me._PV = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._PV = value
					Me.SendPropertyChanged("PV")
				End If
			End Set
		End Property
		
		<Column(Storage:="_unite", DbType:="SmallInt")>  _
		Public Property unite() As System.Nullable(Of Short)
			Get
				Return Me._unite
			End Get
			Set
				If (Me._unite.Equals(value) = false) Then
					Me.SendPropertyChanging
					Me._unite = value
					Me.SendPropertyChanged("unite")
				End If
			End Set
		End Property
		
		<Column(Storage:="_qttMat", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property qttMat() As Decimal
			Get
				Return Me._qttMat
			End Get
			Set
				If ((Me._qttMat = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._qttMat = value
					Me.SendPropertyChanged("qttMat")
				End If
			End Set
		End Property
		
		<Column(Storage:="_reference", DbType:="VarChar(255)")>  _
		Public Property reference() As String
			Get
				Return Me._reference
			End Get
			Set
				If (String.Equals(Me._reference, value) = false) Then
					Me.SendPropertyChanging
					Me._reference = value
					Me.SendPropertyChanged("reference")
				End If
			End Set
		End Property
		
		<Association(Name:="Model_Article", Storage:="_Articles", ThisKey:="id", OtherKey:="idMod")>  _
		Public Property Articles() As EntitySet(Of Article)
			Get
				Return Me._Articles
			End Get
			Set
				Me._Articles.Assign(value)
			End Set
		End Property
		
		<Association(Name:="Model_Mod_Crit", Storage:="_Mod_Crits", ThisKey:="id", OtherKey:="idMod")>  _
		Public Property Mod_Crits() As EntitySet(Of Mod_Crit)
			Get
				Return Me._Mod_Crits
			End Get
			Set
				Me._Mod_Crits.Assign(value)
			End Set
		End Property
		
		<Association(Name:="FournMag_Model", Storage:="_FournMag", ThisKey:="idFourn", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property FournMag() As FournMag
			Get
				Return Me._FournMag.Entity
			End Get
			Set
				Dim previousValue As FournMag = Me._FournMag.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._FournMag.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._FournMag.Entity = Nothing
						previousValue.Models.Remove(Me)
					End If
					Me._FournMag.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.Models.Add(Me)
						Me._idFourn = value.id
					Else
						Me._idFourn = CType(Nothing,Integer)
					End If
					Me.SendPropertyChanged("FournMag")
				End If
			End Set
		End Property
		
		Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
		
		Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
		
		Protected Overridable Sub SendPropertyChanging()
			If ((Me.PropertyChangingEvent Is Nothing)  _
						= false) Then
				RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
			End If
		End Sub
		
		Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
			If ((Me.PropertyChangedEvent Is Nothing)  _
						= false) Then
				RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
			End If
		End Sub
		
		Private Sub attach_Articles(ByVal entity As Article)
			Me.SendPropertyChanging
			entity.Model = Me
		End Sub
		
		Private Sub detach_Articles(ByVal entity As Article)
			Me.SendPropertyChanging
			entity.Model = Nothing
		End Sub
		
		Private Sub attach_Mod_Crits(ByVal entity As Mod_Crit)
			Me.SendPropertyChanging
			entity.Model = Me
		End Sub
		
		Private Sub detach_Mod_Crits(ByVal entity As Mod_Crit)
			Me.SendPropertyChanging
			entity.Model = Nothing
		End Sub
	End Class
	
	<Table(Name:="dbo.OBBEREX_BonMairie")>  _
	Public Class OBBEREX_BonMairie
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _Id As Integer
		
		Private _idAvoir As Integer
		
		Private _montantInitial As Decimal
		
		Private _numero As String
		
		Private _nomMairie As String
		
		Private _adrMairie As String
		
		Private _telMairie As String
		
		Private _nomClient As String
		
		Private _telClient As String
		
		Private _contactMairie As String
		
		Private _montantRestant As Decimal
		
		Private _dateSaisie As Date
		
		Private _idAvoir2 As System.Nullable(Of Integer)
		
		Private _AvAc As EntityRef(Of AvAc)
		
		Private _AvAc1 As EntityRef(Of AvAc)
		
		Public Sub New()
			MyBase.New
			Me._AvAc = CType(Nothing,EntityRef(Of AvAc))
			Me._AvAc1 = CType(Nothing,EntityRef(Of AvAc))
		End Sub
		
		<Column(Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
		Public Property Id() As Integer
			Get
				Return Me._Id
			End Get
			Set
				If ((Me._Id = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._Id = value
					Me.SendPropertyChanged("Id")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idAvoir", DbType:="Int NOT NULL")>  _
		Public Property idAvoir() As Integer
			Get
				Return Me._idAvoir
			End Get
			Set
				If ((Me._idAvoir = value)  _
							= false) Then
					If (Me._AvAc.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idAvoir = value
					Me.SendPropertyChanged("idAvoir")
				End If
			End Set
		End Property
		
		<Column(Storage:="_montantInitial", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property montantInitial() As Decimal
			Get
				Return Me._montantInitial
			End Get
			Set
				If ((Me._montantInitial = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._montantInitial = value
					Me.SendPropertyChanged("montantInitial")
				End If
			End Set
		End Property
		
		<Column(Storage:="_numero", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property numero() As String
			Get
				Return Me._numero
			End Get
			Set
				If (String.Equals(Me._numero, value) = false) Then
					Me.SendPropertyChanging
					Me._numero = value
					Me.SendPropertyChanged("numero")
				End If
			End Set
		End Property
		
		<Column(Storage:="_nomMairie", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property nomMairie() As String
			Get
				Return Me._nomMairie
			End Get
			Set
				If (String.Equals(Me._nomMairie, value) = false) Then
					Me.SendPropertyChanging
					Me._nomMairie = value
					Me.SendPropertyChanged("nomMairie")
				End If
			End Set
		End Property
		
		<Column(Storage:="_adrMairie", DbType:="VarChar(255) NOT NULL", CanBeNull:=false)>  _
		Public Property adrMairie() As String
			Get
				Return Me._adrMairie
			End Get
			Set
				If (String.Equals(Me._adrMairie, value) = false) Then
					Me.SendPropertyChanging
					Me._adrMairie = value
					Me.SendPropertyChanged("adrMairie")
				End If
			End Set
		End Property
		
		<Column(Storage:="_telMairie", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property telMairie() As String
			Get
				Return Me._telMairie
			End Get
			Set
				If (String.Equals(Me._telMairie, value) = false) Then
					Me.SendPropertyChanging
					Me._telMairie = value
					Me.SendPropertyChanged("telMairie")
				End If
			End Set
		End Property
		
		<Column(Storage:="_nomClient", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property nomClient() As String
			Get
				Return Me._nomClient
			End Get
			Set
				If (String.Equals(Me._nomClient, value) = false) Then
					Me.SendPropertyChanging
					Me._nomClient = value
					Me.SendPropertyChanged("nomClient")
				End If
			End Set
		End Property
		
		<Column(Storage:="_telClient", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property telClient() As String
			Get
				Return Me._telClient
			End Get
			Set
				If (String.Equals(Me._telClient, value) = false) Then
					Me.SendPropertyChanging
					Me._telClient = value
					Me.SendPropertyChanged("telClient")
				End If
			End Set
		End Property
		
		<Column(Storage:="_contactMairie", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property contactMairie() As String
			Get
				Return Me._contactMairie
			End Get
			Set
				If (String.Equals(Me._contactMairie, value) = false) Then
					Me.SendPropertyChanging
					Me._contactMairie = value
					Me.SendPropertyChanged("contactMairie")
				End If
			End Set
		End Property
		
		<Column(Storage:="_montantRestant", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property montantRestant() As Decimal
			Get
				Return Me._montantRestant
			End Get
			Set
				If ((Me._montantRestant = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._montantRestant = value
					Me.SendPropertyChanged("montantRestant")
				End If
			End Set
		End Property
		
		<Column(Storage:="_dateSaisie", DbType:="SmallDateTime NOT NULL")>  _
		Public Property dateSaisie() As Date
			Get
				Return Me._dateSaisie
			End Get
			Set
				If ((Me._dateSaisie = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._dateSaisie = value
					Me.SendPropertyChanged("dateSaisie")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idAvoir2", DbType:="Int")>  _
		Public Property idAvoir2() As System.Nullable(Of Integer)
			Get
				Return Me._idAvoir2
			End Get
			Set
				If (Me._idAvoir2.Equals(value) = false) Then
					If (Me._AvAc1.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idAvoir2 = value
					Me.SendPropertyChanged("idAvoir2")
				End If
			End Set
		End Property
		
		<Association(Name:="AvAc_OBBEREX_BonMairie", Storage:="_AvAc", ThisKey:="idAvoir", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property AvAc() As AvAc
			Get
				Return Me._AvAc.Entity
			End Get
			Set
				Dim previousValue As AvAc = Me._AvAc.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._AvAc.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._AvAc.Entity = Nothing
						previousValue.OBBEREX_BonMairies.Remove(Me)
					End If
					Me._AvAc.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.OBBEREX_BonMairies.Add(Me)
						Me._idAvoir = value.id
					Else
						Me._idAvoir = CType(Nothing,Integer)
					End If
					Me.SendPropertyChanged("AvAc")
				End If
			End Set
		End Property
		
		<Association(Name:="AvAc_OBBEREX_BonMairie1", Storage:="_AvAc1", ThisKey:="idAvoir2", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property AvAc1() As AvAc
			Get
				Return Me._AvAc1.Entity
			End Get
			Set
				Dim previousValue As AvAc = Me._AvAc1.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._AvAc1.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._AvAc1.Entity = Nothing
						previousValue.OBBEREX_BonMairies1.Remove(Me)
					End If
					Me._AvAc1.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.OBBEREX_BonMairies1.Add(Me)
						Me._idAvoir2 = value.id
					Else
						Me._idAvoir2 = Nothing
					End If
					Me.SendPropertyChanged("AvAc1")
				End If
			End Set
		End Property
		
		Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
		
		Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
		
		Protected Overridable Sub SendPropertyChanging()
			If ((Me.PropertyChangingEvent Is Nothing)  _
						= false) Then
				RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
			End If
		End Sub
		
		Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
			If ((Me.PropertyChangedEvent Is Nothing)  _
						= false) Then
				RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
			End If
		End Sub
	End Class
	
End Namespace
