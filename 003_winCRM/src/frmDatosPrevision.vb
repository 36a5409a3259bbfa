Imports System.Data.OleDb

''' <summary>
''' One payment forecast of the ERP (PREVI_CL rows of a client's invoice and order, with its
''' observation from previobs), read from the ERP's common database with
''' the same connection DatosEconomicos reads it with.
''' </summary>
Public Class frmDatosPrevision
    ''' <summary>
    ''' Client code, company, invoice and order that key both queries, plus the connection string of
    ''' the common database. The last three come in as Object and are stored as the strings
    ''' CadenaSiNull returns, so Load can show and bind them directly.
    ''' </summary>
    Private mCodCliente As String
    Private mEmpresa As String
    Private mFactura As String
    Private mOrden As String
    Private mCadenaComunes As String

    Public Sub New(ByVal codCliente As String, ByVal empresa As Object, ByVal factura As Object, ByVal orden As Object, ByVal cadenaComunes As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        mCodCliente = codCliente
        mEmpresa = CadenaSiNull(empresa)
        mFactura = CadenaSiNull(factura)
        mOrden = CadenaSiNull(orden)
        mCadenaComunes = cadenaComunes
    End Sub

    Private Sub frmDatosPrevision_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtCliente.Text = mCodCliente
        txtEmpresa.Text = mEmpresa
        txtFactura.Text = mFactura
        txtOrden.Text = mOrden

        ' The connection is never opened here. Each Fill opens it when it finds it closed and
        ' closes it again, so both adapters can share it one after the other.
        Dim con As New OleDbConnection(mCadenaComunes)
        Dim ds As New DataSet

        ' OleDb placeholders are positional, so the four parameters must be added in the order of
        ' the question marks. The names given to AddWithValue are not used for matching. Rows are
        ' sorted by COBRO, then Impagado, both descending.
        Dim daPrevision As New OleDbDataAdapter("SELECT VENCIM, IMPORTE, COBRO, BANCO, PAGARE, F_PAGO, LIBRE_1 FROM PREVI_CL WHERE EMPRESA=? AND CLIENTE=? AND FACTURA=? AND ORDEN=? ORDER BY COBRO DESC, Impagado DESC", con)
        daPrevision.SelectCommand.Parameters.AddWithValue("@EMPRESA", mEmpresa)
        daPrevision.SelectCommand.Parameters.AddWithValue("@CLIENTE", mCodCliente)
        daPrevision.SelectCommand.Parameters.AddWithValue("@FACTURA", mFactura)
        daPrevision.SelectCommand.Parameters.AddWithValue("@ORDEN", mOrden)
        daPrevision.Fill(ds, "PREVI_CL")
        dgvPrevision.DataSource = ds.Tables("PREVI_CL")

        ' The observation is looked up by company, invoice and order only, without the client.
        ' Only its first row is shown; with no row, the text box keeps its designer text.
        Dim daObservaciones As New OleDbDataAdapter("SELECT Observacio FROM previobs WHERE EMPRESA=? AND FACTURA=? AND ORDEN=?", con)
        daObservaciones.SelectCommand.Parameters.AddWithValue("@EMPRESA", mEmpresa)
        daObservaciones.SelectCommand.Parameters.AddWithValue("@FACTURA", mFactura)
        daObservaciones.SelectCommand.Parameters.AddWithValue("@ORDEN", mOrden)
        daObservaciones.Fill(ds, "previobs")
        If ds.Tables("previobs").Rows.Count > 0 Then txtObservaciones.Text = CadenaSiNull(ds.Tables("previobs").Rows(0)("Observacio"))

        Me.Text = "Previsión de cobro - Factura " & mFactura
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub
End Class
