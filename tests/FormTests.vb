Imports System.Data.Common
Imports System.Data.Entity.Infrastructure.Interception
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' The tests share the display and count the queries that EF runs in this process, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 through its buttons, checking the lines its list box shows and how many reader
''' queries Entity Framework runs for each loading mode. Click opens a form and registers a
''' QueryCounter with the process-wide DbInterception only around the click. The startup test runs
''' the program's entry point on its own thread and reads the live form through Invoke.
''' </summary>
Public Class FormTests

    Private Class QueryCounter
        Inherits DbCommandInterceptor
        Public Count As Integer
        Public Overrides Sub ReaderExecuting(ByVal command As DbCommand, ByVal interceptionContext As DbCommandInterceptionContext(Of DbDataReader))
            Count += 1
        End Sub
    End Class

    ' Every category of NORTHWND.sql with its products, as the list shows them.
    Private Shared ReadOnly CategoriesWithProducts As String() =
        {"Categoria : Beverages" & vbCrLf, "Produtos: Código / Nome ", "1 - Chai", "2 - Chang",
         "Categoria : Condiments" & vbCrLf, "Produtos: Código / Nome ", "3 - Aniseed Syrup", "4 - Chef Anton's Gumbo Mix",
         "Categoria : Confections" & vbCrLf, "Produtos: Código / Nome "}

    ' Clicks one of Form1's buttons and returns the list's lines and the number of queries that the click ran.
    Private Shared Function Click(ByVal button As String, ByRef queries As Integer) As String()
        Dim counter As New QueryCounter
        Using form As New Form1
            form.Show()
            ' Registered after Show, so queries run while the form opens are not counted.
            DbInterception.Add(counter)
            Try
                CType(form.Controls(button), Button).PerformClick()
            Finally
                ' Registration is global, so removal sits in Finally; a throwing click would
                ' otherwise keep counting for later tests.
                DbInterception.Remove(counter)
            End Try
            queries = counter.Count
            Return CType(form.Controls("lstDados"), ListBox).Items.Cast(Of String)().ToArray()
        End Using
    End Function

    <Fact>
    Public Sub StartShowsForm1WithTheListAndThreeButtons()
        ' The entry point receives an empty argument array, as if started with no command-line
        ' arguments.
        Dim program As New Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Dim form As Form1 = Nothing
        ' Polls up to 100 times, 100 ms apart, giving the form about ten seconds to become
        ' visible.
        For i = 1 To 100
            form = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
            If form IsNot Nothing AndAlso form.Visible Then Exit For
            Thread.Sleep(100)
        Next
        Assert.NotNull(form)
        ' The form belongs to the program thread, so it is read there through Invoke; ordering by
        ' TabIndex yields a stable string of the title, then "ListBox:", then each button's type
        ' and text.
        Dim seen = CStr(form.Invoke(Function() form.Text & "|" & String.Join("|", form.Controls.Cast(Of Control)().OrderBy(Function(c) c.TabIndex).Select(Function(c) c.GetType().Name & ":" & c.Text))))
        form.Invoke(New MethodInvoker(AddressOf form.Close))
        ' Closing the form is expected to let the program thread end within ten seconds.
        Assert.True(program.Join(10000))
        Assert.Equal("EF 4 - Carregando Dados|ListBox:|Button:Carregar Dados - Lazy Loading Ativo|Button:Carregar Dados - Lazy Loading Inativo|Button:Carregar Dados - Eager Loading", seen)
    End Sub

    <Fact>
    Public Sub LazyLoadingOnListsEachCategoryWithItsProductsByOneQueryEach()
        Dim queries As Integer
        Dim lines = Click("btnCarregar", queries)
        Assert.Equal(CategoriesWithProducts, lines)
        ' One query for the categories plus one per category when its products are first read: 1 +
        ' 3 = 4.
        Assert.Equal(4, queries)
    End Sub

    <Fact>
    Public Sub LazyLoadingOffListsTheCategoriesWithoutProducts()
        Dim queries As Integer
        Dim lines = Click("btnCarregar2", queries)
        Assert.Equal({"Categoria : Beverages" & vbCrLf, "Produtos: Código / Nome ",
                      "Categoria : Condiments" & vbCrLf, "Produtos: Código / Nome ",
                      "Categoria : Confections" & vbCrLf, "Produtos: Código / Nome "}, lines)
        ' Only the category query runs, so each category shows its header with no products.
        Assert.Equal(1, queries)
    End Sub

    <Fact>
    Public Sub EagerLoadingListsEachCategoryWithItsProductsInOneQuery()
        Dim queries As Integer
        Dim lines = Click("btnCarregar3", queries)
        Assert.Equal(CategoriesWithProducts, lines)
        ' Categories and products arrive together, giving the lazy-loading lines in one query.
        Assert.Equal(1, queries)
    End Sub
End Class
