' Defines an Entity Framework ObjectContext over two entity types, categories and products, joined
' by one association in which a product has zero or one category and a category has many products.
' The context exposes each entity set as a cached ObjectSet and has helper methods that add new
' objects to a set; every constructor turns lazy loading on before calling the OnContextCreated
' hook. The entity classes keep scalar values in private fields and wrap each assignment in
' ReportPropertyChanging and ReportPropertyChanged, so the context's change tracking sees it.
' Navigation properties hold no fields of their own; they go through the RelationshipManager under
' the association name, so both ends read the same relationship.
Option Strict On
Option Explicit On

Imports System.Data.Entity.Core.EntityClient
Imports System.Data.Entity.Core.Objects
Imports System.Data.Entity.Core.Objects.DataClasses

<Assembly: EdmSchemaAttribute()>
<Assembly: EdmRelationshipAttribute("NORTHWNDModel", "FK_Products_Categories", "Categories", Global.System.Data.Entity.Core.Metadata.Edm.RelationshipMultiplicity.ZeroOrOne, GetType(Categories), "Products", Global.System.Data.Entity.Core.Metadata.Edm.RelationshipMultiplicity.Many, GetType(Products), True)>

Public Partial Class NORTHWNDEntities
    Inherits ObjectContext
    #Region "Construtores"
    
    ''' <summary>
    ''' All three constructors name the entity container "NORTHWNDEntities" and differ only in how
    ''' the connection is obtained: a named connection string from configuration, an explicit
    ''' connection string, or an existing EntityConnection.
    ''' </summary>
    Public Sub New()
        MyBase.New("name=NORTHWNDEntities", "NORTHWNDEntities")
    	' Lazy loading is enabled in every constructor, so navigation properties such as
    	' Categories.Products load on first access unless a caller turns it off afterwards, as
    	' Form1's second and third handlers do. OnContextCreated runs after this, so an
    	' implementation of it can also change the setting.
    	Me.ContextOptions.LazyLoadingEnabled = true
        OnContextCreated()
    End Sub
    
    Public Sub New(ByVal connectionString As String)
        ' The string goes straight to ObjectContext, so it must be an entity connection string
        ' that carries model metadata, not a plain database connection string.
        MyBase.New(connectionString, "NORTHWNDEntities")
    	Me.ContextOptions.LazyLoadingEnabled = true
        OnContextCreated()
    End Sub
    
    Public Sub New(ByVal connection As EntityConnection)
        MyBase.New(connection, "NORTHWNDEntities")
    	Me.ContextOptions.LazyLoadingEnabled = true
        OnContextCreated()
    End Sub
    
    #End Region


    Partial Private Sub OnContextCreated()
    End Sub
    
    
    ''' <summary>
    ''' Cached set; stays Nothing until the Categories property is first read.
    ''' </summary>
    Private _Categories As ObjectSet(Of Categories)
    Public ReadOnly Property Categories() As ObjectSet(Of Categories)
        Get
            ' The ObjectSet is created on first read and reused afterwards, so every query through
            ' this property in one context shares one set bound to the "Categories" entity set
            ' name.
            If (Me._Categories Is Nothing) Then
                Me._Categories = MyBase.CreateObjectSet(Of Categories)("Categories")
            End If
            Return Me._Categories
        End Get
    End Property
    
    Private _Products As ObjectSet(Of Products)
    Public ReadOnly Property Products() As ObjectSet(Of Products)
        Get
            ' Uses the same create-once pattern as Categories, keyed on the "Products" entity set.
            If (Me._Products Is Nothing) Then
                Me._Products = MyBase.CreateObjectSet(Of Products)("Products")
            End If
            Return Me._Products
        End Get
    End Property
    
    Public Sub AddToCategories(ByVal categories As Categories)
        ' AddObject puts the entity into the Added state under the named set. Nothing reaches the
        ' database until SaveChanges is called on the context.
        MyBase.AddObject("Categories", categories)
    End Sub
    
    Public Sub AddToProducts(ByVal products As Products)
        MyBase.AddObject("Products", products)
    End Sub

End Class

<Global.System.Serializable(),  _
 Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=True),  _
 EdmEntityTypeAttribute(NamespaceName:="NORTHWNDModel", Name:="Categories")>  _
