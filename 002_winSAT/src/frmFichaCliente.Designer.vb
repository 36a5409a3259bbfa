Imports Telerik.WinControls
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFichaCliente
    Inherits Telerik.WinControls.UI.RadForm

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

    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtNombre As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtNombreComercial As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents page1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents txtCodPost As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDireccion As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtNIF As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents page2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents page3 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents txtEmail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtProvincia As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtLocalidad As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents dgvContactos As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtObservaciones As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWeb As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdAceptar As Telerik.WinControls.UI.RadButton
    Friend WithEvents page4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents lstClasificaciones As Telerik.WinControls.UI.RadListView
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents page5 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents cmdUltimaTarea As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtTarea As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDuracion As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHoraInicio As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents dtpFecha As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblNumTarea As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTecnico As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmdTareaAnterior As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdTareaSiguiente As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdPrimeraTarea As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDepartamento As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblERP As Telerik.WinControls.UI.RadLabel
End Class
