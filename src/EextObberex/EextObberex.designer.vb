Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.DatabaseAttribute(Name:="Obberex")>  _
Partial Public Class dcObberexDataContext
	Inherits System.Data.Linq.DataContext
	
	Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New AttributeMappingSource()
	
	Public Sub New(ByVal connection As String)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public ReadOnly Property Models() As System.Data.Linq.Table(Of EextObberex.Model)
		Get
			Return Me.GetTable(Of EextObberex.Model)
		End Get
	End Property
	
	Public ReadOnly Property Articles() As System.Data.Linq.Table(Of EextObberex.Article)
		Get
			Return Me.GetTable(Of EextObberex.Article)
		End Get
	End Property
	
	Public ReadOnly Property Mod_Crits() As System.Data.Linq.Table(Of EextObberex.Mod_Crit)
		Get
			Return Me.GetTable(Of EextObberex.Mod_Crit)
		End Get
	End Property
	
	Public ReadOnly Property Criteres() As System.Data.Linq.Table(Of EextObberex.Critere)
		Get
			Return Me.GetTable(Of EextObberex.Critere)
		End Get
	End Property
	
	Public ReadOnly Property Categories() As System.Data.Linq.Table(Of EextObberex.Categorie)
		Get
			Return Me.GetTable(Of EextObberex.Categorie)
		End Get
	End Property
	
	Public ReadOnly Property SousCategories() As System.Data.Linq.Table(Of EextObberex.SousCategorie)
		Get
			Return Me.GetTable(Of EextObberex.SousCategorie)
		End Get
	End Property
	
	Public ReadOnly Property couleurs() As System.Data.Linq.Table(Of EextObberex.couleur)
		Get
			Return Me.GetTable(Of EextObberex.couleur)
		End Get
	End Property
	
	Public ReadOnly Property Cat_Gris() As System.Data.Linq.Table(Of EextObberex.Cat_Gri)
		Get
			Return Me.GetTable(Of EextObberex.Cat_Gri)
		End Get
	End Property
	
	Public ReadOnly Property Gri_Tails() As System.Data.Linq.Table(Of EextObberex.Gri_Tail)
		Get
			Return Me.GetTable(Of EextObberex.Gri_Tail)
		End Get
	End Property
	
	Public ReadOnly Property Cat_Gams() As System.Data.Linq.Table(Of EextObberex.Cat_Gam)
		Get
			Return Me.GetTable(Of EextObberex.Cat_Gam)
		End Get
	End Property
	
	Public ReadOnly Property CouleursModeles() As System.Data.Linq.Table(Of EextObberex.CouleursModele)
		Get
			Return Me.GetTable(Of EextObberex.CouleursModele)
		End Get
	End Property
	
	Public ReadOnly Property StockMags() As System.Data.Linq.Table(Of EextObberex.StockMag)
		Get
			Return Me.GetTable(Of EextObberex.StockMag)
		End Get
	End Property
	
	Public ReadOnly Property LivraisonRetours() As System.Data.Linq.Table(Of EextObberex.LivraisonRetour)
		Get
			Return Me.GetTable(Of EextObberex.LivraisonRetour)
		End Get
	End Property
	
	Public ReadOnly Property Colis() As System.Data.Linq.Table(Of EextObberex.Coli)
		Get
			Return Me.GetTable(Of EextObberex.Coli)
		End Get
	End Property
	
	Public ReadOnly Property LigneLivrColis() As System.Data.Linq.Table(Of EextObberex.LigneLivrColi)
		Get
			Return Me.GetTable(Of EextObberex.LigneLivrColi)
		End Get
	End Property
	
	Public ReadOnly Property AvAc() As System.Data.Linq.Table(Of EextObberex.AvAc)
		Get
			Return Me.GetTable(Of EextObberex.AvAc)
		End Get
	End Property
	
	Public ReadOnly Property OBBEREX_BonMairies() As System.Data.Linq.Table(Of EextObberex.OBBEREX_BonMairie)
		Get
			Return Me.GetTable(Of EextObberex.OBBEREX_BonMairie)
		End Get
	End Property
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.CreateArticleBidon")>  _
	Public Function CreateArticleBidon(<Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="BigInt")> ByRef newId As System.Nullable(Of Long)) As Integer
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(System.Reflection.MethodInfo.GetCurrentMethod,System.Reflection.MethodInfo), newId)
		newId = CType(result.GetParameterValue(0),System.Nullable(Of Long))
		Return CType(result.ReturnValue,Integer)
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.AddCoul")>  _
	Public Function AddCoul(<Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Int")> ByVal idGam As System.Nullable(Of Integer), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="VarChar(50)")> ByVal nom As String, <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Int")> ByRef newId As System.Nullable(Of Integer)) As Integer
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(System.Reflection.MethodInfo.GetCurrentMethod,System.Reflection.MethodInfo), idGam, nom, newId)
		newId = CType(result.GetParameterValue(2),System.Nullable(Of Integer))
		Return CType(result.ReturnValue,Integer)
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.AddArticle")>  _
	Public Function AddArticle(<Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="BigInt")> ByVal idArtFourn As System.Nullable(Of Long), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Int")> ByVal idMod As System.Nullable(Of Integer), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Int")> ByVal idCoul As System.Nullable(Of Integer), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Int")> ByVal idTail As System.Nullable(Of Integer), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="VarChar(13)")> ByVal codeB_EAN As String, <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Decimal(19,2)")> ByVal prixAchat As System.Nullable(Of Decimal), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Decimal(19,2)")> ByVal prixVente As System.Nullable(Of Decimal), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Decimal(19,2)")> ByVal prixVenteMag As System.Nullable(Of Decimal), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="VarChar(50)")> ByVal etat As String, <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="Int")> ByVal idMag As System.Nullable(Of Integer), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="BigInt")> ByRef newId As System.Nullable(Of Long)) As Integer
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(System.Reflection.MethodInfo.GetCurrentMethod,System.Reflection.MethodInfo), idArtFourn, idMod, idCoul, idTail, codeB_EAN, prixAchat, prixVente, prixVenteMag, etat, idMag, newId)
		newId = CType(result.GetParameterValue(10),System.Nullable(Of Long))
		Return CType(result.ReturnValue,Integer)
	End Function
	
	<Global.System.Data.Linq.Mapping.FunctionAttribute(Name:="dbo.UpdateEAN")>  _
	Public Function UpdateEAN(<Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="BigInt")> ByVal idArt As System.Nullable(Of Long), <Global.System.Data.Linq.Mapping.ParameterAttribute(DbType:="VarChar(13)")> ByVal ean As String) As Integer
		Dim result As IExecuteResult = Me.ExecuteMethodCall(Me, CType(System.Reflection.MethodInfo.GetCurrentMethod,System.Reflection.MethodInfo), idArt, ean)
		Return CType(result.ReturnValue,Integer)
	End Function