Partial Public Class Categories
    Inherits EntityObject
	
    #Region "Construtor primario"
    
    ''' <summary>
    ''' Sets only the key and the non-nullable name. Description and Picture stay Nothing, which
    ''' their IsNullable=true mappings allow.
    ''' </summary>
    Public Shared Function CreateCategories(ByVal categoryID As Integer, ByVal categoryName As String) As Categories
        Dim category As New Categories()
        category.CategoryID = categoryID
        category.CategoryName = categoryName
        Return category
    End Function

    #End Region

    #Region "Propriedades Primitivas"
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false)>  _
    Public Property CategoryID() As Integer
        Get
            Return Me._CategoryID
        End Get
        Set
            ' The key setter skips reporting when the value is unchanged, so reassigning the same
            ' ID raises no change events.
            If (Me._CategoryID <> value) Then
                Me.ReportPropertyChanging("CategoryID")
                Me._CategoryID = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("CategoryID")
            End If
        End Set
    End Property
    Private _CategoryID As Integer
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false)>  _
    Public Property CategoryName() As String
        Get
            Return Me._CategoryName
        End Get
        Set
            ' Non-key setters have no equality check, so every assignment, even of the same value,
            ' is reported to change tracking.
            Me.ReportPropertyChanging("CategoryName")
            ' Passing false marks the name as non-nullable, so SetValidValue rejects Nothing after
            ' ReportPropertyChanging has already run.
            Me._CategoryName = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("CategoryName")
        End Set
    End Property
    Private _CategoryName As String
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            Me.ReportPropertyChanging("Description")
            Me._Description = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("Description")
        End Set
    End Property
    Private _Description As String
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property Picture() As Byte()
        Get
            Return StructuralObject.GetValidValue(Me._Picture)
        End Get
        Set
            Me.ReportPropertyChanging("Picture")
            Me._Picture = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("Picture")
        End Set
    End Property
    Private _Picture() As Byte

    #End Region

    #Region "Propriedades de Navegação"
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute(),  _
     Global.System.Xml.Serialization.SoapIgnoreAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute(),  _
     EdmRelationshipNavigationPropertyAttribute("NORTHWNDModel", "FK_Products_Categories", "Products")>  _
    Public Property Products() As  EntityCollection(Of Products)
        Get
            ' Returns the collection the RelationshipManager keeps for the Products end of
            ' FK_Products_Categories. Whether it holds rows depends on how they were loaded:
            ' lazily on first access, by Include in the query, or not at all, as Form1's three
            ' handlers show.
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of Products)("NORTHWNDModel.FK_Products_Categories", "Products")
        End Get
        Set
            ' A Nothing value is ignored, so this setter can only install a collection and can
            ' never clear the relationship.
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of Products)("NORTHWNDModel.FK_Products_Categories", "Products", value)
            End If
        End Set
    End Property

    #End Region

End Class

<Global.System.Serializable(),  _
 EdmEntityTypeAttribute(NamespaceName:="NORTHWNDModel", Name:="Products"),  _
 Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=True)>  _
