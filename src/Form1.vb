' Fills lstDados with each category and the ID and name of its products, loading the products in
' three ways: lazily, not at all, and eagerly through Include. Each handler opens its own context
' in a Using block and appends to the list without clearing it, so repeated clicks accumulate
' output.
Imports System.Data.Entity.Core.Objects

Public Class Form1
    Private Sub btnCarregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCarregar.Click
        Using ctx As New NORTHWNDEntities
            'Lazy Loading Ativo (Habilitado)
            Dim oQuery = From c In ctx.Categories Select c

            ' Enumerating runs the category query. The context constructor enables lazy loading,
            ' so the first read of each category's Products then sends one more query for that
            ' category.
            For Each categoria In oQuery
                lstDados.Items.Add("Categoria : " & categoria.CategoryName & vbCrLf)
                lstDados.Items.Add("Produtos: Código / Nome ")
                'O Lazy loading vai carregar os produtos automaticamente
                For Each prod In categoria.Products
                    lstDados.Items.Add(prod.ProductID & " - " & prod.ProductName)
                Next
            Next

        End Using
    End Sub

    Private Sub btnCarregar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCarregar2.Click
        Using ctx As New NORTHWNDEntities
            'Lazy Loading Desativado
            ctx.ContextOptions.LazyLoadingEnabled = False
            Dim oQuery = From c In ctx.Categories Select c

            For Each categoria In oQuery
                lstDados.Items.Add("Categoria : " & categoria.CategoryName & vbCrLf)
                lstDados.Items.Add("Produtos: Código / Nome ")
                ' With lazy loading off and no Include, Products is never loaded in this context,
                ' so this inner loop adds no product rows.
                For Each prod In categoria.Products
                    lstDados.Items.Add(prod.ProductID & " - " & prod.ProductName)
                Next
            Next

        End Using
    End Sub

    Private Sub btnCarregar3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCarregar3.Click
        Using ctx As New NORTHWNDEntities
            'Eager Loading (Lazy Loading Desativado - carregamento automático)
            ctx.ContextOptions.LazyLoadingEnabled = False

            ' Include fetches each category's products in the same query, so the inner loop below
            ' has them even though lazy loading is off.
            Dim oQuery = From c In ctx.Categories.Include("Products") Select c

            For Each categoria In oQuery
                lstDados.Items.Add("Categoria : " & categoria.CategoryName & vbCrLf)
                lstDados.Items.Add("Produtos: Código / Nome ")
                For Each prod In categoria.Products
                    lstDados.Items.Add(prod.ProductID & " - " & prod.ProductName)
                Next
            Next

        End Using
    End Sub


End Class
