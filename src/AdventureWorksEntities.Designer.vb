Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.Entity.Core.Objects
Imports System.Data.Entity.Core.Objects.DataClasses
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

<Assembly: EdmSchemaAttribute()>
<Assembly: EdmRelationshipAttribute("AdventureWorksModel", "FK_Employee_Employee_ManagerID", "Employee", Global.System.Data.Entity.Core.Metadata.Edm.RelationshipMultiplicity.ZeroOrOne, GetType(Employee), "Employee1", Global.System.Data.Entity.Core.Metadata.Edm.RelationshipMultiplicity.Many, GetType(Employee), True)>

Partial Public Class AdventureWorksEntities
    Inherits ObjectContext
    
    Private _Employees As ObjectSet(Of Employee)
    Private _Products As ObjectSet(Of Product)
    
    Public Sub New()
        MyBase.New("name=AdventureWorksEntities", "AdventureWorksEntities")
        Me.ContextOptions.LazyLoadingEnabled = true
        OnContextCreated
    End Sub
    
    Public Sub New(ByVal connectionString As String)
        MyBase.New(connectionString, "AdventureWorksEntities")
        Me.ContextOptions.LazyLoadingEnabled = true
        OnContextCreated
    End Sub
    
    Public Sub New(ByVal connection As EntityConnection)
        MyBase.New(connection, "AdventureWorksEntities")
        Me.ContextOptions.LazyLoadingEnabled = true
        OnContextCreated
    End Sub
    
    Partial Private Sub OnContextCreated()
    End Sub
    
    Public ReadOnly Property Employees() As ObjectSet(Of Employee)
        Get
            If (Me._Employees Is Nothing) Then
                Me._Employees = MyBase.CreateObjectSet(Of Employee)("Employees")
            End If
            Return Me._Employees
        End Get
    End Property
    
    Public ReadOnly Property Products() As ObjectSet(Of Product)
        Get
            If (Me._Products Is Nothing) Then
                Me._Products = MyBase.CreateObjectSet(Of Product)("Products")
            End If
            Return Me._Products
        End Get
    End Property
    
    Public Sub AddToEmployees(ByVal employee As Employee)
        MyBase.AddObject("Employees", employee)
    End Sub
    
    Public Sub AddToProducts(ByVal product As Product)
        MyBase.AddObject("Products", product)
    End Sub
End Class

