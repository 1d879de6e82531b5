' Edits one student record by binding text boxes to the "alunos" table of a supplied DataSet.
' carregaDados must run first; saving then commits the pending edit, passes that same DataSet to
' the data module and asks the main form to reload.
Option Strict Off
Option Explicit On
Partial Public Class frmAluno

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private dsAluno As System.Data.DataSet
    Friend frmPrincipal As frmPrincipal

    ''' <summary>
    ''' Each binding path names the "alunos" table and a column, so the DataSet must contain them.
    ''' Calling this twice binds each Text property again, which WinForms rejects.
    ''' </summary>
    Public Sub carregaDados(ByVal ds As DataSet)

        dsAluno = ds
        Me.txtEndereco.DataBindings.Add(New Binding("Text", ds, "alunos.Endereco"))
        Me.txtComplemento.DataBindings.Add(New Binding("Text", ds, "alunos.Complemento"))
        Me.txtNome.DataBindings.Add(New Binding("Text", ds, "alunos.Nome"))
        Me.txtSobrenome.DataBindings.Add(New Binding("Text", ds, "alunos.Sobrenome"))
        Me.txtCidade.DataBindings.Add(New Binding("Text", ds, "alunos.Cidade"))
        Me.txtCep.DataBindings.Add(New Binding("Text", ds, "alunos.Cep"))
        Me.txtPais.DataBindings.Add(New Binding("Text", ds, "alunos.Pais"))
        Me.txtNotas.DataBindings.Add(New Binding("Text", ds, "alunos.Notas"))

    End Sub

    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub btnSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar.Click
        Try
            ' Pushes typed values into the current row; without it, the last edit would not reach
            ' the DataSet being saved.
            Me.BindingContext.Item(dsAluno, "alunos").EndCurrentEdit()
            EscolaDados.EscolaDados.DataModule.SalvaAluno(dsAluno)
            ' The main form reloads only after the save succeeds.
            Me.frmPrincipal.CarregaDados()
            MsgBox("Dados salvos com sucesso.", MsgBoxStyle.Information, "Salvar Dados")
        Catch ex As Exception
            MsgBox("Erro ao salvar dados na tabela. " & vbCrLf & ex.Message, MsgBoxStyle.Information, "Erro ao salvar dados")
        End Try

        Me.BringToFront()

    End Sub
End Class
