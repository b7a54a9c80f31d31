' Declares the control fields and per-instance state of a Windows Forms window, builds the
' controls in the constructor through InitializeComponent and releases them in Dispose. The
' controls include three DataGridView instances, a TabControl with two pages, panels, combo boxes,
' text boxes, picture boxes and tool strip buttons. Each is held as a Friend WithEvents field so
' that methods of this partial class can handle its events with Handles clauses. Class-level
' Boolean, Integer, Decimal and String fields hold state that the form's code shares between
' calls. Public fields hold a window state string, an origin and a size that code outside the form
' can read or set.
Imports DAO
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainFlow
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from other code in the same assembly. WithEvents means
    ''' that assigning a new control to the field moves any Handles-clause handlers onto the new
    ''' instance, and each field stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSair As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlSeparador As System.Windows.Forms.Panel
    Friend WithEvents pnlES As System.Windows.Forms.Panel
    Friend WithEvents pnlBtn As System.Windows.Forms.Panel
    Friend WithEvents btnZerarLinha As System.Windows.Forms.Button
    Friend WithEvents btnAtualizarLC As System.Windows.Forms.Button
    Friend WithEvents tabES As System.Windows.Forms.TabControl
    Friend WithEvents tabEntrada As System.Windows.Forms.TabPage
    Friend WithEvents lblTotalEntrada As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents dGridEntrada As System.Windows.Forms.DataGridView
    Friend WithEvents lblDiaE As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents pnlEditarE As System.Windows.Forms.Panel
    Friend WithEvents txtHistoricoEC As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValorE As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSalvarE As System.Windows.Forms.Button
    Friend WithEvents cmbHistoricoE As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnNovaE As System.Windows.Forms.Button
    Friend WithEvents btnExcluirE As System.Windows.Forms.Button
    Friend WithEvents tabSaida As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTotalSaida As System.Windows.Forms.Label
    Friend WithEvents dGridSaida As System.Windows.Forms.DataGridView
    Friend WithEvents lblDiaS As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlEditarS As System.Windows.Forms.Panel
    Friend WithEvents txtHistoricoSC As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSalvarS As System.Windows.Forms.Button
    Friend WithEvents btnNovaS As System.Windows.Forms.Button
    Friend WithEvents txtValorS As System.Windows.Forms.TextBox
    Friend WithEvents btnExcluirS As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbHistoricoS As System.Windows.Forms.ComboBox
    Friend WithEvents txtDinheiro As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlHistoricoLivro As System.Windows.Forms.Panel
    Friend WithEvents txtHistoricoLivro As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlEsquerda As System.Windows.Forms.Panel
    Friend WithEvents txtConfig As System.Windows.Forms.TextBox
    Friend WithEvents pnlLivro As System.Windows.Forms.Panel
    Friend WithEvents lblTotalE As System.Windows.Forms.Label
    Friend WithEvents lblTotalS As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rchTeste As System.Windows.Forms.RichTextBox
    Friend WithEvents lblDiaSAnterior As System.Windows.Forms.Label
    Friend WithEvents lblSaldoMensalAnterior As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dGridLivro As System.Windows.Forms.DataGridView
    Friend WithEvents pnlMes As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picMesSeguinte As System.Windows.Forms.PictureBox
    Friend WithEvents picMesAnterior As System.Windows.Forms.PictureBox
    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbAno As System.Windows.Forms.ComboBox
    Friend WithEvents picCalendario As System.Windows.Forms.PictureBox
    Friend WithEvents lblEmpresa As System.Windows.Forms.Label
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents pnlEtitulo As System.Windows.Forms.Panel
    Friend WithEvents pnlGridS As System.Windows.Forms.Panel
    Friend WithEvents pnlStitulo As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picIncluirHistoricoE As System.Windows.Forms.PictureBox
    Friend WithEvents picIncluirHistoricoS As System.Windows.Forms.PictureBox
    Friend WithEvents lblIdHistoricoE As System.Windows.Forms.Label
    Friend WithEvents lblIdPessoaE As System.Windows.Forms.Label
    Friend WithEvents lblIdHistoricoS As System.Windows.Forms.Label
    Friend WithEvents lblIdPessoaS As System.Windows.Forms.Label
    Friend WithEvents picPessoaE As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCpfCnpjE As System.Windows.Forms.TextBox
    Friend WithEvents cmbPessoaE As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents picPessoaS As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCpfCnpjS As System.Windows.Forms.TextBox
    Friend WithEvents cmbPessoaS As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnRecibo As System.Windows.Forms.Button
    Friend WithEvents tstPessoa As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstRecibo As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPadrao As System.Windows.Forms.TextBox

#Region "Inicialização"

    ''' <summary>
    ''' Dim at class level declares Private instance fields. These Integers start at 0 and the
    ''' Booleans below start at False, so each new form instance begins with this state at the
    ''' language defaults except where an initializer is given.
    ''' </summary>
    Dim indexGridE As Integer
    Dim indexGridS As Integer
    ''' <summary>
    ''' formLoading is the only Boolean here that starts True, so any check of it reads True until
    ''' some code sets it False.
    ''' </summary>
    Dim formLoading As Boolean = True
    Dim cliqueGridEntrada As Boolean
    Dim cliqueGridSaida As Boolean
    Dim rowSelProgramaticamente As Boolean
    Dim cliquecmbAno As Boolean
    Dim cliquecmbMes As Boolean
    Dim ESexcluida As Boolean
    Dim dataInvalida As Boolean
    Dim cliqueZerarLinha As Boolean
    Dim ESmodificada As Boolean
    Dim HistoricoModificado As Boolean
    Dim salvarES As Boolean
    ''' <summary>
    ''' saldoFound starts at 1 rather than the Decimal default of 0, and diaFound starts as an empty
    ''' string rather than Nothing. Reads made before any other assignment see those values, and
    ''' string methods called on diaFound do not throw.
    ''' </summary>
    Dim saldoFound As Decimal = 1
    Dim diaFound As String = String.Empty

    ''' <summary>
    ''' These public fields are instance members, so each frmMainFlow object carries its own copy.
    ''' Their defaults give the state string "Normal", an origin of 0,0 and a size of 1035 by 740.
    ''' </summary>
    Public strMinMax_Flow As String = "Normal"
    Public xOrigem_Flow As Integer = 0
    Public yOrigem_Flow As Integer = 0
    Public wSize_Flow As Integer = 1035
    Public hSize_Flow As Integer = 740

    ''' <summary>
    ''' arrConfig_Flow is declared without bounds, so it is Nothing until an array is assigned, and
    ''' indexing it or reading Length before then throws NullReferenceException.
    ''' </summary>
    Dim arrConfig_Flow() As String

#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the control fields are set before any later construction
    ''' code. Code placed after this call can use the controls, while code placed before it would
    ''' find them Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Form disposal run even if disposing the components
        ' container throws.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is only disposed on an explicit
            ' Dispose. The IsNot Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets Form release its own handle and child controls under
            ' the same explicit-or-finalizer rule.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
