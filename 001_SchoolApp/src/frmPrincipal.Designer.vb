Partial Public Class frmPrincipal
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

    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents dgAlunos As System.Windows.Forms.DataGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnExibeDetalhes As System.Windows.Forms.Button
    Friend WithEvents btnNovo As System.Windows.Forms.Button
    Friend WithEvents btnDeletar As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.btnLoad = New System.Windows.Forms.Button()
      Me.btnExibeDetalhes = New System.Windows.Forms.Button()
      Me.dgAlunos = New System.Windows.Forms.DataGrid()
      Me.btnNovo = New System.Windows.Forms.Button()
      Me.btnDeletar = New System.Windows.Forms.Button()
      Me.Button1 = New System.Windows.Forms.Button()
      CType(Me.dgAlunos, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'btnLoad
      '
      Me.btnLoad.Location = New System.Drawing.Point(296, 16)
      Me.btnLoad.Name = "btnLoad"
      Me.btnLoad.Size = New System.Drawing.Size(96, 32)
      Me.btnLoad.TabIndex = 1
      Me.btnLoad.Text = "&Carrega Dados"
      '
      'btnExibeDetalhes
      '
      Me.btnExibeDetalhes.Location = New System.Drawing.Point(296, 60)
      Me.btnExibeDetalhes.Name = "btnExibeDetalhes"
      Me.btnExibeDetalhes.Size = New System.Drawing.Size(96, 32)
      Me.btnExibeDetalhes.TabIndex = 2
      Me.btnExibeDetalhes.Text = "E&xibe Detalhes"
      '
      'dgAlunos
      '
      Me.dgAlunos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.dgAlunos.DataMember = ""
      Me.dgAlunos.HeaderForeColor = System.Drawing.SystemColors.ControlText
      Me.dgAlunos.Location = New System.Drawing.Point(8, 8)
      Me.dgAlunos.Name = "dgAlunos"
      Me.dgAlunos.Size = New System.Drawing.Size(280, 304)
      Me.dgAlunos.TabIndex = 3
      '
      'btnNovo
      '
      Me.btnNovo.Location = New System.Drawing.Point(296, 104)
      Me.btnNovo.Name = "btnNovo"
      Me.btnNovo.Size = New System.Drawing.Size(96, 32)
      Me.btnNovo.TabIndex = 4
      Me.btnNovo.Text = "&Novo"
      '
      'btnDeletar
      '
      Me.btnDeletar.Location = New System.Drawing.Point(296, 148)
      Me.btnDeletar.Name = "btnDeletar"
      Me.btnDeletar.Size = New System.Drawing.Size(96, 32)
      Me.btnDeletar.TabIndex = 5
      Me.btnDeletar.Text = "&Deletar"
      '
      'Button1
      '
      Me.Button1.Location = New System.Drawing.Point(296, 284)
      Me.Button1.Name = "Button1"
      Me.Button1.Size = New System.Drawing.Size(96, 28)
      Me.Button1.TabIndex = 6
      Me.Button1.Text = "&Encerrar"
      '
      'frmPrincipal
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(404, 326)
      Me.Controls.Add(Me.Button1)
      Me.Controls.Add(Me.btnDeletar)
      Me.Controls.Add(Me.btnNovo)
      Me.Controls.Add(Me.dgAlunos)
      Me.Controls.Add(Me.btnExibeDetalhes)
      Me.Controls.Add(Me.btnLoad)
      Me.Name = "frmPrincipal"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Controle de Alunos"
      CType(Me.dgAlunos, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub

End Class