'''<summary>
'''No Metadata Documentation available.
'''</summary>
<EdmEntityTypeAttribute(NamespaceName:="AdventureWorksModel", Name:="Employee"),  _
 Serializable(),  _
 DataContractAttribute(IsReference:=true)>  _
Public Class Employee
    Inherits EntityObject
    
    Private _EmployeeID As Integer
    Private _NationalIDNumber As String
    Private _ContactID As Integer
    Private _LoginID As String
    Private _ManagerID As Global.System.Nullable(Of Integer)
    Private _Title As String
    Private _BirthDate As Date
    Private _MaritalStatus As String
    Private _Gender As String
    Private _HireDate As Date
    Private _SalariedFlag As Boolean
    Private _VacationHours As Short
    Private _SickLeaveHours As Short
    Private _CurrentFlag As Boolean
    Private _rowguid As System.Guid
    Private _ModifiedDate As Date
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    Public Shared Function CreateEmployee(ByVal employeeID As Integer, ByVal nationalIDNumber As String, ByVal contactID As Integer, ByVal loginID As String, ByVal title As String, ByVal birthDate As Date, ByVal maritalStatus As String, ByVal gender As String, ByVal hireDate As Date, ByVal salariedFlag As Boolean, ByVal vacationHours As Short, ByVal sickLeaveHours As Short, ByVal currentFlag As Boolean, ByVal rowguid As System.Guid, ByVal modifiedDate As Date) As Employee
        Dim newEmployee As Employee = New Employee()
        newEmployee.EmployeeID = employeeID
        newEmployee.NationalIDNumber = nationalIDNumber
        newEmployee.ContactID = contactID
        newEmployee.LoginID = loginID
        newEmployee.Title = title
        newEmployee.BirthDate = birthDate
        newEmployee.MaritalStatus = maritalStatus
        newEmployee.Gender = gender
        newEmployee.HireDate = hireDate
        newEmployee.SalariedFlag = salariedFlag
        newEmployee.VacationHours = vacationHours
        newEmployee.SickLeaveHours = sickLeaveHours
        newEmployee.CurrentFlag = currentFlag
        newEmployee.rowguid = rowguid
        newEmployee.ModifiedDate = modifiedDate
        Return newEmployee
    End Function
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property EmployeeID() As Integer
        Get
            Return Me._EmployeeID
        End Get
        Set
            If (Me._EmployeeID <> value) Then
                Me.ReportPropertyChanging("EmployeeID")
                Me._EmployeeID = StructuralObject.SetValidValue(value)
                Me.ReportPropertyChanged("EmployeeID")
            End If
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property NationalIDNumber() As String
        Get
            Return Me._NationalIDNumber
        End Get
        Set
            Me.ReportPropertyChanging("NationalIDNumber")
            Me._NationalIDNumber = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("NationalIDNumber")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property ContactID() As Integer
        Get
            Return Me._ContactID
        End Get
        Set
            Me.ReportPropertyChanging("ContactID")
            Me._ContactID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ContactID")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property LoginID() As String
        Get
            Return Me._LoginID
        End Get
        Set
            Me.ReportPropertyChanging("LoginID")
            Me._LoginID = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("LoginID")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=true),  _
     DataMemberAttribute()>  _
    Public Property ManagerID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._ManagerID
        End Get
        Set
            Me.ReportPropertyChanging("ManagerID")
            Me._ManagerID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ManagerID")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property Title() As String
        Get
            Return Me._Title
        End Get
        Set
            Me.ReportPropertyChanging("Title")
            Me._Title = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("Title")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property BirthDate() As Date
        Get
            Return Me._BirthDate
        End Get
        Set
            Me.ReportPropertyChanging("BirthDate")
            Me._BirthDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("BirthDate")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property MaritalStatus() As String
        Get
            Return Me._MaritalStatus
        End Get
        Set
            Me.ReportPropertyChanging("MaritalStatus")
            Me._MaritalStatus = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("MaritalStatus")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property Gender() As String
        Get
            Return Me._Gender
        End Get
        Set
            Me.ReportPropertyChanging("Gender")
            Me._Gender = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("Gender")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property HireDate() As Date
        Get
            Return Me._HireDate
        End Get
        Set
            Me.ReportPropertyChanging("HireDate")
            Me._HireDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("HireDate")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property SalariedFlag() As Boolean
        Get
            Return Me._SalariedFlag
        End Get
        Set
            Me.ReportPropertyChanging("SalariedFlag")
            Me._SalariedFlag = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("SalariedFlag")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property VacationHours() As Short
        Get
            Return Me._VacationHours
        End Get
        Set
            Me.ReportPropertyChanging("VacationHours")
            Me._VacationHours = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("VacationHours")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property SickLeaveHours() As Short
        Get
            Return Me._SickLeaveHours
        End Get
        Set
            Me.ReportPropertyChanging("SickLeaveHours")
            Me._SickLeaveHours = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("SickLeaveHours")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property CurrentFlag() As Boolean
        Get
            Return Me._CurrentFlag
        End Get
        Set
            Me.ReportPropertyChanging("CurrentFlag")
            Me._CurrentFlag = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("CurrentFlag")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property rowguid() As System.Guid
        Get
            Return Me._rowguid
        End Get
        Set
            Me.ReportPropertyChanging("rowguid")
            Me._rowguid = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("rowguid")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=false, IsNullable:=false),  _
     DataMemberAttribute()>  _
    Public Property ModifiedDate() As Date
        Get
            Return Me._ModifiedDate
        End Get
        Set
            Me.ReportPropertyChanging("ModifiedDate")
            Me._ModifiedDate = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ModifiedDate")
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmRelationshipNavigationPropertyAttribute("AdventureWorksModel", "FK_Employee_Employee_ManagerID", "Employee1"),  _
     XmlIgnoreAttribute(),  _
     SoapIgnoreAttribute(),  _
     DataMemberAttribute()>  _
    Public Property Employee1() As EntityCollection(Of Employee)
        Get
            Return CType(Me,IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of Employee)("AdventureWorksModel.FK_Employee_Employee_ManagerID", "Employee1")
        End Get
        Set
            If (Not (value) Is Nothing) Then
                CType(Me,IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of Employee)("AdventureWorksModel.FK_Employee_Employee_ManagerID", "Employee1", value)
            End If
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <EdmRelationshipNavigationPropertyAttribute("AdventureWorksModel", "FK_Employee_Employee_ManagerID", "Employee"),  _
     XmlIgnoreAttribute(),  _
     SoapIgnoreAttribute(),  _
     DataMemberAttribute()>  _
    Public Property Employee2() As Employee
        Get
            Return CType(Me,IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Employee)("AdventureWorksModel.FK_Employee_Employee_ManagerID", "Employee").Value
        End Get
        Set
            CType(Me,IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Employee)("AdventureWorksModel.FK_Employee_Employee_ManagerID", "Employee").Value = value
        End Set
    End Property
    
    '''<summary>
    '''No Metadata Documentation available.
    '''</summary>
    <BrowsableAttribute(false),  _
     DataMemberAttribute()>  _
    Public Property Employee2Reference() As EntityReference(Of Employee)
        Get
            Return CType(Me,IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Employee)("AdventureWorksModel.FK_Employee_Employee_ManagerID", "Employee")
        End Get
        Set
            If (Not (value) Is Nothing) Then
                CType(Me,IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of Employee)("AdventureWorksModel.FK_Employee_Employee_ManagerID", "Employee", value)
            End If
        End Set
    End Property
End Class
