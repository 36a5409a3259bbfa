<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrearServicio
    Inherits Telerik.WinControls.UI.RadForm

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
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.cboTecnicoAviso = New Telerik.WinControls.UI.RadDropDownList()
        Me.cboTecnicoDestino = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtServicio = New Telerik.WinControls.UI.RadTextBox()
        Me.cmdCancelar = New Telerik.WinControls.UI.RadButton()
        Me.cmdCrearServicio = New Telerik.WinControls.UI.RadButton()
        Me.dtpFechaDestino = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.txtEmailTecnicoDestino = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTecnicoAviso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboTecnicoDestino, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCrearServicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaDestino, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailTecnicoDestino, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.RadLabel1.Location = New System.Drawing.Point(12, 15)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(109, 22)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "Técnico de aviso"
        '
        'RadLabel2
        '
        Me.RadLabel2.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.RadLabel2.Location = New System.Drawing.Point(12, 46)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(124, 22)
        Me.RadLabel2.TabIndex = 1
        Me.RadLabel2.Text = "Técnico de destino"
        '
        'cboTecnicoAviso
        '
        Me.cboTecnicoAviso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTecnicoAviso.DropDownAnimationEnabled = False
        Me.cboTecnicoAviso.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cboTecnicoAviso.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.cboTecnicoAviso.Location = New System.Drawing.Point(142, 13)
        Me.cboTecnicoAviso.Name = "cboTecnicoAviso"
        Me.cboTecnicoAviso.Size = New System.Drawing.Size(336, 25)
        Me.cboTecnicoAviso.TabIndex = 0
        Me.cboTecnicoAviso.ThemeName = "TelerikMetro"
        '
        'cboTecnicoDestino
        '
        Me.cboTecnicoDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTecnicoDestino.DropDownAnimationEnabled = False
        Me.cboTecnicoDestino.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cboTecnicoDestino.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.cboTecnicoDestino.Location = New System.Drawing.Point(142, 44)
        Me.cboTecnicoDestino.Name = "cboTecnicoDestino"
        Me.cboTecnicoDestino.Size = New System.Drawing.Size(336, 25)
        Me.cboTecnicoDestino.TabIndex = 1
        Me.cboTecnicoDestino.ThemeName = "TelerikMetro"
        '
        'RadLabel3
        '
        Me.RadLabel3.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.RadLabel3.Location = New System.Drawing.Point(12, 106)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(55, 22)
        Me.RadLabel3.TabIndex = 7
        Me.RadLabel3.Text = "Servicio"
        '
        'txtServicio
        '
        Me.txtServicio.AcceptsReturn = True
        Me.txtServicio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServicio.AutoSize = False
        Me.txtServicio.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.txtServicio.Location = New System.Drawing.Point(12, 135)
        Me.txtServicio.Multiline = True
        Me.txtServicio.Name = "txtServicio"
        Me.txtServicio.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtServicio.Size = New System.Drawing.Size(466, 148)
        Me.txtServicio.TabIndex = 4
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdCancelar.Location = New System.Drawing.Point(347, 289)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(131, 34)
        Me.cmdCancelar.TabIndex = 6
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.ThemeName = "Desert"
        '
        'cmdCrearServicio
        '
        Me.cmdCrearServicio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCrearServicio.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdCrearServicio.Location = New System.Drawing.Point(12, 289)
        Me.cmdCrearServicio.Name = "cmdCrearServicio"
        Me.cmdCrearServicio.Size = New System.Drawing.Size(329, 34)
        Me.cmdCrearServicio.TabIndex = 5
        Me.cmdCrearServicio.Text = "Crear &Servicio"
        Me.cmdCrearServicio.ThemeName = "Office2010Blue"
        '
        'dtpFechaDestino
        '
        Me.dtpFechaDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaDestino.AutoSize = False
        Me.dtpFechaDestino.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.dtpFechaDestino.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaDestino.Location = New System.Drawing.Point(321, 105)
        Me.dtpFechaDestino.Name = "dtpFechaDestino"
        Me.dtpFechaDestino.Size = New System.Drawing.Size(157, 24)
        Me.dtpFechaDestino.TabIndex = 3
        Me.dtpFechaDestino.TabStop = False
        Me.dtpFechaDestino.Text = "22/02/2017"
        Me.dtpFechaDestino.Value = New Date(2017, 2, 22, 18, 7, 16, 632)
        '
        'RadLabel4
        '
        Me.RadLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel4.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.RadLabel4.Location = New System.Drawing.Point(222, 106)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(93, 22)
        Me.RadLabel4.TabIndex = 8
        Me.RadLabel4.Text = "Fecha destino"
        '
        'RadLabel5
        '
        Me.RadLabel5.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.RadLabel5.Location = New System.Drawing.Point(12, 76)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(116, 22)
        Me.RadLabel5.TabIndex = 9
        Me.RadLabel5.Text = "Email téc. destino"
        '
        'txtEmailTecnicoDestino
        '
        Me.txtEmailTecnicoDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailTecnicoDestino.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.txtEmailTecnicoDestino.Location = New System.Drawing.Point(142, 75)
        Me.txtEmailTecnicoDestino.Name = "txtEmailTecnicoDestino"
        Me.txtEmailTecnicoDestino.Size = New System.Drawing.Size(336, 24)
        Me.txtEmailTecnicoDestino.TabIndex = 2
        '
        'frmCrearServicio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(490, 337)
        Me.Controls.Add(Me.txtEmailTecnicoDestino)
        Me.Controls.Add(Me.RadLabel5)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.dtpFechaDestino)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdCrearServicio)
        Me.Controls.Add(Me.txtServicio)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.cboTecnicoDestino)
        Me.Controls.Add(Me.cboTecnicoAviso)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.RadLabel1)
        Me.Name = "frmCrearServicio"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WinCRM - Módulo SAT - Crear Servicio en Eurowin"
        Me.ThemeName = "Office2010Blue"
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTecnicoAviso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboTecnicoDestino, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancelar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCrearServicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaDestino, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailTecnicoDestino, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cboTecnicoAviso As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cboTecnicoDestino As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtServicio As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmdCancelar As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdCrearServicio As Telerik.WinControls.UI.RadButton
    Friend WithEvents dtpFechaDestino As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtEmailTecnicoDestino As Telerik.WinControls.UI.RadTextBox
End Class
