' Declares the main window's controls and the form-level state that its event handlers share. The
' constructor builds the controls through InitializeComponent, and Dispose releases the designer
' component container before handing off to the base Form. Controls are Friend WithEvents fields,
' so handler methods in the partial class can attach to them with Handles clauses. Most editing
' controls come in parallel sets suffixed E and S, and each set has its own edit panel, value text
' box, combo box, buttons and total label. Below the controls, private Booleans, two Integer
' indexes and two stored values carry state from one handler to the next.
Imports System.Data.SqlClient
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control fields hold Nothing until they are assigned, so any setup code that touches a
    ''' control must come after the InitializeComponent call and not before it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the base
        ' form still releases its own resources.
        Try
            ' The container is released only on an explicit Dispose, where disposing is True.
            ' During finalization it is left alone, and the Nothing check covers a form that never
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each field a target for Handles clauses. Assigning a new control to a field
    ''' moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlEsquerda As System.Windows.Forms.Panel
    Friend WithEvents pnlMes As System.Windows.Forms.Panel
    Friend WithEvents pnlLivro As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuLivro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigurar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tstListagem As System.Windows.Forms.ToolStripButton
    Friend WithEvents dGridLivro As System.Windows.Forms.DataGridView
    Friend WithEvents CopiarBDadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopiarBD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRestaurarBD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblEmpresa As System.Windows.Forms.Label
    Friend WithEvents CadastrarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSenha As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHistorico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picCalendario As System.Windows.Forms.PictureBox
    Friend WithEvents mnuIncluirAno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEmpresa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents lblTotalEntrada As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDiaE As System.Windows.Forms.Label
    Friend WithEvents btnSalvarE As System.Windows.Forms.Button
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents btnNovaE As System.Windows.Forms.Button
    Friend WithEvents pnlEditarE As System.Windows.Forms.Panel
    Friend WithEvents txtHistoricoEC As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValorE As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbHistoricoE As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnExcluirE As System.Windows.Forms.Button
    Friend WithEvents lblDiaS As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblTotalSaida As System.Windows.Forms.Label
    Friend WithEvents pnlEditarS As System.Windows.Forms.Panel
    Friend WithEvents txtHistoricoSC As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSalvarS As System.Windows.Forms.Button
    Friend WithEvents btnNovaS As System.Windows.Forms.Button
    Friend WithEvents txtValorS As System.Windows.Forms.TextBox
    Friend WithEvents btnExcluirS As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbHistoricoS As System.Windows.Forms.ComboBox
    Friend WithEvents btnAtualizarLC As System.Windows.Forms.Button
    Friend WithEvents rchTeste As System.Windows.Forms.RichTextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents picMesSeguinte As System.Windows.Forms.PictureBox
    Friend WithEvents picMesAnterior As System.Windows.Forms.PictureBox
    Friend WithEvents tstEscritaDoLivro As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstHistorico As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlTotalE As System.Windows.Forms.Panel
    Friend WithEvents pnlTotalS As System.Windows.Forms.Panel
    Friend WithEvents pnlBtn As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' Class-level Dim fields are Private to frmMain, and these Integers start at 0 until a handler
    ''' assigns them.
    ''' </summary>
    Dim indexGridE As Integer
    Dim indexGridS As Integer

    ''' <summary>
    ''' Every Boolean flag from here on starts False, because that is the default for the type. Each
    ''' one stays False until a handler sets it.
    ''' </summary>
    Dim formLoading As Boolean
    Dim cliqueGridEntrada As Boolean
    Dim cliqueGridSaida As Boolean

    ''' <summary>
    ''' These flags let handlers record what triggered the current event. Any new path that changes
    ''' the same controls has to set or clear them consistently with the existing handlers.
    ''' </summary>
    Dim rowSelProgramaticamente As Boolean
    Dim cliquecmbAno As Boolean
    Dim cliquecmbMes As Boolean
    Dim ESexcluida As Boolean
    Dim dataInvalida As Boolean

    Dim cliqueZerarLinha As Boolean
    Dim ESmodificada As Boolean
    Dim HistoricoModificado As Boolean

    ''' <summary>
    ''' This flag also starts False and is private to the form, like the flags above it.
    ''' </summary>
    Dim salvarES As Boolean

    ''' <summary>
    ''' saldoFound starts at 1 instead of the Decimal default of 0, and diaFound starts at
    ''' String.Empty instead of Nothing. Code that reads either field before any assignment sees
    ''' these starting values.
    ''' </summary>
    Dim saldoFound As Decimal = 1
    Dim diaFound As String = String.Empty

End Class
