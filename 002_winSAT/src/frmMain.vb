Imports WinSat.Utilidades
Imports Telerik
Imports System.Security.Cryptography
Imports Telerik.WinControls.UI
Imports System.Net.Mail
Imports System.Threading
Imports Telerik.WinControls
Imports WinSat.Tablas

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Before any tick changes them, the counter starts at 3 minutes and 0 seconds.
    ''' </summary>
    Dim Segundos As Integer = 0
    Dim minutos As Integer = 3
    Dim CodigoCliente As String = ""
    Dim NombreCliente As String = ""
    ''' <summary>
    ''' These date and time parts all default to 0 until they are filled in.
    ''' </summary>
    Dim Dia As Integer
    Dim Mes As Integer
    Dim Ano As Integer
    Dim Hora As Integer
    Dim Minuto As Integer
    Dim Segundo As Integer
    ''' <summary>
    ''' IdCliente starts at 0 before any customer is picked, so 0 has to be treated as no customer
    ''' selected.
    ''' </summary>
    Dim IdCliente As Integer = 0
    Dim Fecha As String = ""
    Dim HoraInicio As String = ""
    Dim IdTareaPadre As String = ""
    ''' <summary>
    ''' UsaPrioridades has no initializer, so it is False until something sets it.
    ''' </summary>
    Dim UsaPrioridades As Boolean
    ''' <summary>
    ''' WithEvents ties any Handles Crono.Tick clause to whichever Timer the field currently holds.
    ''' Assigning a new Timer moves those handlers to it, and the old one keeps running unless it is
    ''' stopped first. The timer is never added to components, so disposing the container does not
    ''' dispose it.
    ''' </summary>
    Private WithEvents Crono As New System.Windows.Forms.Timer
    ''' <summary>
    ''' The array stays Nothing until something assigns it. Check for Nothing before reading Length
    ''' or looping over it.
    ''' </summary>
    Private IdsTecnicosAsignados() As Integer
    ''' <summary>
    ''' These ten tooltips are created without a container, so disposing components leaves them
    ''' alone.
    ''' </summary>
    Private tt1 As New ToolTip
    Private tt2 As New ToolTip
    Private tt3 As New ToolTip
    Private tt4 As New ToolTip
    Private tt5 As New ToolTip
    Private tt6 As New ToolTip
    Private tt7 As New ToolTip
    Private tt8 As New ToolTip
    Private tt9 As New ToolTip
    Private tt10 As New ToolTip
    ''' <summary>
    ''' Pausado starts False, the Boolean default, so a new form starts unpaused.
    ''' </summary>
    Dim Pausado As Boolean
    Dim checkDefecto As Boolean = False

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field stays Nothing until InitializeComponent creates it. Because they are
    ''' WithEvents, their Handles clauses only begin firing once that assignment happens.
    ''' </summary>
    Friend WithEvents mnuMarcarTareaCompletada As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmMarcarCompletada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2010BlueTheme1 As Telerik.WinControls.Themes.Office2010BlueTheme
    Friend WithEvents txtConsulta As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBusqueda As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblAsunto As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BreezeTheme1 As Telerik.WinControls.Themes.BreezeTheme
    Friend WithEvents chTareaCompleta As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents cboAsunto As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lstClientes As Telerik.WinControls.UI.RadListControl
    Friend WithEvents chTareasDptoSeleccionado As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pbTelefono As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbLocalizacion As System.Windows.Forms.PictureBox
    Friend WithEvents RadPanel4 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents lblTiempo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cboDepartamento As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadSeparator1 As Telerik.WinControls.UI.RadSeparator
    Friend WithEvents DesertTheme1 As Telerik.WinControls.Themes.DesertTheme
    Friend WithEvents dgvTareasIncompletas As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Office2010SilverTheme1 As Telerik.WinControls.Themes.Office2010SilverTheme
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents tsbCerrarSinGuardar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbGuardarYCerrar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbSalir As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbReenviar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbPausar As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbGuardarYNueva As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbResetearSettings As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbCRM As Telerik.WinControls.UI.RadButton
    Friend WithEvents tsbBuscar As Telerik.WinControls.UI.RadButton
    Friend WithEvents TelerikMetroTheme1 As Telerik.WinControls.Themes.TelerikMetroTheme
    Friend WithEvents lblClienteSeleccionado As System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' Field initializers run before this body, so Crono and the tooltips already exist when
    ''' InitializeComponent runs. The designer controls stay Nothing until InitializeComponent
    ''' returns, so any code added here must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
