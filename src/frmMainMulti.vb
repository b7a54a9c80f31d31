' A partial Windows Forms class for a main window. It declares designer-managed fields for its
' controls: a main menu with separators, buttons, text boxes, a company combo box and edit panel,
' a masked CNPJ text box with CPF/CNPJ radio buttons, tooltip, dialogs and labels. It also holds
' two form-level flags and a user32 ShowWindow import. The constructor builds the controls, and
' the Dispose override releases the component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainMulti
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents, so any Handles clause on them stays attached to
    ''' whatever control the field currently holds; assigning a new control to a field rewires those
    ''' handlers.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblOwner As System.Windows.Forms.Label
    Friend WithEvents btnAbrirLivro As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuCadastrar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSenha As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProprietario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObterSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEntrarSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSerialAtual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopiarDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRestaurarDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAjuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTutorial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLicenca As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContato As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSobre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents pnlEditarEmpresa As System.Windows.Forms.Panel
    Friend WithEvents btnExcluirEmpresa As System.Windows.Forms.Button
    Friend WithEvents btnNovaEmpresa As System.Windows.Forms.Button
    Friend WithEvents btnSalvarEmpresa As System.Windows.Forms.Button
    Friend WithEvents txtInfEmpresa As System.Windows.Forms.TextBox
    Friend WithEvents txtEndEmpresa As System.Windows.Forms.TextBox
    Friend WithEvents txtNomeEmpresa As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label5 As Label
    Friend WithEvents mnuHistoricoES As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnCancelarE As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents mnuTermo As ToolStripMenuItem
    Friend WithEvents mnuLegislacao As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuAbertura As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripSeparator
    Friend WithEvents mnuEncerramento As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents mnuSeguranca As ToolStripMenuItem
    ''' <summary>
    ''' Typed as MaskedTextBox so input is constrained by a mask rather than accepted as free text.
    ''' </summary>
    Friend WithEvents txtCNPJ As MaskedTextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rdCnpj As RadioButton
    Friend WithEvents rdCPF As RadioButton
    Friend WithEvents lblVersao As Label
    Friend WithEvents mnuRede As ToolStripMenuItem
    Friend WithEvents txtPadrao As TextBox
    Friend WithEvents lblModulo As Label
    Friend WithEvents lblModulo1 As Label

    ''' <summary>
    ''' Both flags are plain Boolean fields and start as False until some code sets them.
    ''' </summary>
    Private formLoading As Boolean
    Private novaEmpresa As Boolean

    ''' <summary>
    ''' Declare maps this to the Win32 ShowWindow function. The handle is IntPtr so it fits both
    ''' 32-bit and 64-bit processes, and CmdShow takes one of the SW_ show-state constants. The
    ''' Boolean result reports whether the window was visible before the call, not whether the call
    ''' succeeded.
    ''' </summary>
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal CmdShow As Integer) As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, since until it does every control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only when disposing is True; on the finalizer path they may
            ' already be collected. The Nothing check covers forms whose container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then releases its child controls and window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
