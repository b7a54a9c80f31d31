<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRede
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRede))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabRequisitos = New System.Windows.Forms.TabPage()
        Me.linkFirebird25 = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomeServerBdados = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlUp = New System.Windows.Forms.Panel()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.btnAjuda = New System.Windows.Forms.Button()
        Me.pnlDown = New System.Windows.Forms.Panel()
        Me.tabMain.SuspendLayout
        Me.tabRequisitos.SuspendLayout
        Me.pnlUp.SuspendLayout
        Me.pnlDown.SuspendLayout
        Me.SuspendLayout
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabRequisitos)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(10, 10)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(678, 461)
        Me.tabMain.TabIndex = 0
        '
        'tabRequisitos
        '
        Me.tabRequisitos.BackColor = System.Drawing.Color.Silver
        Me.tabRequisitos.Controls.Add(Me.linkFirebird25)
        Me.tabRequisitos.Controls.Add(Me.Label12)
        Me.tabRequisitos.Controls.Add(Me.Label2)
        Me.tabRequisitos.Controls.Add(Me.txtNomeServerBdados)
        Me.tabRequisitos.Controls.Add(Me.Label11)
        Me.tabRequisitos.Controls.Add(Me.Label10)
        Me.tabRequisitos.Controls.Add(Me.Label1)
        Me.tabRequisitos.Location = New System.Drawing.Point(4, 22)
        Me.tabRequisitos.Name = "tabRequisitos"
        Me.tabRequisitos.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRequisitos.Size = New System.Drawing.Size(670, 435)
        Me.tabRequisitos.TabIndex = 0
        Me.tabRequisitos.Text = "Configurando o Servidor e os Clientes da Rede..."
        '
        'linkFirebird25
        '
        Me.linkFirebird25.AutoSize = true
        Me.linkFirebird25.BackColor = System.Drawing.Color.White
        Me.linkFirebird25.LinkColor = System.Drawing.Color.DarkRed
        Me.linkFirebird25.Location = New System.Drawing.Point(68, 308)
        Me.linkFirebird25.Name = "linkFirebird25"
        Me.linkFirebird25.Size = New System.Drawing.Size(378, 13)
        Me.linkFirebird25.TabIndex = 20
        Me.linkFirebird25.TabStop = true
        Me.linkFirebird25.Text = "http://www.fendatec.com.br/download/Firebird-2.5.2.26540_0_Win32.exe "
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 260)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(5)
        Me.Label12.Size = New System.Drawing.Size(644, 73)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "No SERVIDOR, instalar o gerenciador completo do banco de dados FIREBIRD 2.5"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Clique o botão Ajuda se precisar de orientação. Link do i"& _
    "nstalador:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 343)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(5)
        Me.Label2.Size = New System.Drawing.Size(644, 72)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "No SERVIDOR, liberar a porta 3050 "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"É a porta de comunicação usada pelo gerenciador do Firebird para receber e enviar dados. "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Clique"& _
    " o botão Ajuda se precisar de orientação."&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtNomeServerBdados
        '
        Me.txtNomeServerBdados.BackColor = System.Drawing.Color.Ivory
        Me.txtNomeServerBdados.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtNomeServerBdados.Location = New System.Drawing.Point(6, 219)
        Me.txtNomeServerBdados.Name = "txtNomeServerBdados"
        Me.txtNomeServerBdados.Size = New System.Drawing.Size(644, 23)
        Me.txtNomeServerBdados.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 147)
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New System.Windows.Forms.Padding(5)
        Me.Label11.Size = New System.Drawing.Size(644, 70)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = resources.GetString("Label11.Text")
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(5)
        Me.Label10.Size = New System.Drawing.Size(644, 51)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Instale o programa LivroCaixaME - MÓDULO CLIENTE nos outros computadores da rede. "& _
    "Estes computadores acessarão o banco de dados do Servidor."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5)
        Me.Label1.Size = New System.Drawing.Size(644, 50)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Instale o programa LivroCaixaME em qualquer computador da rede."&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Este computador será o SERVIDOR. Nele estará o banco de dados."
        '
        'pnlUp
        '
        Me.pnlUp.BackColor = System.Drawing.Color.Silver
        Me.pnlUp.Controls.Add(Me.txtHelp)
        Me.pnlUp.Controls.Add(Me.btnSair)
        Me.pnlUp.Controls.Add(Me.btnAjuda)
        Me.pnlUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUp.Location = New System.Drawing.Point(5, 5)
        Me.pnlUp.Name = "pnlUp"
        Me.pnlUp.Size = New System.Drawing.Size(698, 48)
        Me.pnlUp.TabIndex = 1
        '
        'txtHelp
        '
        Me.txtHelp.Location = New System.Drawing.Point(289, 14)
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.Size = New System.Drawing.Size(93, 20)
        Me.txtHelp.TabIndex = 41
        Me.txtHelp.Text = "txtHelp"
        Me.txtHelp.Visible = false
        '
        'btnSair
        '
        Me.btnSair.BackColor = System.Drawing.Color.Transparent
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"),System.Drawing.Image)
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSair.Location = New System.Drawing.Point(556, 12)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(85, 28)
        Me.btnSair.TabIndex = 40
        Me.btnSair.Text = "  &Sair"
        Me.btnSair.UseVisualStyleBackColor = false
        '
        'btnAjuda
        '
        Me.btnAjuda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAjuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAjuda.Image = CType(resources.GetObject("btnAjuda.Image"),System.Drawing.Image)
        Me.btnAjuda.Location = New System.Drawing.Point(421, 11)
        Me.btnAjuda.Name = "btnAjuda"
        Me.btnAjuda.Size = New System.Drawing.Size(86, 28)
        Me.btnAjuda.TabIndex = 39
        Me.btnAjuda.Text = "&Ajuda"
        Me.btnAjuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAjuda.UseVisualStyleBackColor = true
        '
        'pnlDown
        '
        Me.pnlDown.BackColor = System.Drawing.Color.DarkGray
        Me.pnlDown.Controls.Add(Me.tabMain)
        Me.pnlDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDown.Location = New System.Drawing.Point(5, 53)
        Me.pnlDown.Name = "pnlDown"
        Me.pnlDown.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDown.Size = New System.Drawing.Size(698, 481)
        Me.pnlDown.TabIndex = 2
        '
        'frmRede
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(708, 539)
        Me.Controls.Add(Me.pnlDown)
        Me.Controls.Add(Me.pnlUp)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmRede"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "LivroCaixaME - configurando em rede..."
        Me.tabMain.ResumeLayout(false)
        Me.tabRequisitos.ResumeLayout(false)
        Me.tabRequisitos.PerformLayout
        Me.pnlUp.ResumeLayout(false)
        Me.pnlUp.PerformLayout
        Me.pnlDown.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabRequisitos As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents linkFirebird25 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNomeServerBdados As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlUp As System.Windows.Forms.Panel
    Friend WithEvents btnSair As Button
    Friend WithEvents btnAjuda As Button
    Friend WithEvents pnlDown As System.Windows.Forms.Panel
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
End Class
