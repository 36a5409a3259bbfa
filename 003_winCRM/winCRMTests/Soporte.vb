Imports System.Configuration
Imports winCRM

' The tests share the program folder's database files and the programs' settings: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Shared test helpers of winCRM's tests: its settings, a new CRM database, controls found
''' by name, and modal windows answered while a job runs.</summary>
Public Module Soporte

    ' winCRM's own My.Settings (a Friend class of the program)
    Public ReadOnly Property Ajustes As ApplicationSettingsBase
        Get
            Return CType(GetType(frmMain).Assembly.GetType("winCRM.My.MySettings").GetProperty("Default").GetValue(Nothing), ApplicationSettingsBase)
        End Get
    End Property

    ' A new CRM database from scr.sql, as the SQL CE stand-in makes a missing WinCRM.sdf
    Public Function NuevaBDCRM() As String
        Dim ruta As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinCRM.sdf")
        ' The old file's SQLite journal goes with it (closed forms may leave connections open), so
        ' the new file does not read it.
        For Each archivo In {ruta, ruta & "-wal", ruta & "-shm"}
            If IO.File.Exists(archivo) Then IO.File.Delete(archivo)
        Next
        Dim cadena As String = "Data Source='" & ruta & "';Provider=Microsoft.sqlserver.ce.oledb.3.5;"
        Assert.True(probarBBDDAccesible(cadena))
        Return cadena
    End Function

    Public Sub Ejecutar(ByVal cadena As String, ParamArray sqls() As String)
        For Each sql As String In sqls
            Assert.Equal("", EnviaSQL(sql, cadena, True, True))
        Next
    End Sub

    Public Function Control(Of T As Control)(ByVal f As Form, ByVal nombre As String) As T
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    ' Runs the action while a timer answers every modal window that opens (by default it closes
    ' it); returns their captions.
    Public Function ContestandoModales(ByVal accion As Action, Optional ByVal respuesta As Action(Of Form) = Nothing) As List(Of String)
        Dim vistos As New List(Of Form), titulos As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal AndAlso Not vistos.Contains(f) Then
                                           vistos.Add(f) : titulos.Add(f.Text)
                                           If respuesta Is Nothing Then f.Close() Else respuesta(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            accion()
            t.Stop()
        End Using
        Return titulos
    End Function

    ' The rows of a query, each as its fields joined by "|"
    Public Function Filas(ByVal sql As String, Optional ByVal cadena As String = Nothing) As String()
        Return SelectSQL(sql, If(cadena, baseDatosUtilizando)).Tables(0).Rows.Cast(Of DataRow) _
            .Select(Function(r) String.Join("|", r.ItemArray.Select(Function(x) CadenaSiNull(x)))).ToArray()
    End Function

End Module