Partial Public Class Products
    Inherits EntityObject
	
    #Region "Construtor primario"
    
    ''' <summary>
    ''' Supplies the key plus the two non-nullable fields, ProductName and Discontinued. Every other
    ''' scalar starts as Nothing, including CategoryID, so a product created here has no category.
    ''' </summary>
    Public Shared Function CreateProducts(ByVal productID As Integer, ByVal productName As String, ByVal discontinued As Boolean) As Products
        Dim product As New Products()
        product.ProductID = productID
        product.ProductName = productName
        product.Discontinued = discontinued
        Return product
    End Function

    #End Region

    #Region "Propriedades Primitivas"
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false)>  _
    Public Property ProductID() As Integer
        Get
            Return Me._ProductID
        End Get
        Set
            ' Uses the same unchanged-value guard as Categories.CategoryID; the key setters are
            ' the only ones that have it.
            If (Me._ProductID <> value) Then
                Me.ReportPropertyChanging("ProductID")
                Me._ProductID = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ProductID")
            End If
        End Set
    End Property
    Private _ProductID As Integer
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false)>  _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set
            Me.ReportPropertyChanging("ProductName")
            Me._ProductName = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("ProductName")
        End Set
    End Property
    Private _ProductName As String
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property SupplierID() As  Global.System.Nullable(Of Integer)
        Get
            Return Me._SupplierID
        End Get
        Set
            Me.ReportPropertyChanging("SupplierID")
            Me._SupplierID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("SupplierID")
        End Set
    End Property
    Private _SupplierID As  Global.System.Nullable(Of Integer)
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property CategoryID() As  Global.System.Nullable(Of Integer)
        Get
            Return Me._CategoryID
        End Get
        Set
            Me.ReportPropertyChanging("CategoryID")
            Me._CategoryID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("CategoryID")
        End Set
    End Property
    ''' <summary>
    ''' Nullable foreign-key value for FK_Products_Categories, whose assembly attribute passes True
    ''' for a foreign-key association. Nothing means the product has no category, matching the
    ''' ZeroOrOne multiplicity.
    ''' </summary>
    Private _CategoryID As  Global.System.Nullable(Of Integer)
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property QuantityPerUnit() As String
        Get
            Return Me._QuantityPerUnit
        End Get
        Set
            Me.ReportPropertyChanging("QuantityPerUnit")
            Me._QuantityPerUnit = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("QuantityPerUnit")
        End Set
    End Property
    Private _QuantityPerUnit As String
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property UnitPrice() As  Global.System.Nullable(Of Decimal)
        Get
            Return Me._UnitPrice
        End Get
        Set
            Me.ReportPropertyChanging("UnitPrice")
            ' Nullable(Of Decimal) keeps a missing price as Nothing rather than zero.
            Me._UnitPrice = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("UnitPrice")
        End Set
    End Property
    Private _UnitPrice As  Global.System.Nullable(Of Decimal)
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property UnitsInStock() As  Global.System.Nullable(Of Short)
        Get
            Return Me._UnitsInStock
        End Get
        Set
            Me.ReportPropertyChanging("UnitsInStock")
            Me._UnitsInStock = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("UnitsInStock")
        End Set
    End Property
    Private _UnitsInStock As  Global.System.Nullable(Of Short)
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property UnitsOnOrder() As  Global.System.Nullable(Of Short)
        Get
            Return Me._UnitsOnOrder
        End Get
        Set
            Me.ReportPropertyChanging("UnitsOnOrder")
            Me._UnitsOnOrder = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("UnitsOnOrder")
        End Set
    End Property
    Private _UnitsOnOrder As  Global.System.Nullable(Of Short)
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true)>  _
    Public Property ReorderLevel() As  Global.System.Nullable(Of Short)
        Get
            Return Me._ReorderLevel
        End Get
        Set
            Me.ReportPropertyChanging("ReorderLevel")
            Me._ReorderLevel = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ReorderLevel")
        End Set
    End Property
    Private _ReorderLevel As  Global.System.Nullable(Of Short)
    
    <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false)>  _
    Public Property Discontinued() As Boolean
        Get
            Return Me._Discontinued
        End Get
        Set
            Me.ReportPropertyChanging("Discontinued")
            ' Discontinued is a non-nullable Boolean, so it defaults to False when an instance is
            ' built without CreateProducts.
            Me._Discontinued = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Discontinued")
        End Set
    End Property
    Private _Discontinued As Boolean

    #End Region

    #Region "Propriedades de Navegação"
    
    <Global.System.Runtime.Serialization.DataMemberAttribute(),  _
     Global.System.Xml.Serialization.SoapIgnoreAttribute(),  _
     Global.System.Xml.Serialization.XmlIgnoreAttribute(),  _
     EdmRelationshipNavigationPropertyAttribute("NORTHWNDModel", "FK_Products_Categories", "Categories")>  _
    Public Property Categories() As Categories
        Get
            ' Reads the single related category through the same association that
            ' Categories.Products uses. The result is Nothing if the product has no category, or
            ' if the reference is not loaded and lazy loading is off.
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Categories)("NORTHWNDModel.FK_Products_Categories", "Categories").Value
        End Get
        Set
            ' Assigning here changes the relationship in the RelationshipManager. For entities
            ' tracked by the same context, this also updates the other end's Products collection.
            CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Categories)("NORTHWNDModel.FK_Products_Categories", "Categories").Value = value
        End Set
    End Property
    
    <Global.System.Runtime.Serialization.DataMemberAttribute(),  _
     Global.System.ComponentModel.Browsable(false)>  _
    Public Property CategoriesReference() As EntityReference(Of Categories)
        Get
            ' Exposes the EntityReference itself, so callers can check or trigger loading of the
            ' category explicitly, for example when lazy loading has been switched off.
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Categories)("NORTHWNDModel.FK_Products_Categories", "Categories")
        End Get
        Set
            ' As with Categories.Products, a Nothing value is ignored.
            If (Not (value) Is Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of Categories)("NORTHWNDModel.FK_Products_Categories", "Categories", value)
            End If
        End Set
    End Property

    #End Region

End Class
