Imports winSAT

''' <summary>winSAT's data helpers (Clases) on a CRM database made from scr.sql, with the T-SQL the
''' program sends.</summary>
Public Class ClasesSQLTests

    ''' <summary>Two technicians, a client, a department and two tasks of 15/01/2024 (one done).</summary>
    Private Shared Function BDConTareas(nombre As String) As String
        ' BDVacia builds the empty schema from scr.sql and returns the connection string that
        ' every insert below and every test after it uses.
        Dim cnx As String = BDVacia(nombre)
        ' The insert order sets the identities the tests rely on: Ana is technician 1, Bob is 2,
        ' Soporte is department 1 and Ventas is 2, and task 'a' is IdTarea 1. Both tasks fall on
        ' 15 January 2024, one written as '20240115' and one as a dd/MM literal. Only task 1 is
        ' pending, and it is linked to both technicians.
        For Each sql As String In {
            "INSERT INTO Tecnicos(NombreTecnico, EmailTecnico, PuedeTrabajarDesconectado, RecibirEmailResidente, PuedeAccederReporting, Administrador, NombreUsuario, Contraseña, VendedorEW) VALUES ('Ana', 'ana@x.example', 'True', 'False', 'True', 'False', 'ana', 'x', 'V1')",
            "INSERT INTO Tecnicos(NombreTecnico, EmailTecnico) VALUES ('Bob', 'bob@x.example')",
            "INSERT INTO Departamentos(NombreDepartamento) VALUES ('Soporte')",
            "INSERT INTO Departamentos(NombreDepartamento) VALUES ('Ventas')",
            "INSERT INTO Clientes(NombreCliente, NombreComercial, EMail, PendienteTraspaso) VALUES ('Peña S.L.', 'Peña', 'p@x.example', 1)",
            "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, Asunto, IdDepartamento, Fecha, Duracion, DuracionTexto, Observaciones, HoraInicio, Completada) VALUES ('1', '1', 'Consulta', 'a', '1', '20240115', '3725', '62:05', 'el niño no arranca', '10:30', 0)",
            "INSERT INTO Tareas (IdCliente, IdTecnico, TipoTarea, Asunto, IdDepartamento, Fecha, Duracion, DuracionTexto, Observaciones, HoraInicio, Completada) VALUES ('1', '2', 'Consulta', 'b', '2', '15/01/2024', '60', '1:00', 'hecha', '11:00', '1')",
            "INSERT INTO TareasTecnicos (IdTarea, IdTecnico) VALUES (1, 1)",
            "INSERT INTO TareasTecnicos (IdTarea, IdTecnico) VALUES (1, 2)"}
            ' Each seed statement must succeed, and a failing one names itself in the assertion
            ' message.
            Assert.True(Clases.EnviaSQL(sql, cnx), sql)
        Next
        Return cnx
    End Function

    ''' <summary>
    ''' Round-trips rows through the helpers and checks the types and values that come back.
    ''' </summary>
    <Fact>
    Public Sub EscribeYLeeFilas()
        ' Each test passes its own database name, so its data is built fresh from the seed above.
        Dim cnx As String = BDConTareas("PruebaFilas")
        ' EnviaSQL_ID gives the identity of the row it inserted.
        Assert.Equal("3", Clases.EnviaSQL_ID("INSERT INTO Tareas (IdCliente, IdTecnico, Fecha, HoraInicio, Completada) VALUES (1, 1, '20240116', '09:00', 0)", cnx))
        ' The two seeded tasks took identities 1 and 2, so the insert just before this reads back
        ' as "3".
        Dim t As DataRow = Clases.SelectSQL("SELECT * FROM Tareas WHERE IdTarea=3", cnx).Tables("Datos").Rows(0)
        Assert.Equal(#1/16/2024#, t("Fecha"))
        ' Completada was inserted as 0 and the test expects a Boolean False back, not a number.
        Assert.Equal(False, t("Completada"))
        Assert.Equal("09:00", t("HoraInicio"))
        Dim ana As DataRow = Clases.SelectSQL("SELECT * FROM Tecnicos WHERE IdTecnico=1", cnx).Tables(0).Rows(0)
        ' Ana's flags were inserted as the strings 'True' and 'False', and the test expects them
        ' back as Booleans.
        Assert.Equal({True, False, True, False}, {ana("PuedeTrabajarDesconectado"), ana("RecibirEmailResidente"), ana("PuedeAccederReporting"), ana("Administrador")})
        ' scr.sql ships the Auxiliar keys the code only UPDATEs.
        Assert.Equal("0", Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ControlAcceso'", cnx))
        ' Writes a key that scr.sql already holds, then reads it back on the next line through
        ' LeeUnCampoSQL.
        Assert.True(Clases.EnviaSQL("UPDATE Auxiliar SET Valor='0101' WHERE Clave='CalculoEficiencia'", cnx))
        Assert.Equal("0101", Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='CalculoEficiencia'", cnx))
        Assert.True(Clases.probarBBDDAccesible(cnx))
    End Sub

    ''' <summary>
    ''' Runs the T-SQL shapes the program sends against the seeded data.
    ''' </summary>
    <Fact>
    Public Sub FormasTSQLDelPrograma()
        Dim cnx As String = BDConTareas("PruebaFormas")
        ' TOP(1)
        Assert.Equal("1", Clases.LeeUnCampoSQL("SELECT TOP(1) IdDepartamento FROM Departamentos", cnx))
        ' The pending-tasks grid: Completada = 'False', Fecha + HoraInicio, STUFF(... FOR XML PATH('')), bare join, [alias].
        Dim grid As DataTable = Clases.SelectSQL("SELECT T.IdTarea, C.IdCliente as IdCliente, D.NombreDepartamento as Dpto, T.Fecha + T.HoraInicio as Fecha, C.NombreCliente as Cliente, Tecnicos.NombreTecnico as Técnico, T.Observaciones as Descripción, STUFF((SELECT ', ' + Tecnicos.NombreTecnico FROM Tecnicos INNER JOIN TareasTecnicos ON Tecnicos.IdTecnico=TareasTecnicos.IdTecnico AND TareasTecnicos.IdTarea=T.IdTarea FOR XML PATH('')), 1, 1, '') as [Técnico Destino]
            FROM (((tareas as T join departamentos as D on T.IdDepartamento=D.IdDepartamento) join clientes as C on T.IdCliente=C.IdCliente) join tecnicos as Tecnicos on T.IdTecnico=Tecnicos.IdTecnico)
            WHERE T.Completada = 'False' AND T.Fecha<='20240115' AND 1 IN (SELECT Tecnicos.IdTecnico FROM Tecnicos INNER JOIN TareasTecnicos ON Tecnicos.IdTecnico=TareasTecnicos.IdTecnico AND TareasTecnicos.IdTarea=T.IdTarea) ORDER BY Fecha", cnx).Tables(0)
        ' Task 2 is completed, so only task 1 passes the Completada = 'False' filter. Technician 1
        ' is one of its TareasTecnicos, so the IN test holds.
        Assert.Equal(1, grid.Rows.Count)
        ' Adding the string '10:30' to the datetime Fecha gives 10:30 on 15 January.
        Assert.Equal(#1/15/2024 10:30:00 AM#, CDate(grid.Rows(0)("Fecha")))
        ' FOR XML PATH('') builds ", Ana, Bob". STUFF removes only the first character, which
        ' leaves the leading space.
        Assert.Equal({"Soporte", "Peña S.L.", "Ana", " Ana, Bob"}, {grid.Rows(0)("Dpto"), grid.Rows(0)("Cliente"), grid.Rows(0)("Técnico"), grid.Rows(0)("Técnico Destino")})
        ' Time table: CONVERT, CAST AS INT, /, %, + between strings, RIGHT.
        Assert.Equal("1:02:05", Clases.LeeUnCampoSQL("SELECT CONVERT(varchar, CAST(SUM(Tareas.Duracion) / 60 / 60 AS INT)) + ':' + RIGHT('0' + CONVERT(varchar,CAST(SUM(Tareas.Duracion) / 60 % 60 AS INT)), 2) + ':' + RIGHT('0' + CONVERT(varchar,CAST(SUM(Tareas.Duracion) % 60 AS INT)), 2) AS [Tiempo Total] FROM Tareas WHERE fecha BETWEEN '20231216' AND '20240115' AND idtecnico='1'", cnx))
        ' Only task 2 is in department 2, and its Duracion is 60. The dd/MM literal it was
        ' inserted with must therefore fall inside the range.
        Assert.Equal("60", Clases.LeeUnCampoSQL("SELECT SUM(Duracion) FROM Tareas WHERE fecha BETWEEN '20231015' AND '20240115' AND iddepartamento='2'", cnx))
        ' No task falls in this range, so SUM yields NULL, which the helper returns as "".
        Assert.Equal("", Clases.LeeUnCampoSQL("SELECT SUM(Duracion) FROM Tareas WHERE fecha BETWEEN '20240116' AND '20240131'", cnx))
        ' CONVERT(..., 103) is dd/mm/yyyy.
        Assert.Equal("15/01/2024", Clases.LeeUnCampoSQL("SELECT CONVERT(nvarchar(10), Fecha, 103) as Fecha FROM Tareas INNER JOIN Tecnicos ON Tareas.IdTecnico=Tecnicos.IdTecnico WHERE 1<>1 OR IdTarea=2", cnx))
        ' UPPER(...) LIKE with letters beyond a-z, as frmBuscar sends it.
        Assert.Equal("1", Clases.LeeUnCampoSQL("SELECT IdTarea FROM Tareas WHERE UPPER(Observaciones) LIKE '%" & UCase("niño") & "%'", cnx))
        ' The pattern carries the Ñ literally, so UPPER must keep it for the match to work.
        Assert.Equal("1", Clases.LeeUnCampoSQL("SELECT IdCliente FROM Clientes WHERE UPPER(NombreCliente) LIKE '%PEÑA%'", cnx))
        ' Completada='1' on a bit; a dd/MM/yyyy literal against a datetime.
        Assert.True(Clases.EnviaSQL("UPDATE Tareas SET Completada='1', Fecha='17/01/2024' WHERE IdTarea='1'", cnx))
        ' After the update both tasks are completed, so no pending rows remain.
        Assert.Equal(0, Clases.SelectSQL("SELECT * FROM Tareas WHERE Completada = 'False'", cnx).Tables(0).Rows.Count)
        ' '17/01/2024' was stored as 17 January, and that date matches the yyyymmdd literal.
        Assert.Equal("1", Clases.LeeUnCampoSQL("SELECT IdTarea FROM Tareas WHERE Fecha = '20240117'", cnx))
        ' Non-admins see technicians whose Administrador <> 'False' only.
        Assert.Equal("", Clases.LeeUnCampoSQL("SELECT IdTecnico FROM Tecnicos WHERE Administrador <> 'False'", cnx))
    End Sub

    ''' <summary>
    ''' Checks how each helper reports a failure, both a bad statement and a database that does not
    ''' exist.
    ''' </summary>
    <Fact>
    Public Sub ErroresDeCadaAyudante()
        ' The body runs on an STA thread, because LeeUnCampoSQL opens a message box and Respuestas
        ' answers it with a timer.
        EnHilo(Sub()
                   Dim cnx As String = BDVacia("PruebaErrores")
                   ' This catalog is never created, so every call through this string fails to
                   ' connect.
                   Dim sinBD As String = "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI;Initial Catalog=NoExiste"
                   ' Table NoHay does not exist.
                   Assert.False(Clases.EnviaSQL("INSERT INTO NoHay (a) VALUES (1)", cnx))
                   Assert.False(Clases.EnviaSQL("SELECT 1", sinBD))
                   ' The misspelled SELEC makes the statement fail, and SelectSQL returns Nothing.
                   Assert.Null(Clases.SelectSQL("SELEC * FROM Tareas", cnx))
                   Assert.Null(Clases.SelectSQL("SELECT * FROM Tareas", sinBD))
                   ' LeeUnCampoSQL shows the error in a MsgBox and returns "".
                   Dim r As New Respuestas()
                   ' With no answers queued, Respuestas closes the message box with OK. That lets
                   ' the call return.
                   Assert.Equal("", Clases.LeeUnCampoSQL("SELECT Nada FROM Tareas", cnx))
                   ' Exactly one window must have opened for the failed read.
                   Assert.Single(r.Vistos)
                   Assert.False(Clases.probarBBDDAccesible(sinBD))
                   ' EnviaSQL_ID gives Nothing when the statement fails, and "" when it inserted nothing.
                   Assert.Null(Clases.EnviaSQL_ID("UPDATE NoHay SET a=1", cnx, False))
                   Assert.Null(Clases.EnviaSQL_ID("INSERT INTO NoHay (a) VALUES (1)", cnx))
                   ' The UPDATE succeeds but inserts no row, so no identity comes back and the
                   ' result is "" rather than Nothing.
                   Assert.Equal("", Clases.EnviaSQL_ID("UPDATE Auxiliar SET Valor='1' WHERE Clave='ControlAcceso'", cnx))
               End Sub)
    End Sub

End Class
