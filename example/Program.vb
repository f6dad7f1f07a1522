' Opens the model from the program's config, adds a manager, a report and a product, and prints what it reads back.
Module Program
    Sub Main()
        Dim manager = Employee.CreateEmployee(0, "295847284", 1209, "adventure-works\ken0", "Chief Executive Officer", #1/29/1969#, "S", "M", #2/15/2001#, True, 99, 69, True, Guid.NewGuid(), Date.Today)
        Dim report = Employee.CreateEmployee(0, "245797967", 1030, "adventure-works\terri0", "Vice President of Engineering", #1/30/1971#, "S", "F", #3/3/2002#, True, 1, 20, True, Guid.NewGuid(), Date.Today)
        ' Setting Employee2 links the report to the manager in memory. The shown tests read this
        ' link back in two ways: as the report's ManagerID, and as the report inside the manager's
        ' Employee1 collection.
        report.Employee2 = manager
        Dim bike = Product.CreateProduct(0, "Road-150 Red, 62", "BK-R93R-62", True, True, 100, 75, 2171.2942D, 3578.27D, 4, #7/1/2005#, Guid.NewGuid(), Date.Today)
        bike.Color = "Red"
        Using context As New AdventureWorksEntities()
            ' All three entities go through one context and one SaveChanges. After the save,
            ' manager.EmployeeID and bike.ProductID hold the keys that the database generated, and
            ' the second context looks the rows up by those keys.
            context.AddToEmployees(manager)
            context.AddToEmployees(report)
            context.AddToProducts(bike)
            context.SaveChanges()
        End Using

        ' A new context has tracked nothing yet, so these queries read what was actually stored
        ' rather than the objects that were built above.
        Using context As New AdventureWorksEntities()
            Dim storedManager = context.Employees.Single(Function(e) e.EmployeeID = manager.EmployeeID)
            Console.WriteLine("Employee {0}: {1}, {2}, hired {3:d}", storedManager.EmployeeID, storedManager.LoginID, storedManager.Title, storedManager.HireDate)
            ' Employee1 holds the manager's reports and is lazily loaded. The loop has to stay
            ' inside the Using because loading needs the open context.
            For Each storedReport In storedManager.Employee1
                Console.WriteLine("  reports: employee {0}: {1}, {2}, manager {3}", storedReport.EmployeeID, storedReport.LoginID, storedReport.Title, storedReport.Employee2.LoginID)
            Next
            Dim storedBike = context.Products.Single(Function(p) p.ProductID = bike.ProductID)
            ' Size is never set here, so it comes back Nothing and the If prints "not set" in its
            ' place.
            Console.WriteLine("Product {0}: {1} {2}, {3}, list price {4:0.00}, size {5}", storedBike.ProductID, storedBike.ProductNumber, storedBike.Name, storedBike.Color, storedBike.ListPrice, If(storedBike.Size, "not set"))
        End Using
    End Sub
End Module
