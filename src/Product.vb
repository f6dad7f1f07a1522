' Represents one product row as an Entity Framework entity, with each scalar column exposed as a
' property over a private backing field. Every setter wraps its assignment between
' ReportPropertyChanging and ReportPropertyChanged, so the change tracking inherited from
' EntityObject sees both the old and the new value. StructuralObject.SetValidValue sits between
' the two calls and enforces the nullability declared on each property. CreateProduct builds an
' instance by running the non-nullable columns through those same setters.
Imports System.Data.Entity.Core.Objects.DataClasses
Imports System.Runtime.Serialization

''' <summary>
''' IsReference:=True makes the data-contract serializer write shared Product instances once and
''' refer back to them, instead of duplicating them in an object graph.
''' </summary>
<Serializable()> _
<EdmEntityTypeAttribute(NamespaceName:="AdventureWorksModel", Name:="Product"), DataContractAttribute(IsReference:=True)> _
Public Class Product
    Inherits EntityObject
#Region "Factory Method"

    ''' <summary>
    ''' Create a new Product object.
    ''' </summary>
    Public Shared Function CreateProduct(productID As Integer, name As String, productNumber As String, makeFlag As Boolean, finishedGoodsFlag As Boolean, safetyStockLevel As Int16, reorderPoint As Int16, standardCost As [Decimal], listPrice As [Decimal], daysToManufacture As Integer, sellStartDate As DateTime, rowguid As Guid, modifiedDate As DateTime) As Product
        ' The instance starts detached, so the change notifications raised by the assignments
        ' below are not recorded against any context until the object is attached or added.
        Dim newProduct As New Product()
        ' Only columns declared IsNullable:=False are parameters; Color, Size, Weight, the unit
        ' codes, ProductLine, Class, Style, both foreign key IDs, SellEndDate and DiscontinuedDate
        ' stay Nothing on the returned object.
        newProduct.ProductID = productID
        ' Name and ProductNumber go through setters that pass False to SetValidValue, so a Nothing
        ' argument makes this factory throw instead of returning a half-filled product.
        newProduct.Name = name
        newProduct.ProductNumber = productNumber
        newProduct.MakeFlag = makeFlag
        newProduct.FinishedGoodsFlag = finishedGoodsFlag
        newProduct.SafetyStockLevel = safetyStockLevel
        newProduct.ReorderPoint = reorderPoint
        newProduct.StandardCost = standardCost
        newProduct.ListPrice = listPrice
        newProduct.DaysToManufacture = daysToManufacture
        newProduct.SellStartDate = sellStartDate
        ' The rowguid property keeps its lowercase name, so it is assigned from the parameter of
        ' the same spelling; VB resolves the member access through newProduct, not the local.
        newProduct.rowguid = rowguid
        newProduct.ModifiedDate = modifiedDate
        Return newProduct
    End Function

#End Region
#Region "Primitive Properties"

    ''' <summary>
    ''' EntityKeyProperty:=True marks this as the identity the object context uses to match this
    ''' instance to its stored row.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False), DataMemberAttribute()> _
    Public Property ProductID() As Integer
        Get
            Return Me._ProductID
        End Get
        Set
            ' Unlike every other setter here, the key setter skips the notifications when the
            ' value is unchanged, so reassigning the current ID raises no change at all.
            If Me._ProductID <> value Then
                Me.ReportPropertyChanging("ProductID")
                ' For a non-nullable Integer, SetValidValue has nothing to reject and stores the
                ' value as given.
                Me._ProductID = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("ProductID")
            End If
        End Set
    End Property
    Private _ProductID As Integer

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set
            ' Notifications fire even when the new value equals the old one, so assigning an
            ' identical name is still reported to the change tracker.
            Me.ReportPropertyChanging("Name")
            ' Passing False means Nothing is refused: SetValidValue throws after
            ' ReportPropertyChanging has already run, leaving _Name unchanged and
            ' ReportPropertyChanged never raised.
            Me._Name = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("Name")
        End Set
    End Property
    Private _Name As String

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property ProductNumber() As String
        Get
            Return Me._ProductNumber
        End Get
        Set
            Me.ReportPropertyChanging("ProductNumber")
            ' Same rule as Name: a product number of Nothing is rejected, while an empty string is
            ' accepted because only Nothing is checked.
            Me._ProductNumber = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("ProductNumber")
        End Set
    End Property
    Private _ProductNumber As String

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property MakeFlag() As Boolean
        Get
            Return Me._MakeFlag
        End Get
        Set
            Me.ReportPropertyChanging("MakeFlag")
            Me._MakeFlag = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("MakeFlag")
        End Set
    End Property
    Private _MakeFlag As Boolean

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property FinishedGoodsFlag() As Boolean
        Get
            Return Me._FinishedGoodsFlag
        End Get
        Set
            Me.ReportPropertyChanging("FinishedGoodsFlag")
            Me._FinishedGoodsFlag = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("FinishedGoodsFlag")
        End Set
    End Property
    Private _FinishedGoodsFlag As Boolean

    ''' <summary>
    ''' Declared nullable in the model, which is why the setter below passes True and Color may be
    ''' cleared to Nothing.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property Color() As String
        Get
            Return Me._Color
        End Get
        Set
            Me.ReportPropertyChanging("Color")
            ' With True, SetValidValue accepts Nothing, so setting Color to Nothing stores Nothing
            ' and raises both notifications normally.
            Me._Color = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("Color")
        End Set
    End Property
    Private _Color As String

    ''' <summary>
    ''' Int16 bounds this column to -32768 through 32767; a wider value must be narrowed by the
    ''' caller before assignment.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property SafetyStockLevel() As Int16
        Get
            Return Me._SafetyStockLevel
        End Get
        Set
            Me.ReportPropertyChanging("SafetyStockLevel")
            Me._SafetyStockLevel = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("SafetyStockLevel")
        End Set
    End Property
    Private _SafetyStockLevel As Int16

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property ReorderPoint() As Int16
        Get
            Return Me._ReorderPoint
        End Get
        Set
            Me.ReportPropertyChanging("ReorderPoint")
            Me._ReorderPoint = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ReorderPoint")
        End Set
    End Property
    Private _ReorderPoint As Int16

    ''' <summary>
    ''' Decimal keeps cost and price exact in base ten, so a value such as 0.10 adds without binary
    ''' rounding drift.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property StandardCost() As [Decimal]
        Get
            Return Me._StandardCost
        End Get
        Set
            Me.ReportPropertyChanging("StandardCost")
            Me._StandardCost = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("StandardCost")
        End Set
    End Property
    Private _StandardCost As [Decimal]

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property ListPrice() As [Decimal]
        Get
            Return Me._ListPrice
        End Get
        Set
            Me.ReportPropertyChanging("ListPrice")
            Me._ListPrice = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ListPrice")
        End Set
    End Property
    Private _ListPrice As [Decimal]

    ''' <summary>
    ''' Size, SizeUnitMeasureCode, WeightUnitMeasureCode, ProductLine, Class and Style all follow
    ''' the Color pattern: nullable strings that pass True to SetValidValue.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property Size() As String
        Get
            Return Me._Size
        End Get
        Set
            Me.ReportPropertyChanging("Size")
            Me._Size = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("Size")
        End Set
    End Property
    Private _Size As String

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property SizeUnitMeasureCode() As String
        Get
            Return Me._SizeUnitMeasureCode
        End Get
        Set
            Me.ReportPropertyChanging("SizeUnitMeasureCode")
            Me._SizeUnitMeasureCode = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("SizeUnitMeasureCode")
        End Set
    End Property
    Private _SizeUnitMeasureCode As String

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property WeightUnitMeasureCode() As String
        Get
            Return Me._WeightUnitMeasureCode
        End Get
        Set
            Me.ReportPropertyChanging("WeightUnitMeasureCode")
            Me._WeightUnitMeasureCode = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("WeightUnitMeasureCode")
        End Set
    End Property
    Private _WeightUnitMeasureCode As String

    ''' <summary>
    ''' Nullable(Of Decimal) lets Weight be absent, which is distinct from a weight of zero.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property Weight() As Nullable(Of [Decimal])
        Get
            Return Me._Weight
        End Get
        Set
            Me.ReportPropertyChanging("Weight")
            ' Nullable value types carry their own absence, so SetValidValue has no flag here and
            ' Nothing is stored as an empty Nullable.
            Me._Weight = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Weight")
        End Set
    End Property
    Private _Weight As Nullable(Of [Decimal])

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property DaysToManufacture() As Integer
        Get
            Return Me._DaysToManufacture
        End Get
        Set
            Me.ReportPropertyChanging("DaysToManufacture")
            Me._DaysToManufacture = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("DaysToManufacture")
        End Set
    End Property
    Private _DaysToManufacture As Integer

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property ProductLine() As String
        Get
            Return Me._ProductLine
        End Get
        Set
            Me.ReportPropertyChanging("ProductLine")
            Me._ProductLine = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ProductLine")
        End Set
    End Property
    Private _ProductLine As String

    ''' <summary>
    ''' The brackets escape the VB keyword Class; the model property and the notification string
    ''' below use the bare name Class.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property [Class]() As String
        Get
            Return Me._Class
        End Get
        Set
            ' These strings must name the mapped property exactly, because the change tracker
            ' looks the property up by this name.
            Me.ReportPropertyChanging("Class")
            Me._Class = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("Class")
        End Set
    End Property
    Private _Class As String

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property Style() As String
        Get
            Return Me._Style
        End Get
        Set
            Me.ReportPropertyChanging("Style")
            Me._Style = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("Style")
        End Set
    End Property
    Private _Style As String

    ''' <summary>
    ''' A Nothing value here means the product has no subcategory; ProductModelID below follows the
    ''' same optional pattern.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property ProductSubcategoryID() As Nullable(Of Integer)
        Get
            Return Me._ProductSubcategoryID
        End Get
        Set
            Me.ReportPropertyChanging("ProductSubcategoryID")
            Me._ProductSubcategoryID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ProductSubcategoryID")
        End Set
    End Property
    Private _ProductSubcategoryID As Nullable(Of Integer)

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property ProductModelID() As Nullable(Of Integer)
        Get
            Return Me._ProductModelID
        End Get
        Set
            Me.ReportPropertyChanging("ProductModelID")
            Me._ProductModelID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ProductModelID")
        End Set
    End Property
    Private _ProductModelID As Nullable(Of Integer)

    ''' <summary>
    ''' SellStartDate is required while SellEndDate and DiscontinuedDate below are Nullable, so a
    ''' product may have a start date with no end yet; nothing in this class checks that end follows
    ''' start.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property SellStartDate() As DateTime
        Get
            Return Me._SellStartDate
        End Get
        Set
            Me.ReportPropertyChanging("SellStartDate")
            Me._SellStartDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("SellStartDate")
        End Set
    End Property
    Private _SellStartDate As DateTime

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property SellEndDate() As Nullable(Of DateTime)
        Get
            Return Me._SellEndDate
        End Get
        Set
            Me.ReportPropertyChanging("SellEndDate")
            Me._SellEndDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("SellEndDate")
        End Set
    End Property
    Private _SellEndDate As Nullable(Of DateTime)

    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=True), DataMemberAttribute()> _
    Public Property DiscontinuedDate() As Nullable(Of DateTime)
        Get
            Return Me._DiscontinuedDate
        End Get
        Set
            Me.ReportPropertyChanging("DiscontinuedDate")
            Me._DiscontinuedDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("DiscontinuedDate")
        End Set
    End Property
    Private _DiscontinuedDate As Nullable(Of DateTime)

    ''' <summary>
    ''' A non-nullable Guid; when CreateProduct is not used it defaults to Guid.Empty until
    ''' assigned.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property rowguid() As Guid
        Get
            Return Me._rowguid
        End Get
        Set
            Me.ReportPropertyChanging("rowguid")
            Me._rowguid = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("rowguid")
        End Set
    End Property
    Private _rowguid As Guid

    ''' <summary>
    ''' ModifiedDate is stored only when set; no setter here updates it when other properties
    ''' change, so callers must assign it themselves.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=False, IsNullable:=False), DataMemberAttribute()> _
    Public Property ModifiedDate() As DateTime
        Get
            Return Me._ModifiedDate
        End Get
        Set
            Me.ReportPropertyChanging("ModifiedDate")
            ' As with the other value-type columns, SetValidValue passes the DateTime through and
            ' the notification pair brackets the store.
            Me._ModifiedDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ModifiedDate")
        End Set
    End Property
    Private _ModifiedDate As DateTime

#End Region
End Class
