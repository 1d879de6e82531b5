Imports System.IO
Imports EscolaDados

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmPrincipal())

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim dsAlunos As DataSet

    Friend Sub CarregaDados()
    'This method builds the initial dataset for this form.
        dsAlunos = EscolaDados.EscolaDados.DataModule.GetAlunos()

        'Linking the Datagrid to the Dataset
        dgAlunos.datasource = dsAlunos
        dgAlunos.datamember = "alunos"

        'Making the Datagrid Read-Only
        dgAlunos.readonly = True

        'Setting the properties of the Datagrid
        Dim tsAlunos As New DataGridTableStyle
        Dim tcID As DataGridTextBoxColumn
        Dim tcNome As DataGridTextBoxColumn
        Dim tcSobrenome As DataGridTextBoxColumn

        ' This must match the DataMember "alunos" for the style to apply to the grid.
        tsAlunos.mappingname = "alunos"
        tsAlunos.alternatingbackcolor = Color.LightGray

        tcID = New DataGridTextBoxColumn
        tcID.mappingname = "id"
        tcID.headertext = "ID"
        tcID.width = 30
        tsAlunos.gridcolumnstyles.add(tcID)

        tcNome = New DataGridTextBoxColumn
        tcNome.mappingname = "Nome"
        tcNome.headertext = "Nome"
        tcNome.width = 100
        tsAlunos.gridcolumnstyles.add(tcNome)

        tcSobrenome = New DataGridTextBoxColumn
        tcSobrenome.mappingname = "Sobrenome"
        tcSobrenome.headertext = "Sobrenome"
        tcSobrenome.width = 100
        tsAlunos.gridcolumnstyles.add(tcSobrenome)

        ' Clearing first means repeated loads don't add a second style mapped to "alunos".
        dgAlunos.tablestyles.clear()
        dgAlunos.tablestyles.add(tsAlunos)

    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        Try
            CarregaDados()
            ' These are enabled only when CarregaDados did not throw.
            btnExibeDetalhes.Enabled = True
            btnDeletar.Enabled = True
            btnNovo.Enabled = True
        Catch ex As Exception
            MsgBox("Erro a carregar dados da tabela." & vbCrLf & ex.Message)
        End Try

    End Sub

    Private Sub btnExibeDetalhes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExibeDetalhes.Click
        'This event handler extracts the information from the current datarow,
        'and uses it to populate and show the frmAluno form
        If IsNothing(dsAlunos) Then
            Exit Sub
        End If

        Dim cmBindingContext As CurrencyManager
        Dim dsDadosAluno As DataSet
        Dim dvrDataRowView As DataRowView
        Dim IDAluno As Integer

        ' Get a reference to the next currency manager.
        cmBindingContext = BindingContext(dsAlunos, "alunos")
        If cmBindingContext.Count = 0 Then
            Exit Sub
        End If
        dvrDataRowView = cmBindingContext.Current

        'This is where I'll extract the info from dvrDataRowView, and do the meat of this routine
        IDAluno = dvrDataRowView.Item("ID")
        dsDadosAluno = EscolaDados.EscolaDados.DataModule.GetAluno(IDAluno)

        Dim aluno As New frmAluno
        ' This gives the detail form a reference back to this form.
        aluno.frmPrincipal = Me

        aluno.carregaDados(dsDadosAluno)
        aluno.Show()

    End Sub

    ''' <summary>
    ''' The data module is created here, before any button handler can reach it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        'Quanto estiver em modo debug (com SDK Quickstart) o diretório default será o 
        'diretório atual do .exe. Desde que tenhamos colocado o executável sob a bin,
        'precisamos remover essa parte do pathe passar para frente
        Dim strAppPath As String = System.Windows.Forms.Application.ExecutablePath
        strAppPath = Path.GetDirectoryName(strAppPath)
        ' EndsWith is case-sensitive, so only a folder ending exactly in "\bin" is stripped.
        ' Removing 4 characters turns "C:\App\bin" into "C:\App", and the data module is built
        ' from that folder.
        If strAppPath.EndsWith("\bin") Then
            strAppPath = strAppPath.Substring(0, Len(strAppPath) - 4)
        End If

        'Inicializando a fabrica de datamodule.
        EscolaDados.EscolaDados.DataModule = New EscolaDados.EscolaDados(strAppPath)

    End Sub

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click

        'Disparando o evento click, exibimos o frmAluno.
        'Nesse caso, pegando as informações de um aluno novo
        Dim dsAluno As DataSet
        dsAluno = EscolaDados.EscolaDados.DataModule.GetNovoAluno()

        'Mostrando este NOVO aluno
        Dim alu As New frmAluno
        alu.frmPrincipal = Me
        alu.Text = "Novo Aluno"

        alu.carregaDados(dsAluno)
        alu.Show()

    End Sub

    Private Sub btnDeletar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletar.Click

        If IsNothing(dsAlunos) Then
            Exit Sub
        End If

        Dim cmBindingContext As CurrencyManager
        Dim drDataRow As DataRow
        Dim dvrDataRowView As DataRowView

        ' Get a reference to the next currency manger.
        cmBindingContext = BindingContext(dsAlunos, "alunos")
        If cmBindingContext.Count = 0 Then
            Exit Sub
        End If
        dvrDataRowView = CType(cmBindingContext.Current, DataRowView)

        drDataRow = dvrDataRowView.Row

        Dim msgrslt As MsgBoxResult

        msgrslt = MsgBox("Confirma exclusão do aluno : " & Me.GetNomeDoDataRow(drDataRow) & "?", MsgBoxStyle.OKCancel, "Escola")

        If msgrslt = MsgBoxResult.OK Then
            ' The row is only marked as deleted, and the full dataset goes to SalvaAlunos so the
            ' deletion can be written to the data store.
            drDataRow.Delete()
            Try
                EscolaDados.EscolaDados.DataModule.SalvaAlunos(dsAlunos)
            Catch ex As Exception
                ' The deletion was not stored, so the row is restored in dsAlunos.
                dsAlunos.RejectChanges()
                MsgBox("Erro ao salvar dados na tabela. " & vbCrLf & ex.Message, MsgBoxStyle.Information, "Erro ao salvar dados")
            End Try
        Else
            ' Cancel discards every pending change in the whole dataset, not only this row.
            dsAlunos.RejectChanges()
        End If

    End Sub

    ''' <summary>
    ''' If both names are null, this returns Nothing. If only Nome is set, the result keeps a
    ''' trailing space, as in "Ana ".
    ''' </summary>
    Private Function GetNomeDoDataRow(ByVal dr As DataRow) As String
        Dim sNome As String
        If Not dr.IsNull("Nome") Then
            sNome = CType(dr("nome"), String) & " "
        End If
        If Not dr.IsNull("Sobrenome") Then
            sNome &= CType(dr("Sobrenome"), String)
        End If

        Return sNome
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MessageBox.Show("Confirma encerramento da aplicação?", "Encerrar", _
              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
              MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Yes Then

            Me.Close()
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' These buttons stay disabled until a load succeeds, so dsAlunos and the data module are ready
    ''' before they are used.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnExibeDetalhes.Enabled = False
        btnDeletar.Enabled = False
        btnNovo.Enabled = False
    End Sub
End Class
