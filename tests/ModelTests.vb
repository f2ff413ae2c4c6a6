Imports System.Data.Entity.Core.EntityClient
Imports Xunit

''' <summary>
''' Checks the NORTHWNDEntities model against the NORTHWND database: inserting a linked category and
''' product, loading a product's category explicitly and lazily, and rejecting a missing required
''' name. Each test opens its own context, and the insert test works inside an uncommitted
''' transaction.
''' </summary>
Public Class ModelTests

    <Fact>
    Public Sub NewCategoryAndProductAreStoredWithGeneratedKeysAndKeepTheirLink()
        ' The rows are written in a transaction that is never committed, so no other test sees them.
        Using connection As New EntityConnection("name=NORTHWNDEntities")
            connection.Open()
            ' The context shares the already opened connection, so SaveChanges runs inside this
            ' transaction.
            Using transaction = connection.BeginTransaction(), ctx As New NORTHWNDEntities(connection)
                Dim category = Categories.CreateCategories(0, "Produce")
                Dim product = Products.CreateProducts(0, "Tofu", False)
                product.Categories = category
                ctx.AddToCategories(category)
                ctx.AddToProducts(product)
                ' Two rows are written: the category and the product that refers to it.
                Assert.Equal(2, ctx.SaveChanges())

                ' The zeros given to the factories are replaced by database-generated keys, which
                ' these asserts expect above 3 and 5.
                Assert.True(category.CategoryID > 3)
                Assert.True(product.ProductID > 5)
                Assert.Equal("Produce", ctx.Products.Where(Function(p) p.ProductID = product.ProductID).Select(Function(p) p.Categories.CategoryName).Single())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CategoriesReferenceLoadsAProductsCategoryWhenLazyLoadingIsOff()
        Using ctx As New NORTHWNDEntities("name=NORTHWNDEntities")
            ctx.ContextOptions.LazyLoadingEnabled = False
            Dim syrup = ctx.Products.Single(Function(p) p.ProductID = 3)
            ' With lazy loading off, the category stays Nothing until loaded explicitly.
            Assert.Null(syrup.Categories)
            syrup.CategoriesReference.Load()
            Assert.Equal("Condiments", syrup.Categories.CategoryName)

            Dim ale = ctx.Products.Single(Function(p) p.ProductID = 5)
            ale.CategoriesReference.Load()
            ' Product 5 has no category, so Load leaves Nothing.
            Assert.Null(ale.Categories)
        End Using
    End Sub

    <Fact>
    Public Sub ProductsCategoryLoadsLazilyByDefault()
        Using ctx As New NORTHWNDEntities
            Assert.Equal("Beverages", ctx.Products.Single(Function(p) p.ProductID = 2).Categories.CategoryName)
        End Using
    End Sub

    <Fact>
    Public Sub ARequiredNameSetToNothingRaisesConstraintException()
        Assert.Throws(Of ConstraintException)(Function() Categories.CreateCategories(0, Nothing))
    End Sub
End Class
