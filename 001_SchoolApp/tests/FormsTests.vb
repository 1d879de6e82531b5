''' <summary>
''' Drives the main form through its buttons against a data module built on a fresh temporary folder
''' and seeded with two students, Ana Borges and Zeca Alves. It then checks the grid, the buttons'
''' enabled state and the student form each click opens. xUnit builds a new instance for each test,
''' so the constructor's seeding and Dispose's closing of every open form bracket each test on its
''' own.
''' </summary>
Public Class FormsTests
    Implements IDisposable

    Private ReadOnly principal As New frmPrincipal()

    Public Sub New()
        principal.Show()
        ' Seeding runs after Show; each student starts as row 0 of the "alunos" table from
        ' GetNovoAluno, gets its name filled in and is saved.
        Dim modulo As EscolaDados.EscolaDados = ModuloVazio()
        For Each nome As String() In {New String() {"Ana", "Borges"}, New String() {"Zeca", "Alves"}}
            Dim ds As DataSet = modulo.GetNovoAluno()
            ds.Tables("alunos").Rows(0)("Nome") = nome(0)
            ds.Tables("alunos").Rows(0)("Sobrenome") = nome(1)
            modulo.SalvaAluno(ds)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot, since disposing a form removes it from OpenForms while the loop
        ' runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub

    ' OnLoad built the data module on the exe's folder; the newest one, on an empty folder of this test's own, replaces it.
    Private Function ModuloVazio() As EscolaDados.EscolaDados
        ' A GUID-named folder keeps each call's data apart from every other test and run.
        Dim pasta As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(pasta)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Escola.sql"), Path.Combine(pasta, "Escola.sql"))
        Return New EscolaDados.EscolaDados(pasta)
    End Function

    Private Function Botao(ByVal nome As String) As Button
        Return CType(principal.Controls(nome), Button)
    End Function

    Private Function AlunoAberto() As frmAluno
        ' Single fails the test if no student form, or more than one, is open.
        Return Application.OpenForms.OfType(Of frmAluno)().Single()
    End Function

    <Fact>
    Public Sub CarregaDadosFillsTheGridAndEnablesTheButtons()
        Dim botoes As String() = {"btnExibeDetalhes", "btnNovo", "btnDeletar"}
        Assert.All(botoes, Sub(b) Assert.False(Botao(b).Enabled))

        Botao("btnLoad").PerformClick()

        Dim grade As DataGrid = CType(principal.Controls("dgAlunos"), DataGrid)
        Assert.Equal(2, CType(grade.DataSource, DataSet).Tables("alunos").Rows.Count)
        Assert.All(botoes, Sub(b) Assert.True(Botao(b).Enabled))
    End Sub

    <Fact>
    Public Sub ExibeDetalhesShowsTheCurrentRow()
        Botao("btnLoad").PerformClick()
        ' Row index 1 is expected to hold Zeca Alves, the second student saved in the constructor.
        CType(principal.Controls("dgAlunos"), DataGrid).CurrentRowIndex = 1

        Botao("btnExibeDetalhes").PerformClick()

        Assert.Equal("Zeca", AlunoAberto().Controls("txtNome").Text)
        Assert.Equal("Alves", AlunoAberto().Controls("txtSobrenome").Text)
    End Sub

    <Fact>
    Public Sub NovoShowsAnEmptyAlunoTitledNovoAluno()
        Botao("btnLoad").PerformClick()

        Botao("btnNovo").PerformClick()

        Assert.Equal("Novo Aluno", AlunoAberto().Text)
        For Each campo As String In {"txtNome", "txtSobrenome", "txtEndereco", "txtComplemento", "txtCidade", "txtCep", "txtPais", "txtNotas"}
            Assert.Equal("", AlunoAberto().Controls(campo).Text)
        Next
    End Sub

    <Fact>
    Public Sub ExibeDetalhesAndDeletarDoNothingOnAnEmptyList()
        ' A second, unseeded module replaces the seeded one, so Load finds no students and neither
        ' button may open a student form.
        ModuloVazio()
        Botao("btnLoad").PerformClick()

        Botao("btnExibeDetalhes").PerformClick()
        Botao("btnDeletar").PerformClick()

        Assert.Empty(Application.OpenForms.OfType(Of frmAluno)())
    End Sub
End Class
