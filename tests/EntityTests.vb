Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports Xunit

' The entities' own rules, with no database.
Public Class EntityTests
    ''' <summary>
    ''' Every call draws its text values from new GUIDs, so repeated calls and earlier runs don't
    ''' collide on stored rows. Substring(0, 15) keeps 15 of the 32 hex digits that "N" formatting
    ''' yields. The fixed last date is what SavesChangedMembers expects to find unchanged after an
    ''' update.
    ''' </summary>
    Friend Shared Function NewEmployee() As Employee
        Return Employee.CreateEmployee(0, Guid.NewGuid().ToString("N").Substring(0, 15), 7, "adventure-works\" & Guid.NewGuid().ToString("N"), "Design Engineer", #5/3/1970#, "M", "F", #2/15/2001#, True, 10, 25, True, Guid.NewGuid(), #6/1/2010#)
    End Function

    ''' <summary>
    ''' The name and the 25-character number are made unique from new GUIDs in the same way as in
    ''' NewEmployee.
    ''' </summary>
    Friend Shared Function NewProduct() As Product
        Return Product.CreateProduct(0, "Road-150 " & Guid.NewGuid().ToString("N"), Guid.NewGuid().ToString("N").Substring(0, 25), True, True, 100, 75, 2171.2942D, 3578.27D, 4, #7/1/2005#, Guid.NewGuid(), #6/1/2010#)
    End Function

    <Fact>
    Public Sub RequiredTextRefusesNothing()
        Dim product = NewProduct()
        ' A required text member refuses Nothing with a ConstraintException. The Title check
        ' afterwards shows that the refused assignment leaves the old value in place.
        Assert.Throws(Of ConstraintException)(Sub() product.Name = Nothing)
        Dim employee = NewEmployee()
        Assert.Throws(Of ConstraintException)(Sub() employee.Title = Nothing)
        Assert.Equal("Design Engineer", employee.Title)
    End Sub

    <Fact>
    Public Sub BinarySerializationRoundTrips()
        Dim product = NewProduct()
        ' Setting Color checks that an optional member survives the round trip as well as the ones
        ' the factory sets.
        product.Color = "Red"
        Dim employee = NewEmployee()
        Dim formatter As New BinaryFormatter()
        Using stream As New MemoryStream()
            formatter.Serialize(stream, New Object() {product, employee})
            ' The stream has to be rewound, or Deserialize would start reading at the end where
            ' Serialize stopped.
            stream.Position = 0
            Dim copy = CType(formatter.Deserialize(stream), Object())
            Dim productCopy = CType(copy(0), Product)
            Assert.Equal(product.ProductNumber, productCopy.ProductNumber)
            Assert.Equal("Red", productCopy.Color)
            Assert.Equal(employee.LoginID, CType(copy(1), Employee).LoginID)
        End Using
    End Sub

    <Fact>
    Public Sub DataContractKeepsOneInstance()
        Dim product = NewProduct()
        Dim employee = NewEmployee()
        ' Product and Employee are passed as known types because the root is declared Object(),
        ' and the serializer would not otherwise accept those element types.
        Dim serializer As New DataContractSerializer(GetType(Object()), {GetType(Product), GetType(Employee)})
        Using stream As New MemoryStream()
            ' The same product goes in twice. Assert.Same passes only if the serializer writes the
            ' second entry as a reference to the first, so reading back yields a single instance.
            serializer.WriteObject(stream, New Object() {product, product, employee})
            stream.Position = 0
            Dim copy = CType(serializer.ReadObject(stream), Object())
            Assert.Same(copy(0), copy(1))
            Assert.Equal(product.Name, CType(copy(0), Product).Name)
            Assert.Equal(employee.rowguid, CType(copy(2), Employee).rowguid)
        End Using
    End Sub
End Class
