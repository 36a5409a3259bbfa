''' <summary>
''' Builds a grid of pending customer payment forecasts from the PREVI_CL table of an ERP common
''' database. The rows are filtered by the technician assigned to collection and by a due-date
''' cutoff, and shown either as one row per customer or one row per forecast. Load derives
''' connection strings, fills the ERP and technician combos while cargandodatos is set, and then
''' starts a one-shot timer whose tick runs cargarListado. Changing the ERP, technician, date or
''' grouping, or pressing reload, calls cargarListado again, which clears the grid and refills it
''' from the common database, the per-exercise ERP databases and the CRM database. Column widths and
''' sort are saved in My.Settings separately for each grouping mode, and double-clicking a row opens
''' DatosEconomicos for that customer.
''' </summary>
Public Class frmListadoGestionCobros

    ''' <summary>
    ''' True while Load fills the combos and the date picker, so that their change events do not
    ''' each start a full reload; the SelectedIndexChanged, ValueChanged and reload handlers all
    ''' check it.
    ''' </summary>
    Private cargandodatos As Boolean = False

    ''' <summary>
    ''' Connection strings to each ERP's common database, which holds EJERCICI and PREVI_CL; they
    ''' are read in Load and copied into the combo items by cargarERPS.
    ''' </summary>
    Private CADENA_CONEXION_COMUNES_1 As String = ""
    Private CADENA_CONEXION_COMUNES_2 As String = ""
    ''' <summary>
    ''' The common connection string re-pointed at the default exercise's database; cargarERPS adds
    ''' an ERP to the combo only when this is non-blank.
    ''' </summary>
    Private CADENA_EJERCICIO_1 As String = ""
    Private CADENA_EJERCICIO_2 As String = ""

    ''' <summary>
    ''' Set at the start of each cargarListado from the selected ERP's default exercise; these are
    ''' the substrings swapped in connection strings to reach other exercises.
    ''' </summary>
    Private rutaEurowinPredet As String
    Private anoEurowinPredet As Integer

    ''' <summary>
    ''' Used once, to run the first listing after Load has returned and the form can paint.
    ''' </summary>
    Private WithEvents tim As New Timer

    ''' <summary>
    ''' The order matters: connection strings must exist before cargarERPS, and both combos must be
    ''' filled before the timer fires cargarListado.
    ''' </summary>
    Private Sub ListadoGestionCobros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizes the form to fill its container's client area at its top-left corner.
        Me.Size = Me.Parent.ClientSize
        Me.Left = 0 : Me.Top = 0

        ' formularioCargado is False until here, so the CheckedChanged raised by the designer's Checked =
        ' True during InitializeComponent neither saves layouts nor loads the list.
        formularioCargado = True

        ' The CRM's Auxiliar table stores the first ERP's common-database connection string under
        ' a fixed key.
        CADENA_CONEXION_COMUNES_1 = CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='CadenaConexionEW1'", baseDatosUtilizando, 1))

        CADENA_CONEXION_COMUNES_2 = ""

        If CADENA_CONEXION_COMUNES_1 <> "" Then
            ' RUTA of the exercise whose PREDET flag is nonzero; TrimEnd drops the padding of the
            ' fixed-width column.
            Dim rutaPredet As String = LeeUnCampo("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", CADENA_CONEXION_COMUNES_1, 1).TrimEnd
            ' Extracts the catalog name. For "Data Source=s;Initial Catalog=COMUNES;User ID=u",
            ' skipping the 16 characters of "Initial Catalog=" leaves "COMUNES;User ID=u", and
            ' cutting at the first ';' leaves "COMUNES".
            Dim cadena As String = CADENA_CONEXION_COMUNES_1.Substring(CADENA_CONEXION_COMUNES_1.IndexOf("Initial Catalog=") + 16)
            If cadena.Contains(";") Then
                cadena = cadena.Substring(0, cadena.IndexOf(";"))
            End If
            ' Replace swaps every occurrence of the catalog name for the default RUTA, which gives
            ' a connection string to the default exercise database.
            CADENA_EJERCICIO_1 = CADENA_CONEXION_COMUNES_1.Replace(cadena, rutaPredet)
        End If

        If CADENA_CONEXION_COMUNES_2 <> "" Then
            Dim rutaPredet As String = LeeUnCampo("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", CADENA_CONEXION_COMUNES_2, 1).TrimEnd
            Dim cadena As String = CADENA_CONEXION_COMUNES_2.Substring(CADENA_CONEXION_COMUNES_2.IndexOf("Initial Catalog=") + 16)
            If cadena.Contains(";") Then
                cadena = cadena.Substring(0, cadena.IndexOf(";"))
            End If
            CADENA_EJERCICIO_2 = CADENA_CONEXION_COMUNES_2.Replace(cadena, rutaPredet)
        End If

    
        ' Suppresses the reloads that setting the date and the combo selections would otherwise
        ' trigger.
        cargandodatos = True
        ' The listing keeps VENCIM strictly below this date, so tomorrow's date includes
        ' everything due up to and including today.
        dtpProximaGestionCobro.Value = DateAdd(DateInterval.Day, 1, Today)
        cargarERPS()
        cargarTecnicos()
        cargandodatos = False

        ' A 1 ms interval makes the tick run as soon as the message loop is free after Load;
        ' tim_Tick stops the timer, so the listing loads once.
        tim = New Timer
        tim.Interval = 1
        tim.Start()

        ' Restores the grouped-mode layout, since the check box starts checked.
        restaurarAnchoColumnas(True)

    End Sub

    ''' <summary>
    ''' Grouped and ungrouped modes keep separate settings because they show different columns.
    ''' Widths are one number per column, each followed by '#', in column order, so the last piece
    ''' of the split is empty; the sort is stored as "columnIndex;order".
    ''' </summary>
    Private Sub restaurarAnchoColumnas(ByVal ColumnasAgrupadas As Boolean)
        Try
            If ColumnasAgrupadas Then
                If My.Settings.AnchoColumnasGridAgrupado.Trim <> "" Then
                    ' Length - 2 skips the empty piece after the trailing '#'. For "120#80#200#"
                    ' the split has 4 pieces and i runs 0..2. A column index or number that does
                    ' not fit throws, and the Catch leaves the remaining columns and the sort as
                    ' they are.
                    For i As Integer = 0 To My.Settings.AnchoColumnasGridAgrupado.Split("#").Length - 2
                        dgvPrevisionesPendientes.Columns(i).FillWeight = CInt(My.Settings.AnchoColumnasGridAgrupado.Split("#")(i))
                    Next
                End If
                ' The second field is the SortOrder value: 1 sorts ascending, 2 sorts descending,
                ' and 0 (no sort) leaves the grid unsorted. For example, "3;2" sorts column 3
                ' descending.
                If My.Settings.ColumnaOrdenadaGridAgrupado.Split(";")(1) = 1 Then
                    dgvPrevisionesPendientes.Sort(dgvPrevisionesPendientes.Columns(CInt(My.Settings.ColumnaOrdenadaGridAgrupado.Split(";")(0))), System.ComponentModel.ListSortDirection.Ascending)
                ElseIf My.Settings.ColumnaOrdenadaGridAgrupado.Split(";")(1) = 2 Then
                    dgvPrevisionesPendientes.Sort(dgvPrevisionesPendientes.Columns(CInt(My.Settings.ColumnaOrdenadaGridAgrupado.Split(";")(0))), System.ComponentModel.ListSortDirection.Descending)
                End If
            Else
                If My.Settings.AnchoColumnasGridSinAgrupar.Trim <> "" Then
                    For i As Integer = 0 To My.Settings.AnchoColumnasGridSinAgrupar.Split("#").Length - 2
                        dgvPrevisionesPendientes.Columns(i).FillWeight = CInt(My.Settings.AnchoColumnasGridSinAgrupar.Split("#")(i))
                    Next
                End If
                If My.Settings.ColumnaOrdenadaGridSinAgrupar.Split(";")(1) = 1 Then
                    dgvPrevisionesPendientes.Sort(dgvPrevisionesPendientes.Columns(CInt(My.Settings.ColumnaOrdenadaGridSinAgrupar.Split(";")(0))), System.ComponentModel.ListSortDirection.Ascending)
                ElseIf My.Settings.ColumnaOrdenadaGridSinAgrupar.Split(";")(1) = 2 Then
                    dgvPrevisionesPendientes.Sort(dgvPrevisionesPendientes.Columns(CInt(My.Settings.ColumnaOrdenadaGridSinAgrupar.Split(";")(0))), System.ComponentModel.ListSortDirection.Descending)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub guardarAnchoColumnas(ByVal ColumnasAgrupadas As Boolean)
        ' Saves each column's pixel Width in column order as "w#w#…#". restaurarAnchoColumnas
        ' writes these numbers back as FillWeight, so in Fill mode the columns keep their relative
        ' proportions.
        Dim cadenaDeWidths As String = ""
        For Each col As DataGridViewColumn In dgvPrevisionesPendientes.Columns
            cadenaDeWidths += col.Width.ToString & "#"
        Next
        If ColumnasAgrupadas Then
            My.Settings.AnchoColumnasGridAgrupado = cadenaDeWidths
            Try
                ' GetHashCode of an enum returns its underlying value, so this stores 0, 1 or 2
                ' for None, Ascending or Descending.
                My.Settings.ColumnaOrdenadaGridAgrupado = dgvPrevisionesPendientes.SortedColumn.Index & ";" & dgvPrevisionesPendientes.SortOrder.GetHashCode
            Catch ex As Exception
                ' SortedColumn is Nothing when the grid is unsorted, and .Index then throws; the
                ' fallback records column 1 ascending.
                My.Settings.ColumnaOrdenadaGridAgrupado = 1 & ";" & 1
            End Try
        Else
            My.Settings.AnchoColumnasGridSinAgrupar = cadenaDeWidths
            Try
                My.Settings.ColumnaOrdenadaGridSinAgrupar = dgvPrevisionesPendientes.SortedColumn.Index & ";" & dgvPrevisionesPendientes.SortOrder.GetHashCode
            Catch ex As Exception
                My.Settings.ColumnaOrdenadaGridSinAgrupar = 1 & ";" & 1
            End Try
        End If
        ' Saves the settings to disk so that the layout survives a restart.
        My.Settings.Save()

    End Sub

    Private Sub cargarERPS()
        ' Each combo item bundles the connection strings, a display name and the name of the CRM
        ' Clientes column holding that ERP's customer code. Item order matters, because other
        ' methods test SelectedIndex = 0 to choose CodigoClienteERP over CodigoClienteERP2.
        If CADENA_EJERCICIO_1.Trim <> "" Then
            Dim elem As New elementoDesplegable
            elem.CadenaComunes = CADENA_CONEXION_COMUNES_1
            ' The display name is the NOMBRE of the first EMPRESA row by CODIGO in the default
            ' exercise.
            elem.Nombre = LeeUnCampo("SELECT NOMBRE FROM EMPRESA ORDER BY CODIGO ASC", CADENA_EJERCICIO_1, 1)
            elem.CadenaEjercicio = CADENA_EJERCICIO_1
            ' Column name spliced into the customer-code SELECT in cargarListado.
            elem.CodigoCliente = "CodigoClienteERP"
            cbERP.Items.Add(elem)
        End If

        If CADENA_EJERCICIO_2.Trim <> "" Then
            Dim elem2 As New elementoDesplegable
            elem2.CadenaComunes = CADENA_CONEXION_COMUNES_2
            elem2.Nombre = LeeUnCampo("SELECT NOMBRE FROM EMPRESA ORDER BY CODIGO ASC", CADENA_EJERCICIO_2, 1)
            elem2.CadenaEjercicio = CADENA_EJERCICIO_2
            elem2.CodigoCliente = "CodigoClienteERP2"
            cbERP.Items.Add(elem2)
        End If

        If cbERP.Items.Count > 0 Then
            ' Runs while cargandodatos is True, so selecting here does not start a listing.
            cbERP.SelectedIndex = 0
        End If

    End Sub

    Private Sub cargarTecnicos()
        ' Reads technicians from the general CRM database named in settings.
        Dim ds As DataSet = SelectSQL("SELECT * FROM Tecnicos", My.Settings.BDDWinCRMGeneral)
        Dim indice As Integer = 0
        ' The blank first entry means no technician filter, so cargarListado then takes every CRM
        ' customer.
        cbTecnicoAsignado.Items.Add("")
        For Each row As DataRow In ds.Tables(0).Rows
            Dim elm As New Tecnico
            elm.Nombre = CadenaSiNull(row("NombreTecnico"))
            elm.IdTecnico = row("IdTecnico")
            ' Because the blank entry sits at 0, the item count before the Add is the index the
            ' technician will take. If no name matches the saved setting, indice stays 0 and the
            ' blank entry is selected.
            If row("NombreTecnico") = My.Settings.TecnicoListadoCobro Then
                indice = cbTecnicoAsignado.Items.Count
            End If
            cbTecnicoAsignado.Items.Add(elm)
        Next
        If cbTecnicoAsignado.Items.Count > 0 Then
            cbTecnicoAsignado.SelectedIndex = indice
        End If
    End Sub

    Private Sub cargarListado()
        ' The progress bar counts customers in grouped mode and forecast groups in ungrouped mode;
        ' its Maximum is set once the query has run.
        lbCargandoDatos.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True

        dgvPrevisionesPendientes.Rows.Clear()
        ' Without both selections no query runs and the grid stays empty.
        If cbERP.SelectedItem Is Nothing OrElse cbTecnicoAsignado.SelectedItem Is Nothing Then
            MsgBox("Debe tener seleccionado un ERP y un técnico para poder generar el informe", MsgBoxStyle.Information, NOMBRE_APLICACION)
        Else
            Dim cadenaComunes As String = CType(cbERP.SelectedItem, elementoDesplegable).CadenaComunes
            Dim cadenaEjercicio As String = CType(cbERP.SelectedItem, elementoDesplegable).CadenaEjercicio
            Dim nombreCampoCodigoCliente As String = CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente


            ' Re-read for the selected ERP, because the exercise connection string is re-pointed
            ' by replacing these two values.
            rutaEurowinPredet = LeeUnCampo("SELECT RUTA FROM EJERCICI WHERE PREDET<>0", cadenaComunes, 1).TrimEnd
            anoEurowinPredet = LeeUnCampo("SELECT [ANY] FROM EJERCICI WHERE PREDET<>0", cadenaComunes, 1).TrimEnd
            ' All exercise paths, newest year first; the note lookups try them in this order and
            ' stop at the first exercise that returns a row.
            Dim dsEjercicios As DataSet = SelectSQL("SELECT RUTA FROM ejercici ORDER BY [ANY] DESC", cadenaComunes)

            'Con esto ignoramos las previsiones de ejercicios muy antiguos
            Dim VerPrevisionesDesde As String = CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='VerPrevisionesDesde'", baseDatosUtilizando, 1))

            ' Without the setting the window starts on 1 January of the current year, written as
            ' the year followed by "0101". The upper bound is built the same way from the picker,
            ' with month and day padded to two digits; month 3 gives Right("003", 2) = "03".
            If VerPrevisionesDesde.Trim = "" Then
                VerPrevisionesDesde = Today.Year & "0101"
            End If

            ' The due-date window and conditions of the forecasts listed, grouped or not
            Dim condicionesPrevisiones As String = " AND VENCIM>='" & VerPrevisionesDesde & "'AND VENCIM<'" & dtpProximaGestionCobro.Value.Year & Microsoft.VisualBasic.Right("00" & dtpProximaGestionCobro.Value.Month, 2) & Microsoft.VisualBasic.Right("00" & dtpProximaGestionCobro.Value.Day, 2) & "' AND LIBRE_1<>'COBRADO' AND REFUNDIR=''"

            Dim dsCodigosCliente As DataSet
            Dim cadenaCodigosCliente As String = ""
            ' The technician filter uses the CRM's IdTecnicoCobro, and the selected ERP's column
            ' supplies the customer code aliased as Cod.
            If cbTecnicoAsignado.Text <> "" Then
                dsCodigosCliente = SelectSQL("SELECT " & CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente & " AS Cod FROM Clientes WHERE IdTecnicoCobro=" & CType(cbTecnicoAsignado.SelectedItem, Tecnico).IdTecnico, My.Settings.BDDWinCRMGeneral)
            Else
                dsCodigosCliente = SelectSQL("SELECT " & CType(cbERP.SelectedItem, elementoDesplegable).CodigoCliente & " AS Cod FROM Clientes", My.Settings.BDDWinCRMGeneral)
            End If
            ' No CRM customers means no listing at all, not even an empty one.
            If dsCodigosCliente.Tables(0).Rows.Count = 0 Then
                MsgBox("Ese técnico no está asignado a ningún cliente como técnico para la gestión de cobro", MsgBoxStyle.OkOnly, NOMBRE_APLICACION)
            Else

                For Each row As DataRow In dsCodigosCliente.Tables(0).Rows
                    cadenaCodigosCliente += "'" & TextoSql(row.Item("Cod")) & "',"
                Next
                ' Drops the trailing comma. Codes A and B give "'A','B'" for the IN list.
                cadenaCodigosCliente = cadenaCodigosCliente.Substring(0, cadenaCodigosCliente.Length - 1)


                ' Grouped mode adds one row per customer and sums the amounts of the forecasts
                ' that qualify.
                If chPrevisionesAgrupadas.Checked Then

                    ' Hides the due date (1), company code (2), company name (3), invoice (9) and
                    ' invoice date (10), which differ between a customer's forecasts.
                    dgvPrevisionesPendientes.Columns(1).Visible = False
                    dgvPrevisionesPendientes.Columns(9).Visible = False
                    dgvPrevisionesPendientes.Columns(10).Visible = False
                    dgvPrevisionesPendientes.Columns(2).Visible = False
                    dgvPrevisionesPendientes.Columns(3).Visible = False
                    dgvPrevisionesPendientes.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                    'Extraigo los clientes únicos y agrupo las previsiones

                    Dim dsClientesUnicos As DataSet = SelectSQL("SELECT DISTINCT cliente FROM Previ_cl WHERE CLIENTE IN (" & cadenaCodigosCliente & ")" & condicionesPrevisiones & " GROUP BY CLIENTE", cadenaComunes)
                    ' One step for each distinct customer that has a forecast inside the window.
                    ProgressBar1.Maximum = dsClientesUnicos.Tables(0).Rows.Count
                    For Each rowCliente As DataRow In dsClientesUnicos.Tables(0).Rows
                        ProgressBar1.Value += 1

                        ' All of the customer's forecasts, not limited to the window; only the
                        ' first row, ordered by COBRO then Impagado descending, supplies the note,
                        ' company and period used below.
                        Dim dsPrevisiones As DataSet = SelectSQL("SELECT * FROM PREVI_CL WHERE CLIENTE='" & TextoSql(rowCliente.Item("CLIENTE")) & "' ORDER BY COBRO DESC, Impagado DESC", cadenaComunes)

                        Dim IdCliente As Integer
                        ' Maps the ERP customer code to the CRM IdCliente through the column that
                        ' matches the selected ERP; CeroSiNull gives 0 when there is no match.
                        If cbERP.SelectedIndex = 0 Then
                            IdCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP='" & TextoSql(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE")) & "'", baseDatosUtilizando, 1))
                        Else
                            IdCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP2='" & TextoSql(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE")) & "'", baseDatosUtilizando, 1))
                        End If

                        Try
                            'Debo recoger el código de la empresa que encuentre en un ejercicio más actualizado, ya que algunos ejercicios antiguos conservan códigos de cliente que ya no existen o están reutilizados por otros clientes.
                            Dim rowPAGARE As DataRow = Nothing
                            ' Looks up the first forecast's note (PAGARE) in PAGARE_C, newest
                            ' exercise first.
                            For Each rowEjercicio As DataRow In dsEjercicios.Tables(0).Rows
                                Try
                                    ' The connection string is moved to each exercise by replacing
                                    ' the default RUTA with that exercise's RUTA. When the query
                                    ' finds nothing, Rows(0) throws, the exception is swallowed
                                    ' and the next exercise is tried.
                                    rowPAGARE = SelectSQL("SELECT * FROM PAGARE_C WHERE CLIENTE='" & TextoSql(rowCliente.Item("CLIENTE")) & "' AND PAGARE='" & TextoSql(CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("PAGARE"))) & "'", cadenaEjercicio.Replace(rutaEurowinPredet, CadenaSiNull(rowEjercicio("RUTA")).TrimEnd)).Tables(0).Rows(0)
                                    Exit For
                                Catch ex As Exception

                                End Try
                            Next

                            'Forzar error si no tiene pagaré:
                            Try
                                ' Converting F_INGRESO to Date throws when no note row was found
                                ' or its deposit date is null. The customer is listed only in that
                                ' case; a note with a deposit date skips the customer.
                                Dim _f_ingreso As Date = rowPAGARE("F_INGRESO")

                            Catch ex As Exception
                                ' The new row is always the last one, so Rows.Count - 1 addresses
                                ' it for every cell below.
                                dgvPrevisionesPendientes.Rows.Add()
                                ' The next collection-management date stored on the CRM customer.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(LeeUnCampo("SELECT ProximaGestionCobro FROM CLIENTES WHERE IdCliente='" & IdCliente & "'", baseDatosUtilizando, 1)).TrimEnd
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("EMPRESA")).Trim
                                ' The default year in the connection string is replaced by the
                                ' forecast's PERIODO, so the name comes from the exercise the
                                ' forecast belongs to.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSql(CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("EMPRESA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)).TrimEnd
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)).TrimEnd
                                ' In grouped mode the payment method is the customer's FPAG in the
                                ' default exercise, not that of any single forecast.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO IN (SELECT FPAG FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE"))) & "')", cadenaEjercicio, 1)).TrimEnd
                                ' True only when BLOQ_CLI is exactly 1.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CeroSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio, 1)) = 1

                                ' This takes the customer's forecasts in the same due-date window,
                                ' LIBRE_1 and REFUNDIR conditions used to pick the customer, so the
                                ' total matches the ungrouped listing.
                                Dim dsFacturas As DataSet = SelectSQL("SELECT DISTINCT EMPRESA,FACTURA,ORDEN FROM Previ_cl WHERE CLIENTE='" & TextoSql(rowCliente.Item("CLIENTE")) & "'" & condicionesPrevisiones, cadenaComunes)

                                ' ImporteTotal and TieneImpagos are built from the same
                                ' per-invoice rules as the ungrouped listing, but they add amounts
                                ' instead of adding rows.
                                Dim ImporteTotal As Double = 0
                                Dim TieneImpagos As Boolean = False

                                For Each rowFactura As DataRow In dsFacturas.Tables(0).Rows
                                    ' Each EMPRESA/FACTURA/ORDEN group can hold several rows; only
                                    ' the first, by COBRO then Impagado descending, decides
                                    ' whether the group counts.
                                    Dim dsIndividual As DataSet = SelectSQL("SELECT * FROM PREVI_CL WHERE EMPRESA='" & TextoSql(rowFactura.Item("EMPRESA")) & "' AND CLIENTE='" & TextoSql(rowCliente.Item("CLIENTE")) & "' AND FACTURA='" & TextoSql(rowFactura.Item("FACTURA")) & "' AND ORDEN=" & rowFactura.Item("ORDEN") & " ORDER BY COBRO DESC, Impagado DESC", cadenaComunes)

                                    ' Forecast tied to a note: it counts only when the note is
                                    ' missing in every exercise or has no deposit date.
                                    If CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PAGARE")).Trim <> "" Then
                                        'Es una factura impagada 
                                        Try

                                            'Debo recoger el código de la empresa que encuentre en un ejercicio más actualizado, ya que algunos ejercicios antiguos conservan códigos de cliente que ya no existen o están reutilizados por otros clientes.
                                            Dim rowPAGAREFactura As DataRow = Nothing
                                            For Each rowEjercicio As DataRow In dsEjercicios.Tables(0).Rows
                                                Try
                                                    ' Unlike the customer-level lookup, this one also
                                                    ' filters PAGARE_C by the invoice's EMPRESA.
                                                    rowPAGAREFactura = SelectSQL("SELECT * FROM PAGARE_C WHERE EMPRESA='" & TextoSql(rowFactura.Item("EMPRESA")) & "' AND CLIENTE='" & TextoSql(rowCliente.Item("CLIENTE")) & "' AND PAGARE='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PAGARE"))) & "'", cadenaEjercicio.Replace(rutaEurowinPredet, CadenaSiNull(rowEjercicio("RUTA")).TrimEnd)).Tables(0).Rows(0)
                                                    Exit For
                                                Catch ex2 As Exception

                                                End Try
                                            Next

                                            'Forzar error si no tiene pagaré:
                                            Try
                                                ' The same conversion test as for the customer: a
                                                ' Date means the note was deposited and the amount
                                                ' is skipped.
                                                Dim _f_ingreso As Date = rowPAGAREFactura("F_INGRESO")

                                            Catch ex3 As Exception
                                                'No tiene pagaré
                                                ImporteTotal += CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                                If Not TieneImpagos Then
                                                    ' Becomes True when a counted forecast has a blank
                                                    ' BANCO, and once True it stays True.
                                                    TieneImpagos = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                                End If
                                            End Try
                                        Catch
                                        End Try
                                    ElseIf CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("remesa")) = 0 Then

                                        ' Overdue forecast with no remittance: it counts only when
                                        ' COBRO is not a date, meaning no collection is recorded.
                                        If dsIndividual.Tables(0).Rows(0).Item("VENCIM") < Today.Date Then
                                            'Puede darse que algunas previsiones tengan fecha de cobro con el mismo día del vencimiento, pero otra hora. Esto debe ignorarse (no incluirlo en el listado). Ej: Cliente 43007999 empresa 1
                                            Try
                                                ' A DBNull COBRO fails the conversion, and the
                                                ' amount is added in the Catch.
                                                Dim _CobroDate As Date = dsIndividual.Tables(0).Rows(0).Item("COBRO")
                                                'ignorado
                                            Catch ex2 As Exception
                                                'Es impago
                                                ImporteTotal += CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                                If Not TieneImpagos Then
                                                    TieneImpagos = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                                End If
                                            End Try
                                        ElseIf dsIndividual.Tables(0).Rows(0).Item("VENCIM") >= Today.Date Then
                                            ' Forecasts not yet due count whatever their
                                            ' collection state. Example: an overdue row with COBRO
                                            ' set is skipped, a future row of 100 is added, and an
                                            ' overdue remitted row of 50 with blank BANCO is
                                            ' added, for a total of 150.
                                            ImporteTotal += CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                            If Not TieneImpagos Then
                                                TieneImpagos = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                            End If
                                        End If
                                    Else
                                        ' Remitted forecast: if overdue it counts only while BANCO
                                        ' is blank; if not yet due it always counts.
                                        If dsIndividual.Tables(0).Rows(0).Item("VENCIM") < Today.Date And CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = "" Then
                                            ImporteTotal += CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                            If Not TieneImpagos Then
                                                TieneImpagos = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                            End If
                                        ElseIf dsIndividual.Tables(0).Rows(0).Item("VENCIM") >= Today.Date Then
                                            ImporteTotal += CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                            If Not TieneImpagos Then
                                                TieneImpagos = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                            End If
                                        End If
                                    End If
                                Next
                                ' Cells 8, 11 and 12 are written after the loop, so one row
                                ' carries the customer's totals.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = TieneImpagos

                                ' Stays 0 when no forecast met its rule, yet the customer row is
                                ' still shown.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(11).Value = ImporteTotal
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(12).Value = datosContactoCliente(CadenaSiNull(dsPrevisiones.Tables(0).Rows(0).Item("CLIENTE")), cadenaEjercicio)
                                ' In grouped mode each customer row is coloured, unlike the
                                ' ungrouped not-yet-due rows.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral


                            End Try
                        Catch
                        End Try

                    Next
                Else
                    'Listado de previsiones sin agrupar

                    dgvPrevisionesPendientes.Columns(1).Visible = True
                    ' Ungrouped mode restores the per-forecast columns and adds at most one row
                    ' per EMPRESA/FACTURA/ORDEN/CLIENTE group.
                    dgvPrevisionesPendientes.Columns(9).Visible = True
                    dgvPrevisionesPendientes.Columns(10).Visible = True
                    dgvPrevisionesPendientes.Columns(2).Visible = True
                    dgvPrevisionesPendientes.Columns(3).Visible = True


                    ' Uses the same window and customer list as grouped mode, ordered by ORDEN.
                    Dim dsTodoslosclientes As DataSet = SelectSQL("SELECT DISTINCT EMPRESA,FACTURA,ORDEN,cliente FROM Previ_cl WHERE CLIENTE IN (" & cadenaCodigosCliente & ")" & condicionesPrevisiones & " ORDER BY ORDEN", cadenaComunes)
                    ' One step for each forecast group, whether or not it produces a row.
                    ProgressBar1.Maximum = dsTodoslosclientes.Tables(0).Rows.Count


                    For Each rowFactura As DataRow In dsTodoslosclientes.Tables(0).Rows

                        ProgressBar1.Value += 1

                        ' Reads the group's rows; the first one, by COBRO then Impagado
                        ' descending, drives every decision and cell below.
                        Dim dsIndividual As DataSet = SelectSQL("SELECT * FROM PREVI_CL WHERE EMPRESA='" & TextoSql(rowFactura.Item("EMPRESA")) & "' AND CLIENTE='" & TextoSql(rowFactura.Item("CLIENTE")) & "' AND FACTURA='" & TextoSql(rowFactura.Item("FACTURA")) & "' AND ORDEN=" & rowFactura.Item("ORDEN") & " ORDER BY COBRO DESC, Impagado DESC", cadenaComunes)

                        Dim IdCliente As Integer
                        ' Used only for cell 0, the CRM next-management date.
                        If cbERP.SelectedIndex = 0 Then
                            IdCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP='" & TextoSql(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")) & "'", baseDatosUtilizando, 1))
                        Else
                            IdCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP2='" & TextoSql(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")) & "'", baseDatosUtilizando, 1))
                        End If


                        ' Note branch: a row is added only when the note is missing in every
                        ' exercise or has no deposit date, as in grouped mode.
                        If CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PAGARE")).Trim <> "" Then
                            'Es una factura impagada 
                            Try

                                'Debo recoger el código de la empresa que encuentre en un ejercicio más actualizado, ya que algunos ejercicios antiguos conservan códigos de cliente que ya no existen o están reutilizados por otros clientes.
                                Dim rowPAGARE As DataRow = Nothing
                                For Each rowEjercicio As DataRow In dsEjercicios.Tables(0).Rows
                                    Try
                                        rowPAGARE = SelectSQL("SELECT * FROM PAGARE_C WHERE EMPRESA='" & TextoSql(rowFactura.Item("EMPRESA")) & "' AND CLIENTE='" & TextoSql(rowFactura.Item("CLIENTE")) & "' AND PAGARE='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PAGARE"))) & "'", cadenaEjercicio.Replace(rutaEurowinPredet, CadenaSiNull(rowEjercicio("RUTA")).TrimEnd)).Tables(0).Rows(0)
                                        Exit For
                                    Catch ex2 As Exception
                                        ' Each exercise without a matching note writes a log line
                                        ' before the next one is tried.
                                        EscribirEnLog("ERror dat PAG")
                                    End Try
                                Next

                                'Forzar error si no tiene pagaré:
                                Try
                                    ' A null deposit date or a note that was never found makes
                                    ' this throw; the row is built in the Catch.
                                    Dim _f_ingreso As Date = rowPAGARE("F_INGRESO")
                                Catch ex0 As Exception
                                    'No tiene pagaré
                                    dgvPrevisionesPendientes.Rows.Add()
                                    ' The remaining cells follow the grouped layout, with
                                    ' per-forecast values in columns 1, 9 and 10.
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(LeeUnCampo("SELECT ProximaGestionCobro FROM CLIENTES WHERE IdCliente='" & IdCliente & "'", baseDatosUtilizando, 1)).TrimEnd
                                    ' The due date shown comes from the note's F_VTO; a note found in
                                    ' no exercise shows the forecast's VENCIM.
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = If(rowPAGARE Is Nothing, dsIndividual.Tables(0).Rows(0).Item("VENCIM"), rowPAGARE("F_VTO"))
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA")).Trim
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)).TrimEnd
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")).Trim
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)).TrimEnd
                                    ' In ungrouped mode the payment method comes from the
                                    ' forecast's F_PAGO in its own exercise.
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("F_PAGO"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CeroSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio, 1)) = 1
                                    ' True when the forecast has no BANCO.
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = (CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = "")
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA")).TrimEnd
                                    Try
                                        ' The invoice date comes from C_ALBVEN in the forecast's
                                        ' exercise; if the lookup throws, the cell stays empty.
                                        dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(10).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)
                                    Catch ex As Exception

                                    End Try
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(11).Value = CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(12).Value = datosContactoCliente(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")), cadenaEjercicio)
                                    ' Rows from the note branch are coloured.
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral
                                End Try
                            Catch
                            End Try

                        ElseIf CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("remesa")) = 0 Then

                            ' Overdue and not remitted: listed and coloured only when COBRO is not
                            ' a date.
                            If dsIndividual.Tables(0).Rows(0).Item("VENCIM") < Today.Date Then
                                Try
                                    ' A valid COBRO date means the forecast was collected, so no
                                    ' row is added.
                                    Dim _CobroDate As Date = dsIndividual.Tables(0).Rows(0).Item("COBRO")
                                    'ignorado
                                Catch ex2 As Exception
                                    'Es impago
                                    dgvPrevisionesPendientes.Rows.Add()
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(LeeUnCampo("SELECT ProximaGestionCobro FROM CLIENTES WHERE IdCliente='" & IdCliente & "'", baseDatosUtilizando, 1)).TrimEnd
                                    ' Shows the forecast's own VENCIM as the due date.
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = dsIndividual.Tables(0).Rows(0).Item("VENCIM")
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA")).Trim
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)).TrimEnd
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")).Trim
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)).TrimEnd
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("F_PAGO"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CeroSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio, 1)) = 1
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = (CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = "")
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA")).TrimEnd
                                    Try
                                        dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(10).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)
                                    Catch ex As Exception

                                    End Try
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(11).Value = CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(12).Value = datosContactoCliente(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")), cadenaEjercicio)
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral
                                End Try

                            ElseIf dsIndividual.Tables(0).Rows(0).Item("VENCIM") >= Today.Date Then
                                ' Not yet due and not remitted: always listed, and left uncoloured
                                ' because it is not overdue.
                                dgvPrevisionesPendientes.Rows.Add()
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(LeeUnCampo("SELECT ProximaGestionCobro FROM CLIENTES WHERE IdCliente='" & IdCliente & "'", baseDatosUtilizando, 1)).TrimEnd
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = dsIndividual.Tables(0).Rows(0).Item("VENCIM")
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("F_PAGO"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CeroSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio, 1)) = 1
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA")).Trim
                                Try
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(10).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)
                                Catch ex As Exception

                                End Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(11).Value = CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(12).Value = datosContactoCliente(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")), cadenaEjercicio)
                            End If
                        Else
                            'Es el caso de las remesas
                            If dsIndividual.Tables(0).Rows(0).Item("VENCIM") < Today.Date And CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = "" Then
                                'Si no se ha pagado y ya pasó su vencimiento se considera impago y lo mostramos, sino no lo mostramos.
                                dgvPrevisionesPendientes.Rows.Add()
                                ' Remitted, overdue and BANCO blank: shown as unpaid and coloured.
                                ' Remitted and overdue with BANCO set adds no row.
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(LeeUnCampo("SELECT ProximaGestionCobro FROM CLIENTES WHERE IdCliente='" & IdCliente & "'", baseDatosUtilizando, 1)).TrimEnd
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = dsIndividual.Tables(0).Rows(0).Item("VENCIM")
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("F_PAGO"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CeroSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio, 1)) = 1
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = (CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = "")
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA")).Trim
                                Try
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(10).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)
                                Catch ex As Exception

                                End Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(11).Value = CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(12).Value = datosContactoCliente(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")), cadenaEjercicio)
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCoral
                            ElseIf dsIndividual.Tables(0).Rows(0).Item("VENCIM") >= Today.Date Then
                                ' Remitted but not yet due: listed without colour.
                                dgvPrevisionesPendientes.Rows.Add()
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(0).Value = CadenaSiNull(LeeUnCampo("SELECT ProximaGestionCobro FROM CLIENTES WHERE IdCliente='" & IdCliente & "'", baseDatosUtilizando, 1)).TrimEnd
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(1).Value = dsIndividual.Tables(0).Rows(0).Item("VENCIM")
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(2).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(3).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM EMPRESA WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("EMPRESA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(4).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")).Trim
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(5).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(6).Value = CadenaSiNull(LeeUnCampo("SELECT NOMBRE FROM fpag WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("F_PAGO"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(7).Value = CeroSiNull(LeeUnCampo("SELECT BLOQ_CLI FROM CLIENTES WHERE CODIGO='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE"))) & "'", cadenaEjercicio, 1)) = 1
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(8).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("BANCO")).Trim = ""
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(9).Value = CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA")).Trim
                                Try
                                    dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(10).Value = LeeUnCampoFecha("SELECT FECHA_FAC FROM C_ALBVEN WHERE FACTURA='" & TextoSql(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("FACTURA"))) & "'", cadenaEjercicio.Replace(CStr(anoEurowinPredet), CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("PERIODO")).TrimEnd), 1)
                                Catch ex As Exception

                                End Try
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(11).Value = CeroSiNull(dsIndividual.Tables(0).Rows(0).Item("IMPORTE"))
                                dgvPrevisionesPendientes.Rows(dgvPrevisionesPendientes.Rows.Count - 1).Cells(12).Value = datosContactoCliente(CadenaSiNull(dsIndividual.Tables(0).Rows(0).Item("CLIENTE")), cadenaEjercicio)
                            End If
                        End If
                    Next
                End If
                ' Both listing modes end here and hide the progress indicators.
                lbCargandoDatos.Visible = False
                ProgressBar1.Visible = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the text shown in cell 12: one line per CRM contact of the customer, as "Persona -
    ''' TELEFONO - Email" followed by CRLF. The cadenaConexion parameter is not read.
    ''' </summary>
    Private Function datosContactoCliente(ByVal codcliente As String, ByVal cadenaConexion As String) As String
        Dim retorno As String = ""
        Dim idCliente As Integer
        ' The ERP code is resolved through the column that matches the selected ERP. An unmatched
        ' code gives IdCliente 0, and the result is then whatever contacts carry id 0.
        If cbERP.SelectedIndex = 0 Then
            idCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP='" & TextoSql(codcliente) & "'", baseDatosUtilizando, 1))
        Else
            idCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP2='" & TextoSql(codcliente) & "'", baseDatosUtilizando, 1))
        End If
        Dim ds As DataSet = SelectSQL("SELECT * FROM ContactosClientes WHERE IdCliente=" & idCliente, baseDatosUtilizando)
        For Each row As DataRow In ds.Tables(0).Rows
            ' A contact "Ana", "600", "a@x" adds "Ana - 600 - a@x" and a line break; with no
            ' contacts the result is empty.
            retorno += CadenaSiNull(row("Persona")).TrimEnd & " - " & CadenaSiNull(row("TELEFONO")).TrimEnd & " - " & CadenaSiNull(row("Email")).TrimEnd & vbCrLf
        Next
        Return retorno
    End Function

    ''' <summary>
    ''' Doubles single quotes so that a value fits inside a quoted SQL literal; O'Neil becomes
    ''' O''Neil. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Each filter handler reloads only after Load has cleared cargandodatos.
    ''' </summary>
    Private Sub cbERP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbERP.SelectedIndexChanged
        If Not cargandodatos Then cargarListado()
    End Sub

    Private Sub dtpProximaGestionCobro_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpProximaGestionCobro.ValueChanged
        If Not cargandodatos Then cargarListado()
    End Sub

    ''' <summary>
    ''' The technician's name is saved after the reload, so that cargarTecnicos reselects it next
    ''' time.
    ''' </summary>
    Private Sub cbTecnicoAsignado_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTecnicoAsignado.SelectedIndexChanged
        If Not cargandodatos Then
            cargarListado()
            My.Settings.TecnicoListadoCobro = cbTecnicoAsignado.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Stopping first makes the tick run only once.
    ''' </summary>
    Private Sub tim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tim.Tick
        tim.Stop()
        cargarListado()
    End Sub

    ''' <summary>
    ''' A double-click on the header row gives RowIndex -1, Rows(-1) throws, and the Catch does
    ''' nothing.
    ''' </summary>
    Private Sub dgvPrevisionesPendientes_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPrevisionesPendientes.CellDoubleClick
        Try

        
            ' Cell 4 holds the ERP customer code in both listing modes.
            Dim codCliente As String = dgvPrevisionesPendientes.Rows(e.RowIndex).Cells(4).Value
            Dim idCliente As Integer
            If cbERP.SelectedIndex = 0 Then
                idCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP='" & TextoSql(codCliente) & "'", baseDatosUtilizando, 1))
            Else
                idCliente = CeroSiNull(LeeUnCampo("SELECT IdCliente FROM Clientes WHERE CodigoClienteERP2='" & TextoSql(codCliente) & "'", baseDatosUtilizando, 1))
            End If

            ' Both ERP codes are read back from the CRM, so the detail form receives the
            ' customer's codes for each ERP whichever ERP is selected.
            Dim codCliente1 As String = CadenaSiNull(LeeUnCampo("SELECT CodigoClienteERP FROM Clientes WHERE IdCliente=" & idCliente, My.Settings.BDDWinCRMGeneral, 1))
            Dim codCliente2 As String = CadenaSiNull(LeeUnCampo("SELECT CodigoClienteERP2 FROM Clientes WHERE IdCliente=" & idCliente, My.Settings.BDDWinCRMGeneral, 1))

            Dim formulario As New DatosEconomicos(idCliente, codCliente1, codCliente2)

            ' Opens as a sibling MDI child of the same parent window.
            formulario.MdiParent = Me.MdiParent

            formulario.Show()
        Catch ex As Exception

        End Try
    End Sub

    Dim formularioCargado As Boolean = False

    ''' <summary>
    ''' Does nothing before Load sets formularioCargado, which skips the designer's initial Checked
    ''' change.
    ''' </summary>
    Private Sub chPrevisionesAgrupadas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chPrevisionesAgrupadas.CheckedChanged


        If formularioCargado Then

            If chPrevisionesAgrupadas.Checked Then
                ' Saves under the mode being left (Not Checked) before restoring the new mode's
                ' layout; in the other order the old mode's settings would be overwritten with the
                ' new layout. Both branches do the same thing.
                guardarAnchoColumnas(Not chPrevisionesAgrupadas.Checked)
                restaurarAnchoColumnas(chPrevisionesAgrupadas.Checked)
            Else
                guardarAnchoColumnas(Not chPrevisionesAgrupadas.Checked)
                restaurarAnchoColumnas(chPrevisionesAgrupadas.Checked)
            End If

            ' Reloads because the two modes fill different columns and differ in row count.
            cargarListado()
        End If
    End Sub

    ''' <summary>
    ''' Reruns the listing with the current filters, so data changed elsewhere shows up.
    ''' </summary>
    Private Sub cmdRecargar_Click(sender As System.Object, e As System.EventArgs) Handles cmdRecargar.Click
        If Not cargandodatos Then cargarListado()
    End Sub
End Class
