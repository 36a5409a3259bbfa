Partial Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rcvGraficoEficiencia As Telerik.WinControls.UI.RadChartView
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblIncidenciasPendientes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblIncidenciasPendientesDpto As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPanel6 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTiempoMedioResolucion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents rcvGraficaIncidenciasDpto As Telerik.WinControls.UI.RadChartView
    Friend WithEvents lblPorcentajeEficiencia As System.Windows.Forms.Label
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents lblClienteInformacionAuxiliar As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblClienteLocalizacion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdMostrarPaneles As Telerik.WinControls.UI.RadButton
    Friend WithEvents object_cd0569ee_7b21_4481_bdbb_b220e739d37f As Telerik.WinControls.RootRadElement
    Friend WithEvents pbClasificacion3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion5 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion8 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion9 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion10 As System.Windows.Forms.PictureBox
    Friend WithEvents chEnviarMailCliente As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents chServicio As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents cboPrioridad As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPrioridad As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lnkTareaPadre As System.Windows.Forms.LinkLabel
    Friend WithEvents chMostrarTareasAsignadas As Telerik.WinControls.UI.RadCheckBox
End Class
