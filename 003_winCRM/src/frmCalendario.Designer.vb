<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DiseñoImpresiónDiaria1 As Telerik.WinControls.UI.SchedulerDailyPrintStyle = New Telerik.WinControls.UI.SchedulerDailyPrintStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario))
        Me.navCalendario = New Telerik.WinControls.UI.RadSchedulerNavigator()
        Me.calCalendario = New Telerik.WinControls.UI.RadScheduler()
        Me.lblTecnico = New System.Windows.Forms.Label()
        Me.cboTecnico = New System.Windows.Forms.ComboBox()
        Me.RadContextMenu1 = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.radMenuItemEditar = New Telerik.WinControls.UI.RadMenuItem()
        Me.radMenuItemEliminar = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.radMenuItemVerCliente = New Telerik.WinControls.UI.RadMenuItem()
        Me.cmdRecargar = New System.Windows.Forms.Button()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        CType(Me.navCalendario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.navCalendario.SuspendLayout()
        CType(Me.calCalendario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'navCalendario
        '
        Me.navCalendario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.navCalendario.AssociatedScheduler = Me.calCalendario
        Me.navCalendario.Controls.Add(Me.lblTecnico)
        Me.navCalendario.Controls.Add(Me.cboTecnico)
        Me.navCalendario.DateFormat = "dd/MM/yyyy"
        Me.navCalendario.Location = New System.Drawing.Point(16, 15)
        Me.navCalendario.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.navCalendario.Name = "navCalendario"
        Me.navCalendario.NavigationStep = 7
        Me.navCalendario.NavigationStepType = CType(3, Telerik.WinControls.UI.NavigationStepTypes)
        Me.navCalendario.RootElement.StretchVertically = False
        Me.navCalendario.Size = New System.Drawing.Size(787, 77)
        Me.navCalendario.TabIndex = 2
        Me.navCalendario.Text = "RadSchedulerNavigator1"
        '
        'calCalendario
        '
        Me.calCalendario.ActiveViewType = Telerik.WinControls.UI.SchedulerViewType.Week
        Me.calCalendario.AllowAppointmentCreateInline = False
        Me.calCalendario.AllowAppointmentMove = False
        Me.calCalendario.AllowAppointmentResize = False
        Me.calCalendario.AllowAppointmentsMultiSelect = True
        Me.calCalendario.AllowCopyPaste = CType(0, Telerik.WinControls.UI.CopyPasteMode)
        Me.calCalendario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.calCalendario.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.calCalendario.Location = New System.Drawing.Point(16, 93)
        Me.calCalendario.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.calCalendario.Name = "calCalendario"
        DiseñoImpresiónDiaria1.AppointmentFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DiseñoImpresiónDiaria1.DateEndRange = New Date(2016, 1, 30, 0, 0, 0, 0)
        DiseñoImpresiónDiaria1.DateHeadingFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        DiseñoImpresiónDiaria1.DateStartRange = New Date(2016, 1, 25, 0, 0, 0, 0)
        DiseñoImpresiónDiaria1.PageHeadingFont = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Bold)
        Me.calCalendario.PrintStyle = DiseñoImpresiónDiaria1
        Me.calCalendario.Size = New System.Drawing.Size(959, 492)
        Me.calCalendario.TabIndex = 1
        Me.calCalendario.Text = "RadScheduler1"
        '
        'lblTecnico
        '
        Me.lblTecnico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTecnico.AutoSize = True
        Me.lblTecnico.BackColor = System.Drawing.Color.Transparent
        Me.lblTecnico.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblTecnico.Location = New System.Drawing.Point(464, 39)
        Me.lblTecnico.Name = "lblTecnico"
        Me.lblTecnico.Size = New System.Drawing.Size(60, 20)
        Me.lblTecnico.TabIndex = 23
        Me.lblTecnico.Text = "Técnico"
        '
        'cboTecnico
        '
        Me.cboTecnico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTecnico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTecnico.FormattingEnabled = True
        Me.cboTecnico.Location = New System.Drawing.Point(529, 38)
        Me.cboTecnico.Name = "cboTecnico"
        Me.cboTecnico.Size = New System.Drawing.Size(174, 24)
        Me.cboTecnico.TabIndex = 24
        '
        'RadContextMenu1
        '
        Me.RadContextMenu1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.radMenuItemEditar, Me.radMenuItemEliminar, Me.RadMenuSeparatorItem1, Me.radMenuItemVerCliente})
        '
        'radMenuItemEditar
        '
        Me.radMenuItemEditar.AccessibleDescription = "Editar tarea"
        Me.radMenuItemEditar.AccessibleName = "Editar tarea"
        Me.radMenuItemEditar.Name = "radMenuItemEditar"
        Me.radMenuItemEditar.Text = "&Ver tarea"
        '
        'radMenuItemEliminar
        '
        Me.radMenuItemEliminar.AccessibleDescription = "Eliminar tarea"
        Me.radMenuItemEliminar.AccessibleName = "Eliminar tarea"
        Me.radMenuItemEliminar.Name = "radMenuItemEliminar"
        Me.radMenuItemEliminar.Text = "&Eliminar tarea"
        '
        'RadMenuSeparatorItem1
        '
        Me.RadMenuSeparatorItem1.AccessibleDescription = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.AccessibleName = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.Text = "RadMenuSeparatorItem1"
        '
        'radMenuItemVerCliente
        '
        Me.radMenuItemVerCliente.AccessibleDescription = "Ver Cliente"
        Me.radMenuItemVerCliente.AccessibleName = "Ver Cliente"
        Me.radMenuItemVerCliente.Name = "radMenuItemVerCliente"
        Me.radMenuItemVerCliente.Text = "Ver &Cliente"
        '
        'cmdRecargar
        '
        Me.cmdRecargar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRecargar.Image = CType(resources.GetObject("cmdRecargar.Image"), System.Drawing.Image)
        Me.cmdRecargar.Location = New System.Drawing.Point(809, 15)
        Me.cmdRecargar.Name = "cmdRecargar"
        Me.cmdRecargar.Size = New System.Drawing.Size(80, 73)
        Me.cmdRecargar.TabIndex = 21
        Me.cmdRecargar.Text = "&Recargar"
        Me.cmdRecargar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRecargar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"), System.Drawing.Image)
        Me.cmdCerrar.Location = New System.Drawing.Point(895, 15)
        Me.cmdCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(80, 73)
        Me.cmdCerrar.TabIndex = 20
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrar.UseVisualStyleBackColor = False
        '
        'frmCalendario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(991, 605)
        Me.Controls.Add(Me.cmdRecargar)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.navCalendario)
        Me.Controls.Add(Me.calCalendario)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmCalendario"
        Me.Text = "Calendario"
        CType(Me.navCalendario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.navCalendario.ResumeLayout(False)
        Me.navCalendario.PerformLayout()
        CType(Me.calCalendario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents calCalendario As Telerik.WinControls.UI.RadScheduler
    Friend WithEvents navCalendario As Telerik.WinControls.UI.RadSchedulerNavigator
    Friend WithEvents cmdCerrar As Button
    Friend WithEvents cmdRecargar As Button
    Friend WithEvents lblTecnico As Label
    Friend WithEvents cboTecnico As ComboBox
    Friend WithEvents RadContextMenu1 As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents radMenuItemEditar As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents radMenuItemEliminar As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents radMenuItemVerCliente As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
End Class
