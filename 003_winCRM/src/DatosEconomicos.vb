''' <summary>
''' A form that shows a CRM client's economic data from an ERP and lets the user block the client's
''' sales there, assign a collection technician and log a task. On load it reads a common-database
''' connection string from the CRM's Auxiliar table and derives from it the connection to the
''' default exercise. It then fills the ERP and technician combos, and selecting the first ERP entry
''' triggers cargarDatosERPSeleccionado. That method fills the dates, the sales totals and the grid
''' of pending payment forecasts, while the cargandoDatos flag keeps the change handlers from
''' writing values back during the load. A one-second timer counts how long the form stays open;
''' closing through cmdCerrar saves the next collection date and, when task text was typed, inserts
''' a completed task carrying that duration.
''' </summary>
Public Class DatosEconomicos
    ''' <summary>
    ''' Client code in the first ERP; cargarERPS only offers that ERP when the code starts with "43"
    ''' and is longer than seven characters.
    ''' </summary>
    Private mCodCliente1 As String
    Private mCodCliente2 As String
    ''' <summary>
    ''' The client's IdCliente in the CRM database, used for every CRM read and write in this form.
    ''' </summary>
    Private mIdClienteCRM As Integer
    ''' <summary>
    ''' Connection string to the first ERP's common database, read from Auxiliar under key
    ''' CadenaConexionEW1.
    ''' </summary>
    Private CADENA_CONEXION_COMUNES_1 As String
    Private CADENA_CONEXION_COMUNES_2 As String
    ''' <summary>
    ''' Connection to the default exercise's database, built in Load from the common string; an
    ''' empty or blank value keeps the matching ERP out of cbERP.
    ''' </summary>
    Private CADENA_EJERCICIO_1 As String = ""
    Private CADENA_EJERCICIO_2 As String = ""
    ''' <summary>
    ''' RUTA of the default exercise; it is replaced inside the exercise connection string to reach
    ''' the other exercises' databases.
    ''' </summary>
    Private rutaEurowinPredet As String
    ''' <summary>
    ''' ANY of the default exercise; it is replaced with a forecast's PERIODO to reach that period's
    ''' database, which only changes the string when this text appears in it.
    ''' </summary>
    Private anoEurowinPredet As String
    ''' <summary>
    ''' True while cargarDatosERPSeleccionado fills controls, so the CheckedChanged and
    ''' SelectedIndexChanged handlers skip their database updates.
    ''' </summary>
    Private cargandoDatos As Boolean = False
    ''' <summary>
    ''' Seconds the form has been open, incremented by timer_Tick and stored as the task duration on
    ''' close.
    ''' </summary>
    Private tiempo As Integer = 0
    ''' <summary>
    ''' Only stores the identifiers; every query waits until the Load event.
    ''' </summary>
    Public Sub New(ByVal idClienteCRM As Integer, ByVal codCliente1 As String, ByVal codCliente2 As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        mCodCliente1 = codCliente1
        mCodCliente2 = codCliente2
        mIdClienteCRM = idClienteCRM
    End Sub
    Private Sub DatosEconomicos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the parent's client area, so the form must be hosted inside a parent control when
        ' it loads, or Me.Parent is Nothing here.
        Me.Size = Me.Parent.ClientSize
        Me.Left = 0
        Me.Top = 0

        ' Ticks once per second so tiempo counts seconds for the task inserted in cmdCerrar_Click.
        timer.Interval = 1000
        timer.Start()

        Me.Text = "Datos Económicos - " & LeeUnCampo("SELECT NombreCliente FROM Clientes WHERE IdCliente=" & mIdClienteCRM, baseDatosUtilizando, 1).ToUpper

        ' An empty value skips the connection setup below, which leaves cbERP with no entries.
        CADENA_CONEXION_COMUNES_1 = CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='CadenaConexionEW1'", baseDatosUtilizando, 1))
        ' The second common string is left empty here, so the second block below and the second
        ' entry in cargarERPS are skipped.
        CADENA_CONEXION_COMUNES_2 = ""

        If CADENA_CONEXION_COMUNES_1 <> "" Then
            ' Swaps the catalog name for the default exercise's RUTA. Example: "Data
            ' Source=S;Initial Catalog=COMUN;User ID=u" gives the name "COMUN" (16 is the length
            ' of "Initial Catalog="); with RUTA "EJ01" the result is "Data Source=S;Initial
            ' Catalog=EJ01;User ID=u". Replace swaps every occurrence of the name anywhere in the
            ' string.
            Dim rutaEjercicio1 = LeeUnCampo("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", CADENA_CONEXION_COMUNES_1, 1).TrimEnd
            Dim nombreEjercicio1 As String = CADENA_CONEXION_COMUNES_1.Substring(CADENA_CONEXION_COMUNES_1.IndexOf("Initial Catalog=") + 16)
            If nombreEjercicio1.Contains(";") Then nombreEjercicio1 = nombreEjercicio1.Substring(0, nombreEjercicio1.IndexOf(";"))
            CADENA_EJERCICIO_1 = CADENA_CONEXION_COMUNES_1.Replace(nombreEjercicio1, rutaEjercicio1)
        End If
        ' Same derivation as above for the second ERP.
        If CADENA_CONEXION_COMUNES_2 <> "" Then
            Dim rutaEjercicio2 = LeeUnCampo("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", CADENA_CONEXION_COMUNES_2, 1).TrimEnd
            Dim nombreEjercicio2 As String = CADENA_CONEXION_COMUNES_2.Substring(CADENA_CONEXION_COMUNES_2.IndexOf("Initial Catalog=") + 16)
            If nombreEjercicio2.Contains(";") Then nombreEjercicio2 = nombreEjercicio2.Substring(0, nombreEjercicio2.IndexOf(";"))
            CADENA_EJERCICIO_2 = CADENA_CONEXION_COMUNES_2.Replace(nombreEjercicio2, rutaEjercicio2)

        End If
        ' Both combos must be filled before cbERP gets a selection, because that selection runs
        ' cargarDatosERPSeleccionado, which looks up the assigned technician among
        ' cbTecnicoAsignado's items.
        cargarERPS()
        cargarTecnicos()

        Try
            ' Fires cbERP_SelectedIndexChanged and loads the data; with no entries the index is
            ' out of range, the exception is swallowed and the form stays empty.
            cbERP.SelectedIndex = 0
        Catch ex As Exception
            'No hay empresas
        End Try
    End Sub
    ''' <summary>
    ''' Adds at most one combo entry per ERP, carrying both connection strings and the client code.
    ''' Example: "43000012" (eight characters) qualifies, while "4300001" (seven) or a code starting
    ''' "40" does not.
    ''' </summary>
    Private Sub cargarERPS()
        If CADENA_EJERCICIO_1.Trim <> "" Then
            If mCodCliente1.StartsWith("43") Then
                If mCodCliente1.Length > 7 Then
                    Dim ele As New elementoDesplegable
                    ele.CadenaComunes = CADENA_CONEXION_COMUNES_1
                    ' Takes the company name from the exercise's EMPRESA table, ordered by CODIGO
                    ' ascending.
                    ele.Nombre = LeeUnCampo("SELECT NOMBRE FROM EMPRESA ORDER BY CODIGO ASC", CADENA_EJERCICIO_1, 1)
                    ele.CadenaEjercicio = CADENA_EJERCICIO_1
                    ele.CodigoCliente = mCodCliente1
                    cbERP.Items.Add(ele)
                End If
            End If
        End If
        ' Same checks for the second ERP, whose exercise string stays empty with the Load code as
        ' it stands.
        If CADENA_EJERCICIO_2.Trim <> "" Then
            If mCodCliente2.StartsWith("43") Then
                If mCodCliente2.Length > 7 Then
                    Dim ele As New elementoDesplegable
                    ele.CadenaComunes = CADENA_CONEXION_COMUNES_2
                    ele.Nombre = LeeUnCampo("SELECT NOMBRE FROM EMPRESA ORDER BY CODIGO ASC", CADENA_EJERCICIO_2, 1)
                    ele.CadenaEjercicio = CADENA_EJERCICIO_2
                    ele.CodigoCliente = mCodCliente2
                    cbERP.Items.Add(ele)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills cbTecnicoAsignado from the CRM general database's Tecnicos table.
    ''' </summary>
    Private Sub cargarTecnicos()
        Dim dsTecnicos As DataSet = SelectSQL("SELECT * FROM Tecnicos", My.Settings.BDDWinCRMGeneral)

        ' A leading entry with an empty name lets the user clear the assignment; the selection
        ' handler writes NULL when the combo text is empty.
        Dim tec As New Tecnico
        tec.Nombre = ""
        cbTecnicoAsignado.Items.Add(tec)
        For Each dRow As DataRow In dsTecnicos.Tables(0).Rows
            Dim ele As New Tecnico
            ele.Nombre = CadenaSiNull(dRow("NombreTecnico"))
            ele.IdTecnico = dRow("IdTecnico")
            cbTecnicoAsignado.Items.Add(ele)
        Next
    End Sub
    ''' <summary>
    ''' Reloads every ERP-derived control for the selected entry. Runs on each cbERP change and
    ''' again after the forecast dialog closes, so all lists and totals are rebuilt from scratch.
    ''' Any uncaught error is shown in a message box and the loading flag is reset.
    ''' </summary>
    Private Sub cargarDatosERPSeleccionado()
        Try
            ' Set before any control is touched, because assigning chkVentasBloqueadas or
            ' cbTecnicoAsignado below would otherwise write those values straight back to the
            ' databases.
            cargandoDatos = True

            ' The cast requires an elementoDesplegable to be selected; a failure here lands in the
            ' outer Catch.
            Dim cadenaComunes As String = CType(cbERP.SelectedItem, elementoDesplegable).CadenaComunes
            Dim cadenaEjercicio = CType(cbERP.SelectedItem, elementoDesplegable).CadenaEjercicio
            Dim codCliente = CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente
            txtCodCliente.Text = codCliente

            ' Read from the common database on each selection, since the two ERP entries can have
            ' different default exercises.
            rutaEurowinPredet = LeeUnCampo("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", cadenaComunes, 1).TrimEnd
            anoEurowinPredet = LeeUnCampo("SELECT [ANY] FROM EJERCICI WHERE PREDET<>0", cadenaComunes, 1).TrimEnd
            Try
                ' A missing or unconvertible date hides the picker. The alta picker is shown
                ' before assignment and the baja picker after, but both end hidden on failure and
                ' visible on success.
                dtpFechaAlta.Visible = True
                dtpFechaAlta.Value = LeeUnCampo("SELECT F_ALTA FROM Clientes WHERE CODIGO='" & TextoSQL(codCliente) & "'", cadenaEjercicio, 1)
            Catch ex As Exception
                dtpFechaAlta.Visible = False
            End Try
            Try
                dtpFechaBaja.Value = LeeUnCampo("SELECT FECHA_BAJ FROM Clientes WHERE CODIGO='" & TextoSQL(codCliente) & "'", cadenaEjercicio, 1)
                dtpFechaBaja.Visible = True
            Catch ex As Exception
                dtpFechaBaja.Visible = False
            End Try
            ' Stays hidden unless some exercise has a delivery note for the client.
            dtpUltimaVenta.Visible = False
            ' Exercises newest first by ANY; this one list drives the last-sale search, the
            ' five-exercise sum and the promissory-note search below.
            Dim ds As DataSet = SelectSQL("SELECT RUTA FROM ejercici ORDER BY [ANY] DESC", cadenaComunes)
            For Each dRowEjercicio As DataRow In ds.Tables(0).Rows
                Try
                    ' Points the default exercise's connection at this exercise by swapping RUTA;
                    ' the first exercise returning rows gives the last sale, because rows are
                    ' ordered by FECHA descending.
                    Dim albaranesDeEjercicio As DataSet = SelectSQL("SELECT IMPORTE,FECHA FROM C_ALBVEN WHERE CLIENTE='" & TextoSQL(codCliente) & "' ORDER BY FECHA DESC", cadenaEjercicio.Replace(rutaEurowinPredet, CadenaSiNull(dRowEjercicio("RUTA")).TrimEnd))
                    If Not albaranesDeEjercicio Is Nothing Then
                        If albaranesDeEjercicio.Tables(0).Rows.Count > 0 Then
                            ' The loop ends at the newest exercise with sales; an exercise whose
                            ' query fails is skipped.
                            dtpUltimaVenta.Value = albaranesDeEjercicio.Tables(0).Rows(0)("FECHA")
                            dtpUltimaVenta.Visible = True
                            Exit For
                        End If
                    End If
                Catch ex As Exception
                    'Seguimos con el siguiente año
                End Try
            Next

            ' Counts successful exercises starting at 1, so the exit at 6 caps the sum at five.
            ' Example: with exercises A to G and C failing, A, B, D, E and F are summed; a failed
            ' exercise does not count, because the increment sits after the query in the Try.
            Dim limiteAnos As Integer = 1
            Dim ventas5Anos As Double = 0
            For Each dRowEjercicio As DataRow In ds.Tables(0).Rows
                Try
                    ventas5Anos = ventas5Anos + CeroSiNull(LeeUnCampo("SELECT SUM(IMPORTE) FROM C_ALBVEN WHERE CLIENTE='" & TextoSQL(codCliente) & "' ", cadenaEjercicio.Replace(rutaEurowinPredet, CadenaSiNull(dRowEjercicio("RUTA")).TrimEnd), 1))
                    limiteAnos = limiteAnos + 1
                    If limiteAnos = 6 Then Exit For
                Catch ex As Exception
                    'Seguimos con el siguiente año
                End Try
            Next

            ' Two decimals with thousands grouping per the current culture, e.g. 12345.6 gives
            ' "12.345,60 €" under Spanish settings.
            txtVentas5Anos.Text = String.Format("{0:#,##0.00}", ventas5Anos) & " €"

            ' Seller and payment method are resolved through the client's VENDEDOR and FPAG codes
            ' in one subquery each.
            txtVendedorAsignado.Text = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM Vendedor WHERE CODIGO IN (SELECT VENDEDOR FROM CLIENTES WHERE CODIGO='" & TextoSQL(codCliente) & "')", cadenaEjercicio, 1)).TrimEnd
            txtFormaPago.Text = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO IN (SELECT FPAG FROM CLIENTES WHERE CODIGO='" & TextoSQL(codCliente) & "')", cadenaEjercicio, 1)).TrimEnd
            chkVentasBloqueadas.Checked = BooleanSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSQL(codCliente) & "'", cadenaEjercicio, 1))

            'Técnicos
            Dim idTecnicoAsignado As Integer = CeroSiNull(LeeUnCampo("SELECT IdTecnicoCobro FROM Clientes WHERE IdCliente=" & mIdClienteCRM, My.Settings.BDDWinCRMGeneral, 1))
            ' Cleared first so that an assigned id matching no item leaves the combo with no
            ' selection.
            cbTecnicoAsignado.SelectedItem = Nothing
            Try
                For Each tecnico As Tecnico In cbTecnicoAsignado.Items
                    If tecnico.IdTecnico = idTecnicoAsignado Then
                        cbTecnicoAsignado.SelectedItem = tecnico
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Each distinct EMPRESA, FACTURA and ORDEN of the client's forecasts with an empty
            ' REFUNDIR becomes at most one grid row.
            Dim dsPrevisiones As DataSet = SelectSQL("SELECT DISTINCT EMPRESA,FACTURA,ORDEN FROM Previ_cl WHERE CLIENTE='" & TextoSQL(codCliente) & "' AND REFUNDIR=''", cadenaComunes)
            ' The earliest due date from today on; MaxValue while there is none
            Dim fechaMenor As Date = Date.MaxValue
            ' Sum of IMPORTE over the rows actually added to the grid, shown in
            ' txtPrevisionPagoPendientes.
            Dim sumaPendiente As Double = 0
            ' Cleared because this method runs again after frmDatosPrevision closes.
            dgvPrevisionesPendientes.Rows.Clear()
            For Each dRowPrev As DataRow In dsPrevisiones.Tables(0).Rows
                ' Only the first row of this result is judged. Descending COBRO puts rows with a
                ' collection date ahead of null ones under SQL Server's ordering, so a key with
                ' any collected row is judged by a collected row.
                Dim dsPrevis As DataSet = SelectSQL("SELECT * FROM PREVI_CL WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dRowPrev("EMPRESA"))) & "' AND CLIENTE='" & TextoSQL(codCliente) & "' AND FACTURA='" & TextoSQL(CadenaSiNull(dRowPrev("FACTURA"))) & "' AND ORDEN=" & dRowPrev("ORDEN") & " ORDER BY COBRO DESC, Impagado DESC", cadenaComunes)
                ' A forecast with a promissory note is judged by the note's record in PAGARE_C;
                ' the others by REMESA, COBRO, VENCIM and BANCO.
                If CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PAGARE")).Trim <> "" Then
                    Try
                        Dim remesa As DataRow = Nothing
                        ' Searches the exercises newest first and keeps the first record found;
                        ' Rows(0) throws on an empty result, which moves on to the next exercise
                        ' and leaves remesa Nothing if none matches.
                        For Each dRowEjercicio As DataRow In ds.Tables(0).Rows
                            Try
                                remesa = SelectSQL("SELECT * FROM PAGARE_C WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dRowPrev("EMPRESA"))) & "' AND CLIENTE='" & TextoSQL(codCliente) & "' AND PAGARE='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PAGARE"))) & "'", cadenaEjercicio.Replace(rutaEurowinPredet, CadenaSiNull(dRowEjercicio("RUTA")).TrimEnd)).Tables(0).Rows(0)
                                Exit For
                            Catch ex As Exception
                                'Continuamos con el siguiente ejercicio
                            End Try
                        Next

                        Try
                            ' Succeeds only when the note has an F_INGRESO date, and then nothing
                            ' is added. A null date, or a remesa left Nothing, throws into the
                            ' Catch, which is the path that lists the forecast as pending.
                            Dim fechaRemesa As DateTime = remesa("F_INGRESO")
                        Catch ex As Exception
                            ' A note found in no exercise falls due on the forecast's own date
                            Dim vencimiento As Object = If(remesa Is Nothing, dsPrevis.Tables(0).Rows(0)("VENCIM"), remesa("F_VTO"))
                            ' Grid columns: 0 company code, 1 company name, 2 invoice, 3 invoice
                            ' date, 4 due date, 5 amount, 6 FEC_OPER, 7 payment method, 8
                            ' observations, 9 ORDEN; columns 0, 2 and 9 are read back on double
                            ' click.
                            dgvPrevisionesPendientes.Rows.Add()
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA")).Trim
                            ' The company name comes from the forecast's own period: PERIODO
                            ' replaces the default exercise's ANY in the connection string.
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN")).Trim
                            Try
                                ' The invoice date is optional; a failed lookup leaves the cell
                                ' empty.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1)
                            Catch
                            End Try
                            ' vencimiento is an Object compared with Today below through late
                            ' binding, so it has to hold a date for those comparisons.
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = vencimiento
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FEC_OPER"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("F_PAGO"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            ' Observations are cut to their first 50 characters; shorter text is
                            ' unchanged.
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = Strings.Left(CadenaSiNull(LeeUnCampo("SELECT Observacio FROM previobs WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "' AND FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "' AND ORDEN='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN"))) & "'", cadenaComunes, 1)), 50)
                            sumaPendiente = sumaPendiente + CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            ' Only due dates from today on can lower fechaMenor, so overdue notes
                            ' never set the next collection date.
                            If fechaMenor > vencimiento AndAlso vencimiento >= Today Then fechaMenor = vencimiento
                            If vencimiento < Today Then
                                ' SelectionBackColor is set too, so an overdue row keeps its
                                ' colour while selected.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.SelectionBackColor = Color.LightCoral
                            End If
                        End Try
                    Catch
                    End Try
                Else
                    ' Forecasts outside a remittance: overdue ones are listed only while
                    ' uncollected, and ones due today or later always.
                    If CeroSiNull(dsPrevis.Tables(0).Rows(0)("remesa")) = 0 Then
                        If dsPrevis.Tables(0).Rows(0)("vencim") < Today.Date Then
                            Try
                                ' A readable COBRO date means collected, so nothing is added; a
                                ' null COBRO throws into the Catch, which lists the overdue
                                ' forecast in red.
                                Dim fechaCobro As DateTime = dsPrevis.Tables(0).Rows(0)("COBRO")
                            Catch ex As Exception
                                dgvPrevisionesPendientes.Rows.Add()
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN")).Trim
                                Try
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1)
                                Catch

                                End Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = dsPrevis.Tables(0).Rows(0)("VENCIM")
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FEC_OPER"))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("F_PAGO"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = Strings.Left(CadenaSiNull(LeeUnCampo("SELECT Observacio FROM previobs WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "' AND FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "' AND ORDEN='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN"))) & "'", cadenaComunes, 1)), 50)
                                sumaPendiente = sumaPendiente + CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                                If fechaMenor > dsPrevis.Tables(0).Rows(0)("VENCIM") AndAlso dsPrevis.Tables(0).Rows(0)("VENCIM") >= Today Then fechaMenor = dsPrevis.Tables(0).Rows(0)("VENCIM")
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.SelectionBackColor = Color.LightCoral
                            End Try
                        ElseIf dsPrevis.Tables(0).Rows(0)("VENCIM") >= Today.Date Then
                            dgvPrevisionesPendientes.Rows.Add()
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA")).Trim
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN")).Trim
                            Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1)
                            Catch

                            End Try
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = dsPrevis.Tables(0).Rows(0)("VENCIM")
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FEC_OPER"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("F_PAGO"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = Strings.Left(CadenaSiNull(LeeUnCampo("SELECT Observacio FROM previobs WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "' AND FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "' AND ORDEN='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN"))) & "'", cadenaComunes, 1)), 50)
                            sumaPendiente = sumaPendiente + CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            If fechaMenor > dsPrevis.Tables(0).Rows(0)("VENCIM") AndAlso dsPrevis.Tables(0).Rows(0)("VENCIM") >= Today Then fechaMenor = dsPrevis.Tables(0).Rows(0)("VENCIM")
                        End If
                    Else
                        ' Remittance forecasts: overdue with a blank BANCO is listed in red,
                        ' overdue with a bank is omitted, and due today or later is listed plain.
                        ' And evaluates both operands.
                        If dsPrevis.Tables(0).Rows(0)("VENCIM") < Today.Date And CadenaSiNull(dsPrevis.Tables(0).Rows(0)("BANCO")).Trim = "" Then
                            dgvPrevisionesPendientes.Rows.Add()
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA")).Trim
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN")).Trim
                            Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1)
                            Catch

                            End Try
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = dsPrevis.Tables(0).Rows(0)("VENCIM")
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FEC_OPER"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("F_PAGO"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = Strings.Left(CadenaSiNull(LeeUnCampo("SELECT Observacio FROM previobs WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "' AND FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "' AND ORDEN='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN"))) & "'", cadenaComunes, 1)), 50)
                            sumaPendiente = sumaPendiente + CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            If fechaMenor > dsPrevis.Tables(0).Rows(0)("VENCIM") AndAlso dsPrevis.Tables(0).Rows(0)("VENCIM") >= Today Then fechaMenor = dsPrevis.Tables(0).Rows(0)("VENCIM")
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.SelectionBackColor = Color.LightCoral
                        ElseIf dsPrevis.Tables(0).Rows(0)("VENCIM") >= Today.Date Then
                            dgvPrevisionesPendientes.Rows.Add()
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA")).Trim
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN")).Trim
                            Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1)
                            Catch

                            End Try
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = dsPrevis.Tables(0).Rows(0)("VENCIM")
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FEC_OPER"))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("F_PAGO"))) & "'", cadenaEjercicio.Replace(anoEurowinPredet, CadenaSiNull(dsPrevis.Tables(0).Rows(0)("PERIODO")).TrimEnd), 1))
                            dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = Strings.Left(CadenaSiNull(LeeUnCampo("SELECT Observacio FROM previobs WHERE EMPRESA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("EMPRESA"))) & "' AND FACTURA='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("FACTURA"))) & "' AND ORDEN='" & TextoSQL(CadenaSiNull(dsPrevis.Tables(0).Rows(0)("ORDEN"))) & "'", cadenaComunes, 1)), 50)
                            sumaPendiente = sumaPendiente + CeroSiNull(dsPrevis.Tables(0).Rows(0)("IMPORTE"))
                            If fechaMenor > dsPrevis.Tables(0).Rows(0)("VENCIM") AndAlso dsPrevis.Tables(0).Rows(0)("VENCIM") >= Today Then fechaMenor = dsPrevis.Tables(0).Rows(0)("VENCIM")
                        End If
                    End If
                End If
            Next
            ' With every pending forecast overdue, the next collection is today
            If fechaMenor = Date.MaxValue Then fechaMenor = Today
            ' Hidden when nothing was listed; a visible picker is the signal for cmdCerrar_Click
            ' to save its date.
            If dgvPrevisionesPendientes.Rows.Count = 0 OrElse dsPrevisiones.Tables(0).Rows.Count = 0 OrElse fechaMenor < Today.Date Then
                dtpProximaGestionCobro.Visible = False
            Else
                dtpProximaGestionCobro.Visible = True
                dtpProximaGestionCobro.Value = fechaMenor
            End If
            Try
                ' A date stored in the CRM replaces the computed one even while the picker is
                ' hidden; when it cannot be read, the computed date stays.
                dtpProximaGestionCobro.Value = LeeUnCampo("SELECT ProximaGestionCobro FROM Clientes WHERE IdCliente=" & mIdClienteCRM, baseDatosUtilizando, 1)
            Catch ex As Exception
                'La próxima gestión de cobro no está definida
            End Try

            txtPrevisionPagoPendientes.Text = String.Format("{0:#,##0.00}", sumaPendiente) & " €"
            ' Reset on both the success and the error path, or the change handlers would stay
            ' silenced.
            cargandoDatos = False
        Catch ex As Exception
            cargandoDatos = False
            ' ex.ToString already contains the stack trace, so it appears twice in the message.
            MsgBox(ex.ToString & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the checkbox state to BLOQ_CLI in the selected entry's exercise database, and only
    ''' for user changes.
    ''' </summary>
    Private Sub chkVentasBloqueadas_CheckedChanged(sender As Object, e As EventArgs) Handles chkVentasBloqueadas.CheckedChanged
        ' With no ERP entry selected there is no client in the ERP to block
        If Not cargandoDatos AndAlso cbERP.SelectedItem IsNot Nothing Then
            If chkVentasBloqueadas.Checked = True Then
                ' Blocking asks for confirmation with the CRM client's name; unblocking is written
                ' without asking.
                If MsgBox("¿Está seguro de querer bloquear las ventas en Sage Eurowin al cliente " & LeeUnCampo("SELECT NombreCliente FROM Clientes WHERE IdCliente=" & mIdClienteCRM, baseDatosUtilizando, 1) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, NOMBRE_APLICACION) = MsgBoxResult.Yes Then
                    EnviaSQL("UPDATE Clientes SET BLOQ_CLI=" & booleanAInteger(chkVentasBloqueadas.Checked) & " WHERE CODIGO='" & TextoSQL(CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente) & "'", CType(cbERP.SelectedItem, elementoDesplegable).CadenaEjercicio, True, True)
                Else
                    ' Unchecking raises this handler again, which takes the Else branch and writes
                    ' the unblocked value, so the update on the next line repeats it.
                    chkVentasBloqueadas.Checked = False
                    EnviaSQL("UPDATE Clientes SET BLOQ_CLI=" & booleanAInteger(chkVentasBloqueadas.Checked) & " WHERE CODIGO='" & TextoSQL(CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente) & "'", CType(cbERP.SelectedItem, elementoDesplegable).CadenaEjercicio, True, True)
                End If
            Else
                EnviaSQL("UPDATE Clientes SET BLOQ_CLI=" & booleanAInteger(chkVentasBloqueadas.Checked) & " WHERE CODIGO='" & TextoSQL(CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente) & "'", CType(cbERP.SelectedItem, elementoDesplegable).CadenaEjercicio, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also raised by the SelectedIndex assignment in Load, which performs the first data load.
    ''' </summary>
    Private Sub cbERP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbERP.SelectedIndexChanged
        cargarDatosERPSeleccionado()
    End Sub

    ''' <summary>
    ''' Stores the collection technician in the CRM general database; an empty combo text writes
    ''' NULL.
    ''' </summary>
    Private Sub cbTecnicoAsignado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTecnicoAsignado.SelectedIndexChanged
        If Not cargandoDatos Then
            If cbTecnicoAsignado.Text <> "" Then
                EnviaSQL("UPDATE Clientes SET IdTecnicoCobro=" & CType(cbTecnicoAsignado.SelectedItem, Tecnico).IdTecnico & " WHERE IdCliente=" & mIdClienteCRM, My.Settings.BDDWinCRMGeneral, True, True)
            Else
                EnviaSQL("UPDATE Clientes SET IdTecnicoCobro=NULL WHERE IdCliente=" & mIdClienteCRM, My.Settings.BDDWinCRMGeneral, True, True)
            End If
        End If
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        timer.Stop()
        ' Minutes and zero-padded seconds with no hour cap, e.g. 125 gives "2:05" and 3725 gives
        ' "62:05".
        Dim tiempoTexto As String = (tiempo \ 60) & ":" & Strings.Right("0" & (tiempo Mod 60), 2)
        ' Saved only while the picker is visible, which cargarDatosERPSeleccionado allows only
        ' when pending forecasts were listed.
        If dtpProximaGestionCobro.Visible Then EnviaSQL("UPDATE Clientes SET ProximaGestionCobro='" & FechaFormatoSQLDe(dtpProximaGestionCobro.Value) & "' WHERE IdCliente=" & mIdClienteCRM, baseDatosUtilizando, True, True)

        If txtTarea.Text <> "" Then
            ' The active technician is found by the name in My.Settings.Tecnico, with single
            ' quotes doubled for the SQL literal.
            Dim idTecnicoActivo As Integer = LeeUnCampo("SELECT IdTecnico FROM Tecnicos WHERE NombreTecnico='" & My.Settings.Tecnico.Replace("'", "''") & "'", baseDatosUtilizando, 1)
            ' Zero-padded hour and minute taken at closing, e.g. 9:05 gives "09:05".
            Dim horaInicio As String = Strings.Right("0" & Now.Hour, 2) & ":" & Strings.Right("0" & Now.Minute, 2)
            ' Every value goes in as a quoted literal, numbers included; Asunto is empty,
            ' Completada is '1', and the observations have their quotes doubled.
            Dim strSQLTarea As String = "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, Asunto, IdDepartamento, Fecha, Duracion,DuracionTexto, Observaciones, HoraInicio, Completada) VALUES ('" & _
                                       mIdClienteCRM & "', '" & idTecnicoActivo & "', '" & My.Settings.TareaPorDefecto & "', '" & _
                                       "" & "', '" & My.Settings.IdDepartamento & "', '" & _
                                       FechaFormatoSQLDe(Now) & "', '" & _
                                       tiempo & "', '" & _
                                       tiempoTexto & "', '" & _
                                       txtTarea.Text.Replace("'", "''") & "', '" & _
                                       horaInicio & "', '1')"
            EnviaInsertSQL(strSQLTarea, baseDatosUtilizando, True, True)
        End If
        ' Closes only after the writes above have been sent.
        Close()
    End Sub

    Private Sub lnkVerCliente_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVerCliente.LinkClicked
        Dim frm As New frmResumenCliente(mIdClienteCRM)
        frm.ShowDialog()
    End Sub

    Private Sub dgvPrevisionesPendientes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPrevisionesPendientes.CellDoubleClick
        ' Passes the client code, the current row's company (cell 0), invoice (cell 2) and ORDEN
        ' (cell 9), and the common connection; sender is used late-bound as the grid.
        Dim frm As New frmDatosPrevision(txtCodCliente.Text, sender.CurrentRow.Cells(0).Value, sender.CurrentRow.Cells(2).Value, sender.CurrentRow.Cells(9).Value, CType(cbERP.SelectedItem, elementoDesplegable).CadenaComunes)
        frm.ShowDialog()
        ' Reloads once the modal dialog returns, so changes made there show in the grid and
        ' totals.
        cargarDatosERPSeleccionado()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        ' One increment per one-second tick, so tiempo holds elapsed seconds.
        tiempo += 1
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside SQL string literals, e.g. a'b becomes a''b; Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function
End Class
