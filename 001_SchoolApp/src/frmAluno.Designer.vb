Partial Public Class frmAluno
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtPais As System.Windows.Forms.TextBox
    Friend WithEvents txtCep As System.Windows.Forms.TextBox
    Friend WithEvents txtCidade As System.Windows.Forms.TextBox
    Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
    Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
    Friend WithEvents txtSobrenome As System.Windows.Forms.TextBox
    Friend WithEvents txtNotas As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnFechar = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.txtPais = New System.Windows.Forms.TextBox
        Me.txtCep = New System.Windows.Forms.TextBox
        Me.txtCidade = New System.Windows.Forms.TextBox
        Me.txtComplemento = New System.Windows.Forms.TextBox
        Me.txtEndereco = New System.Windows.Forms.TextBox
        Me.txtSobrenome = New System.Windows.Forms.TextBox
        Me.txtNotas = New System.Windows.Forms.TextBox
        Me.btnSalvar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnFechar
        '
        Me.btnFechar.Location = New System.Drawing.Point(292, 288)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(96, 28)
        Me.btnFechar.TabIndex = 9
        Me.btnFechar.Text = "&Fechar"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nome"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Sobrenome"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Endereço"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Complemento"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 24)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Cidade"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 24)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Obs:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 24)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Cep"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 24)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Pais"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(116, 12)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(204, 20)
        Me.txtNome.TabIndex = 0
        Me.txtNome.Text = "TextBox1"
        '
        'txtPais
        '
        Me.txtPais.Location = New System.Drawing.Point(116, 152)
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Size = New System.Drawing.Size(204, 20)
        Me.txtPais.TabIndex = 5
        Me.txtPais.Text = "TextBox2"
        '
        'txtCep
        '
        Me.txtCep.Location = New System.Drawing.Point(116, 180)
        Me.txtCep.Name = "txtCep"
        Me.txtCep.Size = New System.Drawing.Size(204, 20)
        Me.txtCep.TabIndex = 6
        Me.txtCep.Text = "TextBox3"
        '
        'txtCidade
        '
        Me.txtCidade.Location = New System.Drawing.Point(116, 120)
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Size = New System.Drawing.Size(204, 20)
        Me.txtCidade.TabIndex = 4
        Me.txtCidade.Text = "TextBox4"
        '
        'txtComplemento
        '
        Me.txtComplemento.Location = New System.Drawing.Point(116, 96)
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(204, 20)
        Me.txtComplemento.TabIndex = 3
        Me.txtComplemento.Text = "TextBox5"
        '
        'txtEndereco
        '
        Me.txtEndereco.Location = New System.Drawing.Point(116, 68)
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Size = New System.Drawing.Size(204, 20)
        Me.txtEndereco.TabIndex = 2
        Me.txtEndereco.Text = "TextBox6"
        '
        'txtSobrenome
        '
        Me.txtSobrenome.Location = New System.Drawing.Point(116, 40)
        Me.txtSobrenome.Name = "txtSobrenome"
        Me.txtSobrenome.Size = New System.Drawing.Size(204, 20)
        Me.txtSobrenome.TabIndex = 1
        Me.txtSobrenome.Text = "TextBox7"
        '
        'txtNotas
        '
        Me.txtNotas.Location = New System.Drawing.Point(116, 208)
        Me.txtNotas.Multiline = True
        Me.txtNotas.Name = "txtNotas"
        Me.txtNotas.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotas.Size = New System.Drawing.Size(272, 68)
        Me.txtNotas.TabIndex = 7
        Me.txtNotas.Text = "TextBox1"
        '
        'btnSalvar
        '
        Me.btnSalvar.Location = New System.Drawing.Point(196, 288)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(88, 28)
        Me.btnSalvar.TabIndex = 8
        Me.btnSalvar.Text = "&Salvar"
        '
        'frmAluno
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(404, 326)
        Me.Controls.Add(Me.btnSalvar)
        Me.Controls.Add(Me.txtNotas)
        Me.Controls.Add(Me.txtSobrenome)
        Me.Controls.Add(Me.txtEndereco)
        Me.Controls.Add(Me.txtComplemento)
        Me.Controls.Add(Me.txtCidade)
        Me.Controls.Add(Me.txtCep)
        Me.Controls.Add(Me.txtPais)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnFechar)
        Me.Name = "frmAluno"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detalhes do Aluno"
        Me.ResumeLayout(False)

    End Sub

End Class
