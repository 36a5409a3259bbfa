' Sends the local CRM customers to the Eurowin ERP databases. The Enviar button runs enviarDatos,
' which reads every row of the local Clientes table through SelectSQL. For each row it either
' creates a new AGENDA record in one of two visit databases and stores the new FICHA back in the
' customer, or reads the already linked ERP record, compares nine fields with CoincideConEurowin,
' and then updates that record or opens a conflict dialog. The ERP targets come from four
' My.Settings connection strings, which the Load handler rewrites and saves. CargarClientes
' separately fills a shared DataSet through an OleDb adapter that keeps its own connection.
Imports System.Data.OleDb

Public Class frmEnviarDatosAEurowin
    ''' <summary>
    ''' State used only by CargarClientes. The DataSet is created once and reused, while the
    ''' connection, adapter and command builder are replaced on every call.
    ''' </summary>
    Dim winCRMDataset As DataSet
    Dim daClientes As OleDb.OleDbDataAdapter
    Dim scbComandosSQLClientes As OleDb.OleDbCommandBuilder
    Dim con As OleDb.OleDbConnection

    ''' <summary>
    ''' Reloads the whole CLIENTES table into winCRMDataset. The table is cleared first, so a second
    ''' call replaces its rows instead of appending to them.
    ''' </summary>
    Public Sub CargarClientes(Optional ByVal FiltroSQL As String = "")
        If winCRMDataset Is Nothing Then
            winCRMDataset = New DataSet
        End If

        If winCRMDataset.Tables("Clientes") IsNot Nothing Then
            winCRMDataset.Tables("Clientes").Clear()
        End If

        con = New OleDb.OleDbConnection
        con.ConnectionString = My.Settings.BDD
        ' The connection is opened explicitly, so Fill leaves it open, and it has to be closed by
        ' hand after the fill.
        con.Open()

        daClientes = New OleDb.OleDbDataAdapter("SELECT * FROM CLIENTES", con)
        ' Builds INSERT, UPDATE and DELETE commands for daClientes from its SELECT, so changes to
        ' the filled table can be written back through the adapter.
        scbComandosSQLClientes = New OleDb.OleDbCommandBuilder(daClientes)
        ' AddWithKey makes Fill also create the primary key and column constraints when it first
        ' builds the Clientes table.
        daClientes.MissingSchemaAction = MissingSchemaAction.AddWithKey

        daClientes.Fill(winCRMDataset, "Clientes")
        con.Close()

    End Sub

    Private Sub cmdEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnviar.Click
        ' Runs on the UI thread, so the form stays unresponsive until every customer has been
        ' processed and every conflict dialog has been closed.
        enviarDatos()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmEnviarDatosAEurowin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every time the form loads, these four connection strings are overwritten with fixed
        ' values and persisted by Save, so any value set in the settings before is replaced.
        ' BDDEurowin and BDDEurowin2 are queried for CLIENTES records, and the two Visitas
        ' settings for AGENDA records.
        My.Settings.BDDEurowin = "Data Source=sqlserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Eurowin1; User Id=<usuario>; Password = <contraseña>"
        My.Settings.BDDEurowin2 = "Data Source=sqlserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Eurowin2; User Id=<usuario>; Password = <contraseña>"
        My.Settings.BDDEurowinVisitas1 = "Data Source=sqlserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Visitas1; User Id=<usuario>; Password = <contraseña>"
        My.Settings.BDDEurowinVisitas2 = "Data Source=sqlserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Visitas2; User Id=<usuario>; Password = <contraseña>"
        My.Settings.Save()
    End Sub

    Private Function ComillasSQL(ByVal valor As String) As String
        ' Doubles each single quote so the value can sit inside a '...' SQL literal, e.g. Bar d'Or
        ' becomes Bar d''Or.
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' The nine fields that must already match the ERP record for the customer to be sent; a NULL
    ''' on either side counts as empty.
    ''' </summary>
    Private Function CoincideConEurowin(ByVal registro As DataRow, ByVal RegistroEurowin As DataRow) As Boolean
        ' Both sides go through CadenaSiNull before the comparison. A record read from AGENDA has
        ' NOMBRE2 as a constant empty string, so that customer matches only when NombreComercial
        ' is empty or NULL.
        Return CadenaSiNull(registro("NombreCliente")) = CadenaSiNull(RegistroEurowin("NOMBRE")) AndAlso _
               CadenaSiNull(registro("NombreComercial")) = CadenaSiNull(RegistroEurowin("NOMBRE2")) AndAlso _
               CadenaSiNull(registro("Nif")) = CadenaSiNull(RegistroEurowin("cif")) AndAlso _
               CadenaSiNull(registro("Direccion")) = CadenaSiNull(RegistroEurowin("Direccion")) AndAlso _
               CadenaSiNull(registro("CodigoPostal")) = CadenaSiNull(RegistroEurowin("CODPOST")) AndAlso _
               CadenaSiNull(registro("Localidad")) = CadenaSiNull(RegistroEurowin("POBLACION")) AndAlso _
               CadenaSiNull(registro("Provincia")) = CadenaSiNull(RegistroEurowin("Provincia")) AndAlso _
               CadenaSiNull(registro("EMail")) = CadenaSiNull(RegistroEurowin("EMail")) AndAlso _
               CadenaSiNull(registro("Web")) = CadenaSiNull(RegistroEurowin("HTTP"))
    End Function

    ''' <summary>
    ''' The two ERP codes choose the branch for each customer. When both are empty, a new record is
    ''' created. Otherwise the first code wins, so a customer with both codes set is synced only to
    ''' the first pair of databases, and its CodigoClienteERP2 is ignored.
    ''' </summary>
    Private Sub enviarDatos()
        ' Primero obtenemos los clientes de la base de datos
        Dim tabla As DataSet = SelectSQL("SELECT * FROM Clientes", My.Settings.BDD)
        Dim RegistroEurowin As DataRow

        For Each registro As DataRow In tabla.Tables(0).Rows
            ' Example: a row whose CodigoClienteERP is NULL and whose CodigoClienteERP2 is empty
            ' takes this branch.
            If CadenaSiNull(registro("CodigoClienteERP")) = "" AndAlso CadenaSiNull(registro("CodigoClienteERP2")) = "" Then
                ' A non-blank NombreClienteOriginalERP sends the new customer to the first visit
                ' database and links it through CodigoClienteERP. A blank one sends it to the
                ' second visit database and links it through CodigoClienteERP2.
                If CadenaSiNull(registro("NombreClienteOriginalERP")).Trim <> "" Then

                    Dim CodigoEurowin As Integer

                    ' The new FICHA is the highest existing one plus one, e.g. 41 becomes 42.
                    ' NombreComercial is not sent, because the INSERT has no second-name column.
                    CodigoEurowin = CeroSiNull(LeeUnCampoEW("SELECT MAX(FICHA) FROM AGENDA ", My.Settings.BDDEurowinVisitas1, 1)) + 1
                    EnviaSQLEW("INSERT INTO AGENDA (FICHA, NOMBRE, CIF, DIRECCION, CP, POBLACION, PROVINCIA, E_MAIL, HTTP) VALUES (" & CodigoEurowin & ", '" & _
                               ComillasSQL(CadenaSiNull(registro("NombreCliente"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Nif"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Direccion"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("CodigoPostal"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Localidad"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Provincia"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Email"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Web"))) & "')", My.Settings.BDDEurowinVisitas1, True)
                    ' The code is stored as a quoted string. Once it is set, the next run takes
                    ' the update branch for this customer instead of inserting it again.
                    EnviaSQL("UPDATE Clientes SET CodigoClienteERP='" & CodigoEurowin & "' WHERE IdCliente=" & registro("IdCliente"), My.Settings.BDD, True, True)

                Else
                    Dim CodigoEurowin As Integer
                    ' Same steps as the branch above, but against BDDEurowinVisitas2, whose FICHA
                    ' numbering is separate from that of the first visit database.
                    CodigoEurowin = CeroSiNull(LeeUnCampoEW("SELECT MAX(FICHA) FROM AGENDA ", My.Settings.BDDEurowinVisitas2, 1)) + 1
                    EnviaSQLEW("INSERT INTO AGENDA (FICHA, NOMBRE, CIF, DIRECCION, CP, POBLACION, PROVINCIA, E_MAIL, HTTP) VALUES (" & CodigoEurowin & ", '" & _
                               ComillasSQL(CadenaSiNull(registro("NombreCliente"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Nif"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Direccion"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("CodigoPostal"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Localidad"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Provincia"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Email"))) & "', '" & _
                               ComillasSQL(CadenaSiNull(registro("Web"))) & "')", My.Settings.BDDEurowinVisitas2, True)
                    EnviaSQL("UPDATE Clientes SET CodigoClienteERP2='" & CodigoEurowin & "' WHERE IdCliente=" & registro("IdCliente"), My.Settings.BDD, True, True)

                End If

            ElseIf CadenaSiNull(registro("CodigoClienteERP")) <> "" Then
                ' Leemos el contacto correspondiente en la base eurowin
                If (CadenaSiNull(registro("BaseDeDatosDeOrigen")) = "CL") Then
                    ' "CL" means the code is a CODIGO in the CLIENTES table; any other origin
                    ' means it is a FICHA in AGENDA. A code that is no longer there gives Nothing,
                    ' and that customer is skipped.
                    RegistroEurowin = SelectSQLEW("SELECT NOMBRE, NOMBRE2,CIF,DIRECCION,CODPOST, POBLACION,PROVINCIA,EMAIL, HTTP FROM CLIENTES WHERE CODIGO='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP"))) & "'", My.Settings.BDDEurowin, True).Tables(0).Select().FirstOrDefault()
                Else
                    ' The AGENDA columns are aliased (CP as CODPOST, E_MAIL AS EMAIL) and NOMBRE2
                    ' is a constant empty string, so the row has the same column names that
                    ' CoincideConEurowin reads from a CLIENTES row.
                    RegistroEurowin = SelectSQLEW("SELECT NOMBRE, '' AS NOMBRE2,CIF,DIRECCION,CP as CODPOST,POBLACION,PROVINCIA,E_MAIL AS EMAIL, HTTP FROM AGENDA WHERE FICHA='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP"))) & "'", My.Settings.BDDEurowinVisitas1, True).Tables(0).Select().FirstOrDefault()
                End If
                If RegistroEurowin Is Nothing Then Continue For
                ' Ahora comparamos los campos que deberían coincidir de inicial y si coinciden los mandamos a Eurowin

                If CoincideConEurowin(registro, RegistroEurowin) Then

                    If (CadenaSiNull(registro("BaseDeDatosDeOrigen")) = "CL") Then
                        ' Writes the nine local values over the linked ERP record, keyed by
                        ' CODIGO. It goes through EnviaSQL with the Eurowin connection string, not
                        ' through EnviaSQLEW.
                        EnviaSQL("UPDATE CLIENTES SET NOMBRE='" & ComillasSQL(CadenaSiNull(registro("NombreCliente"))) & "', " & _
                                 "NOMBRE2='" & ComillasSQL(CadenaSiNull(registro("NombreComercial"))) & "', " & _
                                 "CIF='" & ComillasSQL(CadenaSiNull(registro("Nif"))) & "', " & _
                                 "Direccion='" & ComillasSQL(CadenaSiNull(registro("Direccion"))) & "', " & _
                                 "CODPOST='" & ComillasSQL(CadenaSiNull(registro("CodigoPostal"))) & "', " & _
                                 "POBLACION='" & ComillasSQL(CadenaSiNull(registro("Localidad"))) & "', " & _
                                 "Provincia='" & ComillasSQL(CadenaSiNull(registro("Provincia"))) & "',  " & _
                                 "EMail='" & ComillasSQL(CadenaSiNull(registro("EMail"))) & "', " & _
                                  "HTTP='" & ComillasSQL(CadenaSiNull(registro("Web"))) & "' WHERE CODIGO='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP"))) & "'", My.Settings.BDDEurowin, True, True)
                    Else
                        ' This update has no NOMBRE2 column, so the trade name is not written to
                        ' visit records.
                        EnviaSQL("UPDATE AGENDA SET NOMBRE='" & ComillasSQL(CadenaSiNull(registro("NombreCliente"))) & "',  " & _
                                 "CIF='" & ComillasSQL(CadenaSiNull(registro("Nif"))) & "', " & _
                                 "Direccion='" & ComillasSQL(CadenaSiNull(registro("Direccion"))) & "', " & _
                                 "CP='" & ComillasSQL(CadenaSiNull(registro("CodigoPostal"))) & "', " & _
                                 "POBLACION='" & ComillasSQL(CadenaSiNull(registro("Localidad"))) & "', " & _
                                 "Provincia='" & ComillasSQL(CadenaSiNull(registro("Provincia"))) & "',  " & _
                                 "E_Mail='" & ComillasSQL(CadenaSiNull(registro("EMail"))) & "', " & _
                                 "HTTP='" & ComillasSQL(CadenaSiNull(registro("Web"))) & "' " & _
                                 "WHERE FICHA='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP"))) & "'", My.Settings.BDDEurowinVisitas1, True, True)

                    End If
                Else
                    'En este caso los datos del cliente no coinciden pero sí el código:
                    'hay que pedirle al usuario que genere un nuevo código o que enlace este
                    'cliente con el que esta cargado en la base Eurowin.

                    If (CadenaSiNull(registro("BaseDeDatosDeOrigen")) = "CL") Then
                        ' The last argument, 1, tells the dialog that the conflict concerns
                        ' CodigoClienteERP. ShowDialog holds the loop until the user closes the
                        ' dialog.
                        Dim r As New ResolucionConflictoClienteEW(CadenaSiNull(registro("idCliente")), My.Settings.BDDEurowin, 1)
                        r.ShowDialog()
                    Else
                        Dim r As New ResolucionConflictoClienteEW(CadenaSiNull(registro("idCliente")), My.Settings.BDDEurowinVisitas1, 1)
                        r.ShowDialog()
                    End If

                End If
            ElseIf CadenaSiNull(registro("CodigoClienteERP2")) <> "" Then
                ' Leemos el contacto correspondiente en la base eurowin
                If (CadenaSiNull(registro("BaseDeDatosDeOrigen2")) = "CL") Then
                    ' The second code is looked up in BDDEurowin2 or BDDEurowinVisitas2. The
                    ' choice depends on BaseDeDatosDeOrigen2, not on BaseDeDatosDeOrigen.
                    RegistroEurowin = SelectSQLEW("SELECT NOMBRE, NOMBRE2,CIF,DIRECCION,CODPOST, POBLACION,PROVINCIA,EMAIL, HTTP FROM CLIENTES WHERE CODIGO='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP2"))) & "'", My.Settings.BDDEurowin2, True).Tables(0).Select().FirstOrDefault()
                Else
                    RegistroEurowin = SelectSQLEW("SELECT NOMBRE, '' AS NOMBRE2,CIF,DIRECCION,CP as CODPOST,POBLACION,PROVINCIA,E_MAIL AS EMAIL, HTTP FROM AGENDA WHERE FICHA='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP2"))) & "'", My.Settings.BDDEurowinVisitas2, True).Tables(0).Select().FirstOrDefault()
                End If
                ' A second code that no longer exists skips the customer in the same way, with no
                ' message shown.
                If RegistroEurowin Is Nothing Then Continue For

                ' The same nine fields as for the first database. A difference in any of them opens
                ' the conflict dialog instead of updating.
                If CoincideConEurowin(registro, RegistroEurowin) Then

                    If (CadenaSiNull(registro("BaseDeDatosDeOrigen2")) = "CL") Then
                        ' Same update as for the first database, keyed by CodigoClienteERP2 and
                        ' sent to BDDEurowin2.
                        EnviaSQL("UPDATE CLIENTES SET NOMBRE='" & ComillasSQL(CadenaSiNull(registro("NombreCliente"))) & "', " & _
                                 "NOMBRE2='" & ComillasSQL(CadenaSiNull(registro("NombreComercial"))) & "', " & _
                                 "CIF='" & ComillasSQL(CadenaSiNull(registro("Nif"))) & "', " & _
                                 "Direccion='" & ComillasSQL(CadenaSiNull(registro("Direccion"))) & "', " & _
                                 "CODPOST='" & ComillasSQL(CadenaSiNull(registro("CodigoPostal"))) & "', " & _
                                 "POBLACION='" & ComillasSQL(CadenaSiNull(registro("Localidad"))) & "', " & _
                                 "Provincia='" & ComillasSQL(CadenaSiNull(registro("Provincia"))) & "',  " & _
                                 "EMail='" & ComillasSQL(CadenaSiNull(registro("EMail"))) & "', " & _
                                  "HTTP='" & ComillasSQL(CadenaSiNull(registro("Web"))) & "' WHERE CODIGO='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP2"))) & "'", My.Settings.BDDEurowin2, True, True)
                    Else
                        ' Like the first AGENDA update, this one leaves out the trade name and
                        ' writes to BDDEurowinVisitas2.
                        EnviaSQL("UPDATE AGENDA SET NOMBRE='" & ComillasSQL(CadenaSiNull(registro("NombreCliente"))) & "',  " & _
                                 "CIF='" & ComillasSQL(CadenaSiNull(registro("Nif"))) & "', " & _
                                 "Direccion='" & ComillasSQL(CadenaSiNull(registro("Direccion"))) & "', " & _
                                 "CP='" & ComillasSQL(CadenaSiNull(registro("CodigoPostal"))) & "', " & _
                                 "POBLACION='" & ComillasSQL(CadenaSiNull(registro("Localidad"))) & "', " & _
                                 "Provincia='" & ComillasSQL(CadenaSiNull(registro("Provincia"))) & "',  " & _
                                 "E_Mail='" & ComillasSQL(CadenaSiNull(registro("EMail"))) & "', " & _
                                 "HTTP='" & ComillasSQL(CadenaSiNull(registro("Web"))) & "' " & _
                                 "WHERE FICHA='" & ComillasSQL(CadenaSiNull(registro("CodigoClienteERP2"))) & "'", My.Settings.BDDEurowinVisitas2, True, True)

                    End If
                Else
                    'En este caso los datos del cliente no coinciden pero sí el código:
                    'hay que pedirle al usuario que genere un nuevo código o que enlace este
                    'cliente con el que esta cargado en la base Eurowin.

                    If (CadenaSiNull(registro("BaseDeDatosDeOrigen2")) = "CL") Then
                        ' The argument 2 tells the dialog that the conflict concerns
                        ' CodigoClienteERP2 instead of the first code.
                        Dim r As New ResolucionConflictoClienteEW(CadenaSiNull(registro("idCliente")), My.Settings.BDDEurowin2, 2)
                        r.ShowDialog()
                    Else
                        Dim r As New ResolucionConflictoClienteEW(CadenaSiNull(registro("idCliente")), My.Settings.BDDEurowinVisitas2, 2)
                        r.ShowDialog()
                    End If

                End If
            End If
        Next


    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub lstMensajes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMensajes.SelectedIndexChanged

    End Sub
End Class