End Class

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
	
	<Table(Name:="dbo.Article")>  _
	Public Class Article
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Long
		
		Private _idMod As Integer
		
		Private _idCoul As Integer
		
		Private _idTail As Integer
		
		Private _dernierPA As Decimal
		
		Private _Model As EntityRef(Of Model)
		
		Public Sub New()
			MyBase.New
			Me._Model = CType(Nothing,EntityRef(Of Model))
		End Sub
		
		<Column(Storage:="_id", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
		Public Property id() As Long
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
		
		<Column(Storage:="_idMod", DbType:="Int NOT NULL")>  _
		Public Property idMod() As Integer
			Get
				Return Me._idMod
			End Get
			Set
				If ((Me._idMod = value)  _
							= false) Then
					If (Me._Model.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idMod = value
					Me.SendPropertyChanged("idMod")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idCoul", DbType:="Int NOT NULL")>  _
		Public Property idCoul() As Integer
			Get
				Return Me._idCoul
			End Get
			Set
				If ((Me._idCoul = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idCoul = value
					Me.SendPropertyChanged("idCoul")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idTail", DbType:="Int NOT NULL")>  _
		Public Property idTail() As Integer
			Get
				Return Me._idTail
			End Get
			Set
				If ((Me._idTail = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idTail = value
					Me.SendPropertyChanged("idTail")
				End If
			End Set
		End Property
		
		<Column(Storage:="_dernierPA", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property dernierPA() As Decimal
			Get
				Return Me._dernierPA
			End Get
			Set
				If ((Me._dernierPA = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._dernierPA = value
					Me.SendPropertyChanged("dernierPA")
				End If
			End Set
		End Property
		
		<Association(Name:="Model_Article", Storage:="_Model", ThisKey:="idMod", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property Model() As Model
			Get
				Return Me._Model.Entity
			End Get
			Set
				Dim previousValue As Model = Me._Model.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._Model.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._Model.Entity = Nothing
						previousValue.Articles.Remove(Me)
					End If
					Me._Model.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.Articles.Add(Me)
						Me._idMod = value.id
					Else
						Me._idMod = CType(Nothing,Integer)
					End If
					Me.SendPropertyChanged("Model")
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
	
	<Table(Name:="dbo.Mod_Crit")>  _
	Public Class Mod_Crit
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _idMod As Integer
		
		Private _idCrit As Integer
		
		Private _Model As EntityRef(Of Model)
		
		Public Sub New()
			MyBase.New
			Me._Model = CType(Nothing,EntityRef(Of Model))
		End Sub
		
		<Column(Storage:="_idMod", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idMod() As Integer
			Get
				Return Me._idMod
			End Get
			Set
				If ((Me._idMod = value)  _
							= false) Then
					If (Me._Model.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idMod = value
					Me.SendPropertyChanged("idMod")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idCrit", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idCrit() As Integer
			Get
				Return Me._idCrit
			End Get
			Set
				If ((Me._idCrit = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idCrit = value
					Me.SendPropertyChanged("idCrit")
				End If
			End Set
		End Property
		
		<Association(Name:="Model_Mod_Crit", Storage:="_Model", ThisKey:="idMod", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property Model() As Model
			Get
				Return Me._Model.Entity
			End Get
			Set
				Dim previousValue As Model = Me._Model.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._Model.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._Model.Entity = Nothing
						previousValue.Mod_Crits.Remove(Me)
					End If
					Me._Model.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.Mod_Crits.Add(Me)
						Me._idMod = value.id
					Else
						Me._idMod = CType(Nothing,Integer)
					End If
					Me.SendPropertyChanged("Model")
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
	
	<Table(Name:="dbo.FournMag")>  _
	Public Class FournMag
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _Models As EntitySet(Of Model)
		
		Public Sub New()
			MyBase.New
			Me._Models = New EntitySet(Of Model)(AddressOf Me.attach_Models, AddressOf Me.detach_Models)
		End Sub
		
		<Column(Storage:="_id", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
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
		
		<Association(Name:="FournMag_Model", Storage:="_Models", ThisKey:="id", OtherKey:="idFourn")>  _
		Public Property Models() As EntitySet(Of Model)
			Get
				Return Me._Models
			End Get
			Set
				Me._Models.Assign(value)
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
		
		Private Sub attach_Models(ByVal entity As Model)
			Me.SendPropertyChanging
			entity.FournMag = Me
		End Sub
		
		Private Sub detach_Models(ByVal entity As Model)
			Me.SendPropertyChanging
			entity.FournMag = Nothing
		End Sub
	End Class
	
	<Table(Name:="dbo.AvAc")>  _
	Public Class AvAc
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _idMag As Integer
		
		Private _montant As Decimal
		
		Private _client As String
		
		Private _dateAvAc As Date
		
		Private _idTicket As Integer
		
		Private _idArt As Long
		
		Private _obs As String
		
		Private _OBBEREX_BonMairies As EntitySet(Of OBBEREX_BonMairie)
		
		Private _OBBEREX_BonMairies1 As EntitySet(Of OBBEREX_BonMairie)
		
		Public Sub New()
			MyBase.New
			Me._OBBEREX_BonMairies = New EntitySet(Of OBBEREX_BonMairie)(AddressOf Me.attach_OBBEREX_BonMairies, AddressOf Me.detach_OBBEREX_BonMairies)
			Me._OBBEREX_BonMairies1 = New EntitySet(Of OBBEREX_BonMairie)(AddressOf Me.attach_OBBEREX_BonMairies1, AddressOf Me.detach_OBBEREX_BonMairies1)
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
		
		<Column(Storage:="_idMag", DbType:="Int NOT NULL")>  _
		Public Property idMag() As Integer
			Get
				Return Me._idMag
			End Get
			Set
				If ((Me._idMag = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idMag = value
					Me.SendPropertyChanged("idMag")
				End If
			End Set
		End Property
		
		<Column(Storage:="_montant", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property montant() As Decimal
			Get
				Return Me._montant
			End Get
			Set
				If ((Me._montant = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._montant = value
					Me.SendPropertyChanged("montant")
				End If
			End Set
		End Property
		
		<Column(Storage:="_client", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property client() As String
			Get
				Return Me._client
			End Get
			Set
				If (String.Equals(Me._client, value) = false) Then
					Me.SendPropertyChanging
					Me._client = value
					Me.SendPropertyChanged("client")
				End If
			End Set
		End Property
		
		<Column(Storage:="_dateAvAc", DbType:="DateTime NOT NULL")>  _
		Public Property dateAvAc() As Date
			Get
				Return Me._dateAvAc
			End Get
			Set
				If ((Me._dateAvAc = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._dateAvAc = value
					Me.SendPropertyChanged("dateAvAc")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idTicket", DbType:="Int NOT NULL")>  _
		Public Property idTicket() As Integer
			Get
				Return Me._idTicket
			End Get
			Set
				If ((Me._idTicket = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idTicket = value
					Me.SendPropertyChanged("idTicket")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idArt", DbType:="BigInt NOT NULL")>  _
		Public Property idArt() As Long
			Get
				Return Me._idArt
			End Get
			Set
				If ((Me._idArt = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idArt = value
					Me.SendPropertyChanged("idArt")
				End If
			End Set
		End Property
		
		<Column(Storage:="_obs", DbType:="VarChar(MAX)")>  _
		Public Property obs() As String
			Get
				Return Me._obs
			End Get
			Set
				If (String.Equals(Me._obs, value) = false) Then
					Me.SendPropertyChanging
					Me._obs = value
					Me.SendPropertyChanged("obs")
				End If
			End Set
		End Property
		
		<Association(Name:="AvAc_OBBEREX_BonMairie", Storage:="_OBBEREX_BonMairies", ThisKey:="id", OtherKey:="idAvoir")>  _
		Public Property OBBEREX_BonMairies() As EntitySet(Of OBBEREX_BonMairie)
			Get
				Return Me._OBBEREX_BonMairies
			End Get
			Set
				Me._OBBEREX_BonMairies.Assign(value)
			End Set
		End Property
		
		<Association(Name:="AvAc_OBBEREX_BonMairie1", Storage:="_OBBEREX_BonMairies1", ThisKey:="id", OtherKey:="idAvoir2")>  _
		Public Property OBBEREX_BonMairies1() As EntitySet(Of OBBEREX_BonMairie)
			Get
				Return Me._OBBEREX_BonMairies1
			End Get
			Set
				Me._OBBEREX_BonMairies1.Assign(value)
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
		
		Private Sub attach_OBBEREX_BonMairies(ByVal entity As OBBEREX_BonMairie)
			Me.SendPropertyChanging
			entity.AvAc = Me
		End Sub
		
		Private Sub detach_OBBEREX_BonMairies(ByVal entity As OBBEREX_BonMairie)
			Me.SendPropertyChanging
			entity.AvAc = Nothing
		End Sub
		
		Private Sub attach_OBBEREX_BonMairies1(ByVal entity As OBBEREX_BonMairie)
			Me.SendPropertyChanging
			entity.AvAc1 = Me
		End Sub
		
		Private Sub detach_OBBEREX_BonMairies1(ByVal entity As OBBEREX_BonMairie)
			Me.SendPropertyChanging
			entity.AvAc1 = Nothing
		End Sub
	End Class
	
	<Table(Name:="dbo.Critere")>  _
	Public Class Critere
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _nom As String
		
		Public Sub New()
			MyBase.New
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
	
	<Table(Name:="dbo.Categorie")>  _
	Public Class Categorie
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _nom As String
		
		Public Sub New()
			MyBase.New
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
	
	<Table(Name:="dbo.SousCategorie")>  _
	Public Class SousCategorie
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _idCat As Integer
		
		Private _nom As String
		
		Public Sub New()
			MyBase.New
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
		
		<Column(Storage:="_idCat", DbType:="Int NOT NULL")>  _
		Public Property idCat() As Integer
			Get
				Return Me._idCat
			End Get
			Set
				If ((Me._idCat = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idCat = value
					Me.SendPropertyChanged("idCat")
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
	
	<Table(Name:="dbo.couleur")>  _
	Public Class couleur
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _nom As String
		
		Public Sub New()
			MyBase.New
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
	
	<Table(Name:="dbo.Cat_Gri")>  _
	Public Class Cat_Gri
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _idCat As Integer
		
		Private _idGri As Integer
		
		Public Sub New()
			MyBase.New
		End Sub
		
		<Column(Storage:="_idCat", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idCat() As Integer
			Get
				Return Me._idCat
			End Get
			Set
				If ((Me._idCat = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idCat = value
					Me.SendPropertyChanged("idCat")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idGri", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idGri() As Integer
			Get
				Return Me._idGri
			End Get
			Set
				If ((Me._idGri = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idGri = value
					Me.SendPropertyChanged("idGri")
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
	
	<Table(Name:="dbo.Gri_Tail")>  _
	Public Class Gri_Tail
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _idGri As Integer
		
		Private _idTail As Integer
		
		Public Sub New()
			MyBase.New
		End Sub
		
		<Column(Storage:="_idGri", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idGri() As Integer
			Get
				Return Me._idGri
			End Get
			Set
				If ((Me._idGri = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idGri = value
					Me.SendPropertyChanged("idGri")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idTail", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idTail() As Integer
			Get
				Return Me._idTail
			End Get
			Set
				If ((Me._idTail = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idTail = value
					Me.SendPropertyChanged("idTail")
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
	
	<Table(Name:="dbo.Cat_Gam")>  _
	Public Class Cat_Gam
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _idCat As Integer
		
		Private _idGam As Integer
		
		Public Sub New()
			MyBase.New
		End Sub
		
		<Column(Storage:="_idCat", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idCat() As Integer
			Get
				Return Me._idCat
			End Get
			Set
				If ((Me._idCat = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idCat = value
					Me.SendPropertyChanged("idCat")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idGam", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idGam() As Integer
			Get
				Return Me._idGam
			End Get
			Set
				If ((Me._idGam = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idGam = value
					Me.SendPropertyChanged("idGam")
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
	
	<Table(Name:="dbo.CouleursModeles")>  _
	Public Class CouleursModele
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _idMod As Integer
		
		Private _idCoul As Integer
		
		Private _couleur As String
		
		Public Sub New()
			MyBase.New
		End Sub
		
		<Column(Storage:="_idMod", DbType:="Int NOT NULL")>  _
		Public Property idMod() As Integer
			Get
				Return Me._idMod
			End Get
			Set
				If ((Me._idMod = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idMod = value
					Me.SendPropertyChanged("idMod")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idCoul", DbType:="Int NOT NULL")>  _
		Public Property idCoul() As Integer
			Get
				Return Me._idCoul
			End Get
			Set
				If ((Me._idCoul = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idCoul = value
					Me.SendPropertyChanged("idCoul")
				End If
			End Set
		End Property
		
		<Column(Storage:="_couleur", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
		Public Property couleur() As String
			Get
				Return Me._couleur
			End Get
			Set
				If (String.Equals(Me._couleur, value) = false) Then
					Me.SendPropertyChanging
					Me._couleur = value
					Me.SendPropertyChanged("couleur")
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
	
	<Table(Name:="dbo.StockMag")>  _
	Public Class StockMag
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _idArt As Long
		
		Private _idMag As Integer
		
		Private _quantite As Decimal
		
		Private _prixVente As Decimal
		
		Public Sub New()
			MyBase.New
		End Sub
		
		<Column(Storage:="_idArt", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idArt() As Long
			Get
				Return Me._idArt
			End Get
			Set
				If ((Me._idArt = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idArt = value
					Me.SendPropertyChanged("idArt")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idMag", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
		Public Property idMag() As Integer
			Get
				Return Me._idMag
			End Get
			Set
				If ((Me._idMag = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idMag = value
					Me.SendPropertyChanged("idMag")
				End If
			End Set
		End Property
		
		<Column(Storage:="_quantite", DbType:="Decimal(19,3) NOT NULL")>  _
		Public Property quantite() As Decimal
			Get
				Return Me._quantite
			End Get
			Set
				If ((Me._quantite = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._quantite = value
					Me.SendPropertyChanged("quantite")
				End If
			End Set
		End Property
		
		<Column(Storage:="_prixVente", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property prixVente() As Decimal
			Get
				Return Me._prixVente
			End Get
			Set
				If ((Me._prixVente = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._prixVente = value
					Me.SendPropertyChanged("prixVente")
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
	
	<Table(Name:="dbo.LivraisonRetour")>  _
	Public Class LivraisonRetour
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _type As Integer
		
		Private _idMag As Integer
		
		Private _idFourn As Integer
		
		Private _numero As String
		
		Private _dateLivr As Date
		
		Private _obs As String
		
		Private _remise As Decimal
		
		Private _pointe As Byte
		
		Private _comRetro As Decimal
		
		Private _totAtypique As Decimal
		
		Private _LigneLivrs As EntitySet(Of LigneLivr)
		
		Public Sub New()
			MyBase.New
			Me._LigneLivrs = New EntitySet(Of LigneLivr)(AddressOf Me.attach_LigneLivrs, AddressOf Me.detach_LigneLivrs)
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
		
		<Column(Storage:="_type", DbType:="Int NOT NULL")>  _
		Public Property type() As Integer
			Get
				Return Me._type
			End Get
			Set
				If ((Me._type = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._type = value
					Me.SendPropertyChanged("type")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idMag", DbType:="Int NOT NULL")>  _
		Public Property idMag() As Integer
			Get
				Return Me._idMag
			End Get
			Set
				If ((Me._idMag = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idMag = value
					Me.SendPropertyChanged("idMag")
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
					Me.SendPropertyChanging
					Me._idFourn = value
					Me.SendPropertyChanged("idFourn")
				End If
			End Set
		End Property
		
		<Column(Storage:="_numero", DbType:="VarChar(20) NOT NULL", CanBeNull:=false)>  _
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
		
		<Column(Storage:="_dateLivr", DbType:="SmallDateTime NOT NULL")>  _
		Public Property dateLivr() As Date
			Get
				Return Me._dateLivr
			End Get
			Set
				If ((Me._dateLivr = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._dateLivr = value
					Me.SendPropertyChanged("dateLivr")
				End If
			End Set
		End Property
		
		<Column(Storage:="_obs", DbType:="VarChar(255)")>  _
		Public Property obs() As String
			Get
				Return Me._obs
			End Get
			Set
				If (String.Equals(Me._obs, value) = false) Then
					Me.SendPropertyChanging
					Me._obs = value
					Me.SendPropertyChanged("obs")
				End If
			End Set
		End Property
		
		<Column(Storage:="_remise", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property remise() As Decimal
			Get
				Return Me._remise
			End Get
			Set
				If ((Me._remise = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._remise = value
					Me.SendPropertyChanged("remise")
				End If
			End Set
		End Property
		
		<Column(Storage:="_pointe", DbType:="TinyInt NOT NULL")>  _
		Public Property pointe() As Byte
			Get
				Return Me._pointe
			End Get
			Set
				If ((Me._pointe = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._pointe = value
					Me.SendPropertyChanged("pointe")
				End If
			End Set
		End Property
		
		<Column(Storage:="_comRetro", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property comRetro() As Decimal
			Get
				Return Me._comRetro
			End Get
			Set
				If ((Me._comRetro = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._comRetro = value
					Me.SendPropertyChanged("comRetro")
				End If
			End Set
		End Property
		
		<Column(Storage:="_totAtypique", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property totAtypique() As Decimal
			Get
				Return Me._totAtypique
			End Get
			Set
				If ((Me._totAtypique = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._totAtypique = value
					Me.SendPropertyChanged("totAtypique")
				End If
			End Set
		End Property
		
		<Association(Name:="LivraisonRetour_LigneLivr", Storage:="_LigneLivrs", ThisKey:="id", OtherKey:="idLivr")>  _
		Public Property LigneLivrs() As EntitySet(Of LigneLivr)
			Get
				Return Me._LigneLivrs
			End Get
			Set
				Me._LigneLivrs.Assign(value)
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
		
		Private Sub attach_LigneLivrs(ByVal entity As LigneLivr)
			Me.SendPropertyChanging
			entity.LivraisonRetour = Me
		End Sub
		
		Private Sub detach_LigneLivrs(ByVal entity As LigneLivr)
			Me.SendPropertyChanging
			entity.LivraisonRetour = Nothing
		End Sub
	End Class
	
	<Table(Name:="dbo.LigneLivr")>  _
	Public Class LigneLivr
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _idLivr As Integer
		
		Private _idArt As Long
		
		Private _quantite As Decimal
		
		Private _prixAchat As Decimal
		
		Private _prixVente As Decimal
		
		Private _prixAchatExpediteur As Decimal
		
		Private _LivraisonRetour As EntityRef(Of LivraisonRetour)
		
		Public Sub New()
			MyBase.New
			Me._LivraisonRetour = CType(Nothing,EntityRef(Of LivraisonRetour))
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
		
		<Column(Storage:="_idLivr", DbType:="Int NOT NULL")>  _
		Public Property idLivr() As Integer
			Get
				Return Me._idLivr
			End Get
			Set
				If ((Me._idLivr = value)  _
							= false) Then
					If (Me._LivraisonRetour.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idLivr = value
					Me.SendPropertyChanged("idLivr")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idArt", DbType:="BigInt NOT NULL")>  _
		Public Property idArt() As Long
			Get
				Return Me._idArt
			End Get
			Set
				If ((Me._idArt = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idArt = value
					Me.SendPropertyChanged("idArt")
				End If
			End Set
		End Property
		
		<Column(Storage:="_quantite", DbType:="Decimal(19,3) NOT NULL")>  _
		Public Property quantite() As Decimal
			Get
				Return Me._quantite
			End Get
			Set
				If ((Me._quantite = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._quantite = value
					Me.SendPropertyChanged("quantite")
				End If
			End Set
		End Property
		
		<Column(Storage:="_prixAchat", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property prixAchat() As Decimal
			Get
				Return Me._prixAchat
			End Get
			Set
				If ((Me._prixAchat = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._prixAchat = value
					Me.SendPropertyChanged("prixAchat")
				End If
			End Set
		End Property
		
		<Column(Storage:="_prixVente", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property prixVente() As Decimal
			Get
				Return Me._prixVente
			End Get
			Set
				If ((Me._prixVente = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._prixVente = value
					Me.SendPropertyChanged("prixVente")
				End If
			End Set
		End Property
		
		<Column(Storage:="_prixAchatExpediteur", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property prixAchatExpediteur() As Decimal
			Get
				Return Me._prixAchatExpediteur
			End Get
			Set
				If ((Me._prixAchatExpediteur = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._prixAchatExpediteur = value
					Me.SendPropertyChanged("prixAchatExpediteur")
				End If
			End Set
		End Property
		
		<Association(Name:="LivraisonRetour_LigneLivr", Storage:="_LivraisonRetour", ThisKey:="idLivr", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property LivraisonRetour() As LivraisonRetour
			Get
				Return Me._LivraisonRetour.Entity
			End Get
			Set
				Dim previousValue As LivraisonRetour = Me._LivraisonRetour.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._LivraisonRetour.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._LivraisonRetour.Entity = Nothing
						previousValue.LigneLivrs.Remove(Me)
					End If
					Me._LivraisonRetour.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.LigneLivrs.Add(Me)
						Me._idLivr = value.id
					Else
						Me._idLivr = CType(Nothing,Integer)
					End If
					Me.SendPropertyChanged("LivraisonRetour")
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
	
	<Table(Name:="dbo.Colis")>  _
	Public Class Coli
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Long
		
		Private _nom As String
		
		Private _codeB_EAN As String
		
		Private _pv As Decimal
		
		Private _grille As String
		
		Private _colisage As String
		
		Private _qtt As Integer
		
		Private _ColisDetails As EntitySet(Of ColisDetail)
		
		Public Sub New()
			MyBase.New
			Me._ColisDetails = New EntitySet(Of ColisDetail)(AddressOf Me.attach_ColisDetails, AddressOf Me.detach_ColisDetails)
		End Sub
		
		<Column(Storage:="_id", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
		Public Property id() As Long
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
		
		<Column(Storage:="_nom", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
		
		<Column(Storage:="_codeB_EAN", DbType:="VarChar(13) NOT NULL", CanBeNull:=false)>  _
		Public Property codeB_EAN() As String
			Get
				Return Me._codeB_EAN
			End Get
			Set
				If (String.Equals(Me._codeB_EAN, value) = false) Then
					Me.SendPropertyChanging
					Me._codeB_EAN = value
					Me.SendPropertyChanged("codeB_EAN")
				End If
			End Set
		End Property
		
		<Column(Storage:="_pv", DbType:="Decimal(19,2) NOT NULL")>  _
		Public Property pv() As Decimal
			Get
				Return Me._pv
			End Get
			Set
				If ((Me._pv = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._pv = value
					Me.SendPropertyChanged("pv")
				End If
			End Set
		End Property
		
		<Column(Storage:="_grille", DbType:="VarChar(50)")>  _
		Public Property grille() As String
			Get
				Return Me._grille
			End Get
			Set
				If (String.Equals(Me._grille, value) = false) Then
					Me.SendPropertyChanging
					Me._grille = value
					Me.SendPropertyChanged("grille")
				End If
			End Set
		End Property
		
		<Column(Storage:="_colisage", DbType:="VarChar(50)")>  _
		Public Property colisage() As String
			Get
				Return Me._colisage
			End Get
			Set
				If (String.Equals(Me._colisage, value) = false) Then
					Me.SendPropertyChanging
					Me._colisage = value
					Me.SendPropertyChanged("colisage")
				End If
			End Set
		End Property
		
		<Column(Storage:="_qtt", DbType:="Int NOT NULL")>  _
		Public Property qtt() As Integer
			Get
				Return Me._qtt
			End Get
			Set
				If ((Me._qtt = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._qtt = value
					Me.SendPropertyChanged("qtt")
				End If
			End Set
		End Property
		
		<Association(Name:="Coli_ColisDetail", Storage:="_ColisDetails", ThisKey:="id", OtherKey:="idColis")>  _
		Public Property ColisDetails() As EntitySet(Of ColisDetail)
			Get
				Return Me._ColisDetails
			End Get
			Set
				Me._ColisDetails.Assign(value)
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
		
		Private Sub attach_ColisDetails(ByVal entity As ColisDetail)
			Me.SendPropertyChanging
			entity.Coli = Me
		End Sub
		
		Private Sub detach_ColisDetails(ByVal entity As ColisDetail)
			Me.SendPropertyChanging
			entity.Coli = Nothing
		End Sub
	End Class
	
	<Table(Name:="dbo.ColisDetail")>  _
	Public Class ColisDetail
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _idColis As Long
		
		Private _idArt As Long
		
		Private _qtt As Decimal
		
		Private _Coli As EntityRef(Of Coli)
		
		Public Sub New()
			MyBase.New
			Me._Coli = CType(Nothing,EntityRef(Of Coli))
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
		
		<Column(Storage:="_idColis", DbType:="BigInt NOT NULL")>  _
		Public Property idColis() As Long
			Get
				Return Me._idColis
			End Get
			Set
				If ((Me._idColis = value)  _
							= false) Then
					If (Me._Coli.HasLoadedOrAssignedValue = true) Then
						Throw New ForeignKeyReferenceAlreadyHasValueException
					End If
					Me.SendPropertyChanging
					Me._idColis = value
					Me.SendPropertyChanged("idColis")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idArt", DbType:="BigInt NOT NULL")>  _
		Public Property idArt() As Long
			Get
				Return Me._idArt
			End Get
			Set
				If ((Me._idArt = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idArt = value
					Me.SendPropertyChanged("idArt")
				End If
			End Set
		End Property
		
		<Column(Storage:="_qtt", DbType:="Decimal(19,3) NOT NULL")>  _
		Public Property qtt() As Decimal
			Get
				Return Me._qtt
			End Get
			Set
				If ((Me._qtt = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._qtt = value
					Me.SendPropertyChanged("qtt")
				End If
			End Set
		End Property
		
		<Association(Name:="Coli_ColisDetail", Storage:="_Coli", ThisKey:="idColis", OtherKey:="id", IsForeignKey:=true)>  _
		Public Property Coli() As Coli
			Get
				Return Me._Coli.Entity
			End Get
			Set
				Dim previousValue As Coli = Me._Coli.Entity
				If ((Object.Equals(previousValue, value) = false)  _
							OrElse (Me._Coli.HasLoadedOrAssignedValue = false)) Then
					Me.SendPropertyChanging
					If ((previousValue Is Nothing)  _
								= false) Then
						Me._Coli.Entity = Nothing
						previousValue.ColisDetails.Remove(Me)
					End If
					Me._Coli.Entity = value
					If ((value Is Nothing)  _
								= false) Then
						value.ColisDetails.Add(Me)
						Me._idColis = value.id
					Else
						Me._idColis = CType(Nothing,Long)
					End If
					Me.SendPropertyChanged("Coli")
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
	
	<Table(Name:="dbo.LigneLivrColis")>  _
	Public Class LigneLivrColi
		Implements INotifyPropertyChanging, INotifyPropertyChanged
		
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		
		Private _id As Integer
		
		Private _idLivr As Integer
		
		Private _idColis As Long
		
		Private _quantite As Integer
		
		Public Sub New()
			MyBase.New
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
		
		<Column(Storage:="_idLivr", DbType:="Int NOT NULL")>  _
		Public Property idLivr() As Integer
			Get
				Return Me._idLivr
			End Get
			Set
				If ((Me._idLivr = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idLivr = value
					Me.SendPropertyChanged("idLivr")
				End If
			End Set
		End Property
		
		<Column(Storage:="_idColis", DbType:="BigInt NOT NULL")>  _
		Public Property idColis() As Long
			Get
				Return Me._idColis
			End Get
			Set
				If ((Me._idColis = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._idColis = value
					Me.SendPropertyChanged("idColis")
				End If
			End Set
		End Property
		
		<Column(Storage:="_quantite", DbType:="Int NOT NULL")>  _
		Public Property quantite() As Integer
			Get
				Return Me._quantite
			End Get
			Set
				If ((Me._quantite = value)  _
							= false) Then
					Me.SendPropertyChanging
					Me._quantite = value
					Me.SendPropertyChanged("quantite")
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
