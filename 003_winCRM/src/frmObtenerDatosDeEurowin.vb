' Copies customer and contact-agenda records from one of two external source databases into the
' Clientes table of the CRM's general database, then records when that copy last ran. ObtenerDatos
' reads every source row and, for each one, either updates a matching Clientes row or inserts a
' new one, writing progress lines to lstMensajes. Origin "1" fills the CodigoClienteERP /
' *OriginalERP / BaseDeDAtosDeOrigen columns and origin "2" fills the parallel ...ERP2 / ...2
' columns, so one Clientes row can carry data from both origins. Each button runs ObtenerDatos and
' then GuardarFechaYHora for the same origin, which stores a timestamp in the Parametros table.
' The Load handler sets up the source connection settings and the button captions before either
' button can be used.
Imports System.Data.OleDb
Public Class frmObtenerDatosDeEurowin

    Dim winCRMDataset As DataSet
    Dim winCRM_PDataset As DataSet

    Dim daClientes As OleDbDataAdapter
    Dim scbComandosSQLClientes As OleDbCommandBuilder

    Dim con As System.Data.OleDb.OleDbConnection

    '*****************************************************************************************
    '' Recupera en winCRM los datos de los clientes y de la agenda del origen indicado
    '*****************************************************************************************
    Public Sub ObtenerDatos(ByVal Origen As String)

        ' Works in two passes against the same target table. The first pass takes customers from
        ' CLIENTES and tags them 'CL'. The second pass takes agenda entries from AGENDA and tags
        ' them 'FU'. The second pass skips any agenda NIF that the first pass (from either origin)
        ' already tagged 'CL'. Every text value is right-trimmed and has each ' doubled before
        ' being spliced into SQL, so a name such as O'Neil   is written as 'O''Neil'.
        Dim BaseDeDatosDeEurowin As String = ""


        ' Only "1" and "2" pick a customer source connection. The same string is reused later to
        ' choose which set of columns in Clientes is read and written.
        If Origen = "1" Then
            BaseDeDatosDeEurowin = My.Settings.BDDEurowin
        ElseIf Origen = "2" Then
            BaseDeDatosDeEurowin = My.Settings.BDDEurowin2
        End If
        '' Cargamos datos de clientes
        Dim tablaEurowin As DataSet = SelectSQLEW("SELECT CODIGO, NOMBRE, NOMBRE2, CIF, DIRECCION, CODPOST, POBLACION, PROVINCIA, EMAIL, HTTP FROM CLIENTES", BaseDeDatosDeEurowin, True)

        ' Each customer row goes through up to two lookups: first by its ERP code within rows
        ' tagged 'CL' for this origin, then by NIF. Only when both lookups come back empty is a
        ' new row inserted.
        For Each registro As DataRow In tablaEurowin.Tables(0).Rows

            ' Origen is a String compared with the number 1 here, so Visual Basic converts it for
            ' the comparison; "1" and "2" from the buttons take the two branches.
            If Origen = 1 Then

                ' The match requires both the code and the 'CL' tag. A code that is equal to an
                ' agenda FICHA value stored with 'FU' is therefore not treated as the same
                ' customer.
                If CadenaSiNull(LeeUnCampo("SELECT CodigoClienteERP FROM Clientes WHERE  CodigoClienteERP='" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "'" & _
                                           "AND BaseDeDAtosDeOrigen='CL'", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then

                                           ' Writes each source field twice: once into the
                                           ' editable column and once into its *OriginalERP copy,
                                           ' so the row keeps the values last received from the
                                           ' source. CodigoClienteERP is not reassigned because it
                                           ' is the key this row was found by.
                                           EnviaSQL("UPDATE Clientes SET NombreCliente ='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', " & _
                                                    "NombreComercial='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "NIF='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "Direccion='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', " & _
                                                    "CodigoPostal='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "Localidad='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "Provincia='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', " & _
                                                    "Email='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', " & _
                                                    "Web='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "', " & _
                                                    "NombreClienteOriginalERP='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "NombreComercialOriginalERP='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "NIFOriginalERP='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "DireccionOriginalERP='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "CodigoPostalOriginalERP='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "LocalidadOriginalERP='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "ProvinciaOriginalERP='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "EMailOriginalERP='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "WebOriginalERP='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                                                    "BaseDeDAtosDeOrigen='CL' " & _
                                                    "WHERE CodigoClienteERP='" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "'" & _
                                                    "AND BaseDeDAtosDeOrigen='CL'", My.Settings.BDDWinCRMGeneral, True, True)

                    ' The name is shown upper-cased in the progress list; this does not change the
                    ' stored value.
                    Me.lstMensajes.Items.Add("Actualizando registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                    ' Selecting the last item scrolls the list so the newest message stays visible
                    ' while the loop runs.
                    Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                Else

                    ' Falls back to NIF when the code did not match, with no origin filter, so a
                    ' row created by the other origin or by the agenda pass can be claimed here.
                    ' The lookup returns the NIF itself, so a blank CIF reads back as blank and
                    ' the row goes to the insert branch instead.
                    If CadenaSiNull(LeeUnCampo("SELECT Nif FROM Clientes WHERE  Nif='" & CadenaSiNull(registro("CIF")).Replace("'", "''") & "'", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then

                        ' Unlike the update above, this one also writes CodigoClienteERP and sets
                        ' the tag to 'CL'. The next run then finds the row by code in the first
                        ' lookup. Every Clientes row whose Nif equals the CIF receives these
                        ' values.
                        EnviaSQL("UPDATE Clientes SET NombreCliente ='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', " & _
                                "NombreComercial='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                    "NIF='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                    "Direccion='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', " & _
                                    "CodigoPostal='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                    "Localidad='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                    "Provincia='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', " & _
                                    "Email='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', " & _
                                    "Web='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                                        "CodigoClienteERP='" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "', " & _
                                    "NombreClienteOriginalERP='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "'," & _
                                    "NombreComercialOriginalERP='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                    "NIFOriginalERP='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                    "DireccionOriginalERP='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "'," & _
                                    "CodigoPostalOriginalERP='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                    "LocalidadOriginalERP='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                    "ProvinciaOriginalERP='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "'," & _
                                    "EMailOriginalERP='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "'," & _
                                    "WebOriginalERP='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                                    "BaseDeDAtosDeOrigen='CL' " & _
                                    "WHERE  Nif='" & CadenaSiNull(registro("CIF")).Replace("'", "''") & "'", My.Settings.BDDWinCRMGeneral, True, True)

                        Me.lstMensajes.Items.Add("Actualizando registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                        Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                    Else

                        ' The 20 column names must stay in the same order as the values appended
                        ' below: nine current fields, the code, nine *OriginalERP fields and the
                        ' origin tag.
                        Dim Instruccion As String = "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Direccion, CodigoPostal, Localidad, Provincia, EMail, Web,CodigoClienteERP,NombreClienteOriginalERP,NombreComercialOriginalERP,NifOriginalERP,DireccionOriginalERP,CodigoPostalOriginalERP,LocalidadOriginalERP,ProvinciaOriginalERP,EMailOriginalERP,WebOriginalERP,BaseDeDAtosDeOrigen) VALUES ("


                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                        ' The code is not right-trimmed, unlike the other fields. The lookup at
                        ' the top of the loop compares the untrimmed code, so the stored value
                        ' must match it exactly.
                        Instruccion &= "'" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "',"

                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                        ' Closes the VALUES list with the 'CL' tag, which the code lookup of later
                        ' runs requires.
                        Instruccion &= "'CL') "


                        ' The insert is sent through baseDatosUtilizando, while the lookups and
                        ' updates in this method name My.Settings.BDDWinCRMGeneral directly.
                        EnviaSQL(Instruccion, baseDatosUtilizando, True, True)
                        Me.lstMensajes.Items.Add("Añadiendo registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                        Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                    End If

                End If

            ElseIf Origen = 2 Then

                ' Origin 2 mirrors the origin-1 logic but only on the ...ERP2 and
                ' BaseDeDAtosDeOrigen2 columns, so a customer known to both sources keeps both
                ' codes side by side.
                If CadenaSiNull(LeeUnCampo("SELECT CodigoClienteERP2 FROM Clientes WHERE  CodigoClienteERP2='" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "'" & _
                                       "AND BaseDeDAtosDeOrigen2='CL'", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then

                    ' The shared current fields (NombreCliente, NIF, Direccion and so on) are
                    ' overwritten by whichever origin ran last. The *OriginalERP columns of origin
                    ' 1 are left alone, so each origin's last received values stay separate.
                    EnviaSQL("UPDATE Clientes SET NombreCliente ='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', " & _
                                                        "NombreComercial='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "NIF='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "Direccion='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', " & _
                                                        "CodigoPostal='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "Localidad='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "Provincia='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', " & _
                                                        "Email='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', " & _
                                                        "Web='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "', " & _
                                                        "NombreClienteOriginalERP2='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "NombreComercialOriginalERP2='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "NIFOriginalERP2='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "DireccionOriginalERP2='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "CodigoPostalOriginalERP2='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "LocalidadOriginalERP2='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "ProvinciaOriginalERP2='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "EMailOriginalERP2='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "WebOriginalERP2='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                                                        "BaseDeDAtosDeOrigen2='CL' " & _
                                                        "WHERE CodigoClienteERP2='" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "'" & _
                                                        "AND BaseDeDAtosDeOrigen2='CL'", My.Settings.BDDWinCRMGeneral, True, True)

                    Me.lstMensajes.Items.Add("Actualizando registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                    Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                Else

                    ' Same NIF fallback as origin 1. A customer already imported from origin 1
                    ' with the same CIF is matched here and gains its CodigoClienteERP2 instead of
                    ' becoming a second row.
                    If CadenaSiNull(LeeUnCampo("SELECT Nif FROM Clientes WHERE  Nif='" & CadenaSiNull(registro("CIF")).Replace("'", "''") & "'", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then

                        ' Sets CodigoClienteERP2 and the 'CL' tag in the ...2 column, linking this
                        ' row to origin 2 for the code lookup of later runs.
                        EnviaSQL("UPDATE Clientes SET NombreCliente ='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', " & _
                                                            "NombreComercial='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "NIF='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "Direccion='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', " & _
                                                            "CodigoPostal='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "Localidad='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "Provincia='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', " & _
                                                            "Email='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', " & _
                                                            "Web='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "CodigoClienteERP2='" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "', " & _
                                                            "NombreClienteOriginalERP2='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "NombreComercialOriginalERP2='" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "NIFOriginalERP2='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "DireccionOriginalERP2='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "CodigoPostalOriginalERP2='" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "LocalidadOriginalERP2='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "ProvinciaOriginalERP2='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "EMailOriginalERP2='" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "WebOriginalERP2='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                                                            "BaseDeDAtosDeOrigen2='CL' " & _
                                                            "WHERE  Nif='" & CadenaSiNull(registro("CIF")).Replace("'", "''") & "'", My.Settings.BDDWinCRMGeneral, True, True)

                        Me.lstMensajes.Items.Add("Actualizando registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                        Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                    Else

                        ' Same 20-column layout as the origin-1 insert, using the ...ERP2 column
                        ' set; the origin-1 columns are left to their defaults.
                        Dim Instruccion As String = "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Direccion, CodigoPostal, Localidad, Provincia, EMail, Web,CodigoClienteERP2,NombreClienteOriginalERP2,NombreComercialOriginalERP2,NifOriginalERP2,DireccionOriginalERP2,CodigoPostalOriginalERP2,LocalidadOriginalERP2,ProvinciaOriginalERP2,EMailOriginalERP2,WebOriginalERP2,BaseDeDAtosDeOrigen2) VALUES ("


                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                        Instruccion &= "'" & CadenaSiNull(registro("CODIGO")).Replace("'", "''") & "',"

                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("NOMBRE2")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("CODPOST")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("EMAIL")).TrimEnd.Replace("'", "''") & "', "
                        Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                        Instruccion &= "'CL') "


                        ' Like the origin-1 insert, this goes through baseDatosUtilizando rather
                        ' than the general database setting.
                        EnviaSQL(Instruccion, baseDatosUtilizando, True, True)
                        Me.lstMensajes.Items.Add("Añadiendo registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                        Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                    End If

                End If

            End If
        Next

        '' Cargamos datos de visitas
        If Origen = "1" Then
            ' The agenda pass reads from its own per-origin connection setting, not from the
            ' customer one used above.
            BaseDeDatosDeEurowin = My.Settings.BDDEurowinVisitas1
        ElseIf Origen = "2" Then
            BaseDeDatosDeEurowin = My.Settings.BDDEurowinVisitas2
        End If

        ' AGENDA names its columns differently from CLIENTES (FICHA, CP, E_MAIL) and has no second
        ' name, which is why the statements below write '' for NombreComercial.
        Dim tablaEurowinVisitas As DataSet = SelectSQLEW("SELECT FICHA, NOMBRE, CIF, DIRECCION, CP, POBLACION, PROVINCIA, E_MAIL, HTTP FROM AGENDA ", BaseDeDatosDeEurowin, True)

        ' Agenda rows are matched only by FICHA code and the 'FU' tag. There is no NIF fallback in
        ' this pass, because the check below has already excluded NIFs owned by customer rows.
        For Each registro As DataRow In tablaEurowinVisitas.Tables(0).Rows

            ' Example: if origin 1 imported a customer with CIF B123 and tagged it 'CL', an agenda
            ' row with CIF B123 from either origin is skipped entirely. Both tag columns are
            ' checked, so the rule holds across origins.
            If CadenaSiNull(LeeUnCampo("SELECT NIF From Clientes WHERE NIF='" & CadenaSiNull(registro("CIF")).Replace("'", "''") & "' AND (BaseDeDAtosDeOrigen='CL' OR BaseDeDAtosDeOrigen2='CL')", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then
                ' Si el NIF ya existe como cliente de la base de datos principal, no se toman los datos de visitas
                Continue For
            End If

            ' Chooses the origin-1 column set for agenda rows; any other value falls to the Else
            ' branch below and uses the ...2 columns.
            If Origen = 1 Then

                ' The 'FU' tag keeps agenda codes apart from customer codes that happen to be
                ' equal, because customer rows carry 'CL' in the same column.
                If CadenaSiNull(LeeUnCampo("SELECT CodigoClienteERP From Clientes WHERE CodigoClienteERP='" & CadenaSiNull(registro("FICHA")).Replace("'", "''") & "' AND BaseDeDAtosDeOrigen='FU'", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then

                    ' NombreComercial and NombreComercialOriginalERP are cleared on every update
                    ' from the agenda. Any value typed into that column by hand on a 'FU' row is
                    ' lost on the next run.
                    EnviaSQL("UPDATE Clientes SET NombreCliente ='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', " & _
                             "NombreComercial='',NIF='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                             "Direccion='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', " & _
                             "CodigoPostal='" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "'," & _
                             "Localidad='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                             "Provincia='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', " & _
                             "Email='" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "', " & _
                             "Web='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "', " & _
                             "NombreClienteOriginalERP='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "'," & _
                             "NombreComercialOriginalERP='',NIFOriginalERP='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                             "DireccionOriginalERP='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "'," & _
                             "CodigoPostalOriginalERP='" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "'," & _
                             "LocalidadOriginalERP='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                             "ProvinciaOriginalERP='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "'," & _
                             "EMailOriginalERP='" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "'," & _
                             "WebOriginalERP='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                             "BaseDeDAtosDeOrigen='FU' " & _
                             "WHERE CodigoClienteERP='" & CadenaSiNull(registro("FICHA")).Replace("'", "''") & "' AND BaseDeDAtosDeOrigen='FU'", My.Settings.BDDWinCRMGeneral, True, True)

                    Me.lstMensajes.Items.Add("Actualizando registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                    Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                Else

                    ' The column order matches the customer insert. The values differ only in the
                    ' blank second name, the FICHA code and the 'FU' tag.
                    Dim Instruccion As String = "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Direccion, CodigoPostal, Localidad, Provincia, EMail, Web,CodigoClienteERP,NombreClienteOriginalERP,NombreComercialOriginalERP,NifOriginalERP,DireccionOriginalERP,CodigoPostalOriginalERP,LocalidadOriginalERP,ProvinciaOriginalERP,EMailOriginalERP,WebOriginalERP,BaseDeDAtosDeOrigen) VALUES ("


                    Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                    'Intruccion no necesita nombre comercial
                    Instruccion &= "'', "
                    Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                    ' FICHA takes the place of the customer code and, like it, is stored untrimmed
                    ' so the next lookup by FICHA matches.
                    Instruccion &= "'" & CadenaSiNull(registro("FICHA")).Replace("'", "''") & "',"

                    Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                    ' Intruccion no necesita nombre comercial
                    Instruccion &= "'', "
                    Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                    ' Tags the row 'FU', which is what the FICHA lookup above requires on later
                    ' runs.
                    Instruccion &= "'FU') "


                    ' Sent through baseDatosUtilizando, as in the customer inserts.
                    EnviaSQL(Instruccion, baseDatosUtilizando, True, True)
                    Me.lstMensajes.Items.Add("Añadiendo registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                    Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

                End If

            Else

                ' Origin-2 agenda match uses CodigoClienteERP2 and BaseDeDAtosDeOrigen2, so the
                ' same FICHA value from both origins can live on separate rows or on one row
                ' without clashing.
                If CadenaSiNull(LeeUnCampo("SELECT CodigoClienteERP2 From Clientes WHERE CodigoClienteERP2='" & CadenaSiNull(registro("FICHA")).Replace("'", "''") & "' AND BaseDeDAtosDeOrigen2='FU'", My.Settings.BDDWinCRMGeneral, 1)) <> "" Then
                    ' Like the origin-1 agenda update, this blanks the second-name columns and
                    ' writes only the ...ERP2 copies of the original values.
                    EnviaSQL("UPDATE Clientes SET NombreCliente ='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', " & _
                             "NombreComercial='',NIF='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                             "Direccion='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', " & _
                             "CodigoPostal='" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "'," & _
                             "Localidad='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                             "Provincia='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', " & _
                             "Email='" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "', " & _
                             "Web='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "', " & _
                             "NombreClienteOriginalERP2='" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "'," & _
                             "NombreComercialOriginalERP2='',NIFOriginalERP2='" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "'," & _
                             "DireccionOriginalERP2='" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "'," & _
                             "CodigoPostalOriginalERP2='" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "'," & _
                             "LocalidadOriginalERP2='" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "'," & _
                             "ProvinciaOriginalERP2='" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "'," & _
                             "EMailOriginalERP2='" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "'," & _
                             "WebOriginalERP2='" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "'," & _
                             "BaseDeDAtosDeOrigen2='FU' " & _
                             "WHERE CodigoClienteERP2='" & CadenaSiNull(registro("FICHA")).Replace("'", "''") & "'" & _
                             "AND BaseDeDAtosDeOrigen2='FU'", My.Settings.BDDWinCRMGeneral, True, True)
                    Me.lstMensajes.Items.Add("Actualizando registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))
                    Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1
                Else

                    ' Same insert shape as the origin-1 agenda insert, using the ...ERP2 columns
                    ' and BaseDeDAtosDeOrigen2.
                    Dim Instruccion As String = "INSERT INTO Clientes (NombreCliente, NombreComercial, Nif, Direccion, CodigoPostal, Localidad, Provincia, EMail, Web,CodigoClienteERP2,NombreClienteOriginalERP2,NombreComercialOriginalERP2,NifOriginalERP2,DireccionOriginalERP2,CodigoPostalOriginalERP2,LocalidadOriginalERP2,ProvinciaOriginalERP2,EMailOriginalERP2,WebOriginalERP2,BaseDeDAtosDeOrigen2) VALUES ("


                    Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                    'Intruccion no necesita nombre comercial
                    Instruccion &= "'', "
                    Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                    Instruccion &= "'" & CadenaSiNull(registro("FICHA")).Replace("'", "''") & "',"

                    Instruccion &= "'" & CadenaSiNull(registro("NOMBRE")).TrimEnd.Replace("'", "''") & "', "
                    ' Intruccion no necesita nombre comercial
                    Instruccion &= "'', "
                    Instruccion &= "'" & CadenaSiNull(registro("CIF")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("DIRECCION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("CP")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("POBLACION")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("PROVINCIA")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("E_MAIL")).TrimEnd.Replace("'", "''") & "', "
                    Instruccion &= "'" & CadenaSiNull(registro("HTTP")).TrimEnd.Replace("'", "''") & "',"

                    Instruccion &= "'FU') "


                    ' Sent through baseDatosUtilizando like the other inserts.
                    EnviaSQL(Instruccion, baseDatosUtilizando, True, True)
                    ' This branch adds the message without moving the selection to it.
                    Me.lstMensajes.Items.Add("Añadiendo registro: " & UCase(CadenaSiNull(registro("NOMBRE"))))


                End If


            End If

        Next

        ' Reached only when both loops finish. An exception from any helper call leaves the method
        ' before this message is shown.
        Me.lstMensajes.Items.Add("Actualización BBDD General finalizada")
        Me.lstMensajes.SelectedIndex = Me.lstMensajes.Items.Count - 1

    End Sub

    ''' <summary>
    ''' Stores the moment of the last successful import for the given origin as a 14-character
    ''' string in Parametros, keyed per origin. The key for origin "2" ends in Origen2, so each
    ''' origin keeps its own timestamp.
    ''' </summary>
    Public Sub GuardarFechaYHora(ByVal Origen As String)

        Dim FechaYHoraActual As String = ""
        ' Builds yyyyMMddHHmmss by padding each part to two digits: Right("0" & "3", 2) gives "03"
        ' and Right("0" & "11", 2) gives "11". Strings in this format sort in time order when
        ' compared as text. Now is read six times, so the parts can come from slightly different
        ' instants.
        FechaYHoraActual = Year(Now) & Strings.Right("0" & Month(Now).ToString, 2) & Strings.Right("0" & DateAndTime.Day(Now).ToString, 2) & Strings.Right("0" & Hour(Now).ToString, 2) & Strings.Right("0" & Minute(Now).ToString, 2) & Strings.Right("0" & Second(Now).ToString, 2)
        Dim SQL As String = ""
        ' OleDb binds the ? placeholders by position, not by name, so the two AddWithValue calls
        ' must stay in this order. The origin's row is updated, and added only the first time.
        SQL = "UPDATE Parametros SET Valor=? WHERE Clave=?"
        ' Uses the My.Settings.BDD connection, not the general CRM database setting that
        ' ObtenerDatos writes to.
        Dim cn As New OleDbConnection
        cn.ConnectionString = My.Settings.BDD
        cn.Open()
        Dim comando As New OleDbCommand
        comando.Connection = cn
        comando.CommandText = SQL
        comando.Parameters.AddWithValue("@Valor", FechaYHoraActual)
        comando.Parameters.AddWithValue("@Clave", "FechaYHoraUltimaObtencionDeDatosDeEurowinOrigen" & Origen)
        ' ExecuteNonQuery returns the number of rows changed. Zero means no Parametros row exists
        ' yet for this key, so the insert is run instead.
        If comando.ExecuteNonQuery() = 0 Then
            ' The column list is written as (Valor, Clave) so the two parameters already added in
            ' that order bind correctly without being added again.
            comando.CommandText = "INSERT INTO Parametros (Valor, Clave) VALUES (?, ?)"
            comando.ExecuteNonQuery()
        End If
        ' limpieza
        comando.Dispose()
        ' Close runs only if both statements succeed. An exception leaves the connection open
        ' until it is collected.
        cn.Close()
    End Sub

    ''' <summary>
    ''' The timestamp is saved only after ObtenerDatos returns. If an import step throws, nothing
    ''' catches it here, and the previous timestamp stays in place.
    ''' </summary>
    Private Sub cmdObtener1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObtener1.Click
        Call ObtenerDatos("1")
        Call GuardarFechaYHora("1")
    End Sub
    ''' <summary>
    ''' Same sequence for the second origin, which writes its own key in Parametros.
    ''' </summary>
    Private Sub cmdObtener2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObtener2.Click
        Call ObtenerDatos("2")
        Call GuardarFechaYHora("2")
    End Sub

    ''' <summary>
    ''' Only closes the form. Changes already sent to the database by an earlier import stay in
    ''' place.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs before the buttons can be clicked. It fills the four source connection settings that
    ''' ObtenerDatos reads and sets the button captions from the configured origin names.
    ''' </summary>
    Private Sub frmObtenerDatosDeEurowin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The settings are assigned and then persisted with Save, so the values written here
        ' replace whatever was stored before each time the form loads.
        My.Settings.BDDEurowin = "Data Source=dbserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Eurowin1; User Id=sa; Password = <password>"
        My.Settings.BDDEurowin2 = "Data Source=dbserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Eurowin2; User Id=sa; Password = <password>"
        My.Settings.BDDEurowinVisitas1 = "Data Source=dbserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Visitas1; User Id=sa; Password = <password>"
        My.Settings.BDDEurowinVisitas2 = "Data Source=dbserver.example\SQLEXPRESS; Initial Catalog = WinCRM_Visitas2; User Id=sa; Password = <password>"
        My.Settings.Save()
        ' Replace changes only the literal text "Origen 1" in the designer caption. If the caption
        ' does not contain it, the caption is left unchanged.
        Me.cmdObtener1.Text = Me.cmdObtener1.Text.Replace("Origen 1", My.Settings.NombreOrigen1)
        Me.cmdObtener2.Text = Me.cmdObtener2.Text.Replace("Origen 2", My.Settings.NombreOrigen2)
        If My.Settings.BDDEurowin.Trim = "" Then

        End If
        ' Disables the second import when its connection setting is blank. Compared as trimmed, a
        ' setting holding only spaces also counts as blank.
        If My.Settings.BDDEurowin2.Trim = "" Then
            Me.cmdObtener2.Enabled = False
        End If
    End Sub
End Class
