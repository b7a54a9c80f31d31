<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgSaveLivro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsgSaveLivro))
        Me.pnlMsg = New System.Windows.Forms.Panel()
        Me.btnNaoContinuar = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.btnContinuar = New System.Windows.Forms.Button()
        Me.chkMostrarMsg = New System.Windows.Forms.CheckBox()
        Me.pnlMsg.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMsg
        '
        Me.pnlMsg.BackColor = System.Drawing.Color.Silver
        Me.pnlMsg.Controls.Add(Me.btnNaoContinuar)
        Me.pnlMsg.Controls.Add(Me.TextBox2)
        Me.pnlMsg.Controls.Add(Me.btnContinuar)
        Me.pnlMsg.Controls.Add(Me.chkMostrarMsg)
        Me.pnlMsg.Location = New System.Drawing.Point(12, 20)
        Me.pnlMsg.Name = "pnlMsg"
        Me.pnlMsg.Size = New System.Drawing.Size(410, 226)
        Me.pnlMsg.TabIndex = 2
        '
        'btnNaoContinuar
        '
        Me.btnNaoContinuar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNaoContinuar.Location = New System.Drawing.Point(145, 183)
        Me.btnNaoContinuar.Name = "btnNaoContinuar"
        Me.btnNaoContinuar.Size = New System.Drawing.Size(110, 23)
        Me.btnNaoContinuar.TabIndex = 4
        Me.btnNaoContinuar.Text = "Não Sair"
        Me.btnNaoContinuar.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(16, 17)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(380, 130)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = resources.GetString("TextBox2.Text")
        '
        'btnContinuar
        '
        Me.btnContinuar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuar.Location = New System.Drawing.Point(276, 183)
        Me.btnContinuar.Name = "btnContinuar"
        Me.btnContinuar.Size = New System.Drawing.Size(110, 23)
        Me.btnContinuar.TabIndex = 1
        Me.btnContinuar.Text = "Sair"
        Me.btnContinuar.UseVisualStyleBackColor = True
        '
        'chkMostrarMsg
        '
        Me.chkMostrarMsg.AutoSize = True
        Me.chkMostrarMsg.Location = New System.Drawing.Point(32, 154)
        Me.chkMostrarMsg.Name = "chkMostrarMsg"
        Me.chkMostrarMsg.Size = New System.Drawing.Size(187, 17)
        Me.chkMostrarMsg.TabIndex = 0
        Me.chkMostrarMsg.Text = "Não mostrar mais esta mensagem."
        Me.chkMostrarMsg.UseVisualStyleBackColor = True
        '
        'frmMsgSaveLivro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(438, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgSaveLivro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LivroCaixaME - Atualizar Livro Caixa..."
        Me.pnlMsg.ResumeLayout(False)
        Me.pnlMsg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMsg As System.Windows.Forms.Panel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents btnContinuar As System.Windows.Forms.Button
    Friend WithEvents chkMostrarMsg As System.Windows.Forms.CheckBox
    Friend WithEvents btnNaoContinuar As System.Windows.Forms.Button
End Class
