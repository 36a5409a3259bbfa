Imports System.IO
Imports winSAT

' The tests share the program folder's database files and the programs' settings: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Shared test helpers: a fresh CRM database made from scr.sql, and modal windows closed.</summary>
Public Module BaseDatosPrueba

    Public Const Servidor As String = "Provider=sqloledb;Data Source=localhost;User ID=sa;Password=x;"

    ''' <summary>Makes database nombre from scr.sql as "Generar BD central" does: line by line on the
    ''' server, CREATE DATABASE then USE, here through Clases.EnviaSQL. Returns its connection string.</summary>
    Public Function NuevaBDCRM(nombre As String) As String
        Dim carpeta As String = AppDomain.CurrentDomain.BaseDirectory
        File.Delete(Path.Combine(carpeta, nombre & ".db"))
        Dim cadena As String = Servidor
        For Each linea As String In File.ReadAllLines(Path.Combine(carpeta, "scr.sql"))
            linea = linea.Replace("[WinCRM]", "[" & nombre & "]")
            If linea.StartsWith("USE ") Then
                cadena = Servidor & "Initial Catalog=" & nombre & ";"
            ElseIf linea <> "" Then
                Assert.True(Clases.EnviaSQL(linea, cadena), linea)
            End If
        Next
        Return cadena
    End Function

    ''' <summary>Runs accion, closing every modal window (MsgBox) it opens; returns how many.</summary>
    Public Function CerrandoDialogos(accion As Action) As Integer
        Dim vistos As Integer = 0
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal Then vistos += 1 : f.Close()
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Dispose()
        End Try
        Return vistos
    End Function

End Module
