Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports Xunit

' The model against the MariaDB database that db/setup.sh prepares.
Public Class ModelTests
    ''' <summary>
    ''' Saved inserts through its own short-lived context and returns the same object. By then
    ''' SaveChanges has filled in its generated key, and other contexts can look it up by that key.
    ''' </summary>
    Private Shared Function Saved(employee As Employee) As Employee
        Using context As New AdventureWorksEntities()
            context.AddToEmployees(employee)
            context.SaveChanges()
        End Using
        Return employee
    End Function

    Private Shared Function Saved(product As Product) As Product
        Using context As New AdventureWorksEntities()
            context.AddToProducts(product)
            context.SaveChanges()
        End Using
        Return product
    End Function

    <Fact>
    Public Sub OpensTheModelThreeWays()
        Dim stored = Saved(EntityTests.NewEmployee())
        ' The one named connection string feeds two of the three constructors, while the
        ' parameterless one finds the same entry by itself.
        Dim connectionString = ConfigurationManager.ConnectionStrings("AdventureWorksEntities").ConnectionString
        ' All three contexts are created before the loop starts, and each is disposed by Using
        ' only when the loop reaches it.
        For Each context In {New AdventureWorksEntities(), New AdventureWorksEntities(connectionString), New AdventureWorksEntities(New EntityConnection(connectionString))}
            Using context
                Assert.True(context.ContextOptions.LazyLoadingEnabled)
                Assert.Equal(stored.LoginID, context.Employees.Single(Function(e) e.EmployeeID = stored.EmployeeID).LoginID)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub QueriesEmployees()
        Dim first = EntityTests.NewEmployee()
        Dim second = EntityTests.NewEmployee()
        ' Sharing NationalIDNumber makes the Where match just these two rows. The later HireDate,
        ' 3/1/2003 against 2/15/2001, puts second first in the descending order.
        second.NationalIDNumber = first.NationalIDNumber
        second.HireDate = #3/1/2003#
        Saved(first)
        Saved(second)
        Using context As New AdventureWorksEntities()
            Dim found = context.Employees.Where(Function(e) e.NationalIDNumber = first.NationalIDNumber).OrderByDescending(Function(e) e.HireDate).ToList()
            Assert.Equal({second.EmployeeID, first.EmployeeID}, found.Select(Function(e) e.EmployeeID))
            ' found(1) is therefore first, and every member is compared. ManagerID is Nothing
            ' because no manager was linked.
            Dim read = found(1)
            Assert.Equal(first.ContactID, read.ContactID)
            Assert.Equal(first.LoginID, read.LoginID)
            Assert.Null(read.ManagerID)
            Assert.Equal(first.Title, read.Title)
            Assert.Equal(first.BirthDate, read.BirthDate)
            Assert.Equal(first.MaritalStatus, read.MaritalStatus)
            Assert.Equal(first.Gender, read.Gender)
            Assert.Equal(first.HireDate, read.HireDate)
            Assert.Equal(first.SalariedFlag, read.SalariedFlag)
            Assert.Equal(first.VacationHours, read.VacationHours)
            Assert.Equal(first.SickLeaveHours, read.SickLeaveHours)
            Assert.Equal(first.CurrentFlag, read.CurrentFlag)
            Assert.Equal(first.rowguid, read.rowguid)
            Assert.Equal(first.ModifiedDate, read.ModifiedDate)
        End Using
    End Sub

    <Fact>
    Public Sub UnsetProductMembersComeBackAsNothing()
        Dim stored = Saved(EntityTests.NewProduct())
        Using context As New AdventureWorksEntities()
            ' ProductNumber is unique per NewProduct call, so Single finds exactly the saved row.
            Dim read = context.Products.Single(Function(p) p.ProductNumber = stored.ProductNumber)
            Assert.Equal(stored.Name, read.Name)
            Assert.Equal(stored.StandardCost, read.StandardCost)
            Assert.Equal(stored.SellStartDate, read.SellStartDate)
            Assert.Equal(stored.rowguid, read.rowguid)
            ' NewProduct sets none of these members. The text ones must read back as Nothing, and
            ' the nullable ones below must have no value.
            Assert.Equal({Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}, {read.Color, read.Size, read.SizeUnitMeasureCode, read.WeightUnitMeasureCode, read.ProductLine, read.Class, read.Style})
            Assert.False(read.Weight.HasValue Or read.ProductSubcategoryID.HasValue Or read.ProductModelID.HasValue Or read.SellEndDate.HasValue Or read.DiscontinuedDate.HasValue)
        End Using
    End Sub

    <Fact>
    Public Sub AddsEmployeeWithGeneratedKey()
        Dim employee = Saved(EntityTests.NewEmployee())
        ' A nonzero EmployeeID after Saved shows that the key came from the database, since the
        ' factory was passed 0.
        Assert.NotEqual(0, employee.EmployeeID)
        Using context As New AdventureWorksEntities()
            Assert.Equal(employee.LoginID, context.Employees.Single(Function(e) e.EmployeeID = employee.EmployeeID).LoginID)
        End Using
    End Sub

    <Fact>
    Public Sub AddsProductWithGeneratedKey()
        Dim product = Saved(EntityTests.NewProduct())
        Assert.NotEqual(0, product.ProductID)
        Using context As New AdventureWorksEntities()
            Assert.Equal(product.ProductNumber, context.Products.Single(Function(p) p.ProductID = product.ProductID).ProductNumber)
        End Using
    End Sub

    <Fact>
    Public Sub SavesChangedMembers()
        Dim product = EntityTests.NewProduct()
        product.Color = "Black"
        Saved(product)
        Using context As New AdventureWorksEntities()
            Dim tracked = context.Products.Single(Function(p) p.ProductID = product.ProductID)
            ' These changes are made on an entity the context tracks, so SaveChanges writes them.
            ' Setting Color to Nothing checks that a value can be cleared.
            tracked.Class = "H"
            tracked.Color = Nothing
            tracked.ListPrice = 1.5D
            context.SaveChanges()
        End Using
        Using context As New AdventureWorksEntities()
            Dim read = context.Products.Single(Function(p) p.ProductID = product.ProductID)
            Assert.Equal("H", read.Class)
            Assert.Null(read.Color)
            Assert.Equal(1.5D, read.ListPrice)
            ' An unchanged ModifiedDate shows that saving an update doesn't rewrite it.
            Assert.Equal(product.ModifiedDate, read.ModifiedDate)
        End Using
    End Sub

    <Fact>
    Public Sub LinksManagerAndReports()
        Dim manager = EntityTests.NewEmployee()
        Dim report = EntityTests.NewEmployee()
        ' Only the report is passed to Saved. The manager must be stored through the link, because
        ' its EmployeeID has to match the stored ManagerID.
        report.Employee2 = manager
        Saved(report)
        Using context As New AdventureWorksEntities()
            Dim read = context.Employees.Single(Function(e) e.EmployeeID = report.EmployeeID)
            Assert.Equal(manager.EmployeeID, read.ManagerID)
            Assert.Equal(manager.LoginID, read.Employee2.LoginID)
            ' Reading Employee2 above loaded the reference lazily, which is why IsLoaded is true.
            Assert.True(read.Employee2Reference.IsLoaded)
            ' Navigating back from the manager, Employee1 holds exactly this one report.
            Assert.Equal({report.EmployeeID}, read.Employee2.Employee1.Select(Function(e) e.EmployeeID))
        End Using
    End Sub

    <Fact>
    Public Sub ManagerIDMovesAReport()
        Dim report = Saved(EntityTests.NewEmployee())
        Dim manager = Saved(EntityTests.NewEmployee())
        Using context As New AdventureWorksEntities()
            Dim tracked = context.Employees.Single(Function(e) e.EmployeeID = report.EmployeeID)
            ' Changing only the ManagerID key is enough. Employee2 already resolves to the new
            ' manager before SaveChanges runs.
            tracked.ManagerID = manager.EmployeeID
            Assert.Equal(manager.LoginID, tracked.Employee2.LoginID)
            context.SaveChanges()
        End Using
        Using context As New AdventureWorksEntities()
            ' A fresh context confirms that the move was stored, not just reflected in memory.
            Assert.Equal(manager.EmployeeID, context.Employees.Single(Function(e) e.EmployeeID = report.EmployeeID).Employee2.EmployeeID)
        End Using
    End Sub
End Class
