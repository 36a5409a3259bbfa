<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailCliente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailCliente))
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.lstPara = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtMensaje = New Telerik.WinControls.UI.RadTextBox()
        Me.chRecibirCopia = New System.Windows.Forms.CheckBox()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.cmdEnviar = New Telerik.WinControls.UI.RadButton()
        Me.cmdCancelar = New Telerik.WinControls.UI.RadButton()
        Me.cmdAdjuntar = New Telerik.WinControls.UI.RadButton()
        Me.txtDe = New Telerik.WinControls.UI.RadTextBox()
        Me.lblArchivoAdjunto = New Telerik.WinControls.UI.RadLabel()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstPara, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMensaje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEnviar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdjuntar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblArchivoAdjunto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadLabel1.Location = New System.Drawing.Point(12, 13)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(27, 21)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "De:"
        '
        'lstPara
        '
        Me.lstPara.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPara.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lstPara.Location = New System.Drawing.Point(71, 41)
        Me.lstPara.Name = "lstPara"
        Me.lstPara.Size = New System.Drawing.Size(319, 23)
        Me.lstPara.TabIndex = 1
        '
        'txtMensaje
        '
        Me.txtMensaje.AcceptsReturn = True
        Me.txtMensaje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMensaje.AutoSize = False
        Me.txtMensaje.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtMensaje.Location = New System.Drawing.Point(12, 97)
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMensaje.Size = New System.Drawing.Size(378, 158)
        Me.txtMensaje.TabIndex = 3
        '
        'chRecibirCopia
        '
        Me.chRecibirCopia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chRecibirCopia.AutoSize = True
        Me.chRecibirCopia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chRecibirCopia.Location = New System.Drawing.Point(12, 288)
        Me.chRecibirCopia.Name = "chRecibirCopia"
        Me.chRecibirCopia.Size = New System.Drawing.Size(147, 23)
        Me.chRecibirCopia.TabIndex = 5
        Me.chRecibirCopia.Text = "Quiero recibir copia"
        Me.chRecibirCopia.UseVisualStyleBackColor = True
        '
        'RadLabel2
        '
        Me.RadLabel2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadLabel2.Location = New System.Drawing.Point(12, 41)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(36, 21)
        Me.RadLabel2.TabIndex = 5
        Me.RadLabel2.Text = "Para:"
        '
        'RadLabel4
        '
        Me.RadLabel4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadLabel4.Location = New System.Drawing.Point(12, 70)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(61, 21)
        Me.RadLabel4.TabIndex = 7
        Me.RadLabel4.Text = "Mensaje:"
        '
        'cmdEnviar
        '
        Me.cmdEnviar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEnviar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEnviar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdEnviar.Location = New System.Drawing.Point(178, 323)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(103, 34)
        Me.cmdEnviar.TabIndex = 6
        Me.cmdEnviar.Text = "&Enviar"
        Me.cmdEnviar.ThemeName = "Office2010Blue"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdCancelar.Location = New System.Drawing.Point(287, 323)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(103, 34)
        Me.cmdCancelar.TabIndex = 7
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.ThemeName = "Desert"
        '
        'cmdAdjuntar
        '
        Me.cmdAdjuntar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdjuntar.Image = CType(resources.GetObject("cmdAdjuntar.Image"), System.Drawing.Image)
        Me.cmdAdjuntar.ImageAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAdjuntar.Location = New System.Drawing.Point(12, 261)
        Me.cmdAdjuntar.Name = "cmdAdjuntar"
        Me.cmdAdjuntar.Size = New System.Drawing.Size(110, 24)
        Me.cmdAdjuntar.TabIndex = 4
        Me.cmdAdjuntar.Text = "Adjuntar"
        '
        'txtDe
        '
        Me.txtDe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDe.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtDe.Location = New System.Drawing.Point(71, 12)
        Me.txtDe.Name = "txtDe"
        Me.txtDe.ReadOnly = True
        Me.txtDe.Size = New System.Drawing.Size(319, 23)
        Me.txtDe.TabIndex = 0
        '
        'lblArchivoAdjunto
        '
        Me.lblArchivoAdjunto.Location = New System.Drawing.Point(128, 261)
        Me.lblArchivoAdjunto.Name = "lblArchivoAdjunto"
        Me.lblArchivoAdjunto.Size = New System.Drawing.Size(2, 2)
        Me.lblArchivoAdjunto.TabIndex = 13
        '
        'frmEmailCliente
        '
        Me.AcceptButton = Me.cmdEnviar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(402, 369)
        Me.Controls.Add(Me.lblArchivoAdjunto)
        Me.Controls.Add(Me.txtDe)
        Me.Controls.Add(Me.cmdAdjuntar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdEnviar)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.chRecibirCopia)
        Me.Controls.Add(Me.txtMensaje)
        Me.Controls.Add(Me.lstPara)
        Me.Controls.Add(Me.RadLabel1)
        Me.Name = "frmEmailCliente"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WinCRM - Módulo SAT - Enviar notificación al cliente"
        Me.ThemeName = "Office2010Blue"
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstPara, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMensaje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEnviar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancelar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdjuntar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblArchivoAdjunto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lstPara As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtMensaje As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chRecibirCopia As System.Windows.Forms.CheckBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdEnviar As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdCancelar As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdAdjuntar As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtDe As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblArchivoAdjunto As Telerik.WinControls.UI.RadLabel
End Class
