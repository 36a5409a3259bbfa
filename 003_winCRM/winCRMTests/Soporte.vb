Imports System.Configuration
Imports System.Reflection
Imports winCRM

' The tests share the program folder's database files and the programs' settings: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Shared test helpers of winCRM's tests: its settings, new databases, controls and menu
''' options found by name, and modal windows answered while a job runs.</summary>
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

    ' The state of the connection a screen opens on load
    Public Function EstadoConexion(ByVal f As Form) As ConnectionState
        Return CType(f.GetType().GetField("con", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), IDbConnection).State
    End Function

    Public Function Control(Of T As Control)(ByVal f As Form, ByVal nombre As String) As T
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    ' Runs the action while a timer answers every modal window that opens (by default it closes
    ' it, and again when it is left open under another box), then lets the boxes a screen leaves
    ' for later open and be answered; returns their captions.
    Public Function ContestandoModales(ByVal accion As Action, Optional ByVal respuesta As Action(Of Form) = Nothing) As List(Of String)
        Dim vistos As New List(Of Form), titulos As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal OrElse Not f.Visible Then Continue For
                                       If vistos.Contains(f) Then
                                           If respuesta Is Nothing Then f.Close()
                                       Else
                                           vistos.Add(f) : titulos.Add(f.Text)
                                           If respuesta Is Nothing Then f.Close() Else respuesta(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            accion()
            Dim hasta As Date = Now.AddMilliseconds(200)
            Do While Now < hasta
                Application.DoEvents()
            Loop
            t.Stop()
        End Using
        Return titulos
    End Function

    ' Answers a MsgBox with the button of that caption ("Yes", "No", "OK"); closes any other window
    Public Function Pulsando(ByVal boton As String) As Action(Of Form)
        Return Sub(f)
                   Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = boton)
                   If b Is Nothing Then f.Close() Else b.PerformClick()
               End Sub
    End Function

    ' Answers in order: a file dialog gets a path, an input box a text; a message box is closed
    Public Function Respuestas(ParamArray textos() As String) As Action(Of Form)
        Dim cola As New Queue(Of String)(textos)
        Return Sub(f)
                   Dim caja As Control = f.Controls.OfType(Of ComboBox).LastOrDefault(Function(c) c.GetType Is GetType(ComboBox))
                   If caja Is Nothing Then caja = f.Controls.OfType(Of TextBox).FirstOrDefault
                   If caja Is Nothing Then f.Close() : Return
                   caja.Text = cola.Dequeue()
                   f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "OK" OrElse b.Text.Contains("Aceptar")).PerformClick()
               End Sub
    End Function

    ' A handler the form raises itself, called by its own method
    Public Function Invocar(ByVal o As Object, ByVal metodo As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    ' Raises a control's Leave as moving the focus away would
    Public Sub Salir(ByVal c As Control)
        GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ' A menu or menu option of frmMain
    Public Function Opcion(ByVal f As Form, ByVal nombre As String) As ToolStripMenuItem
        For Each menu As ToolStripMenuItem In f.MainMenuStrip.Items
            If menu.Name = nombre Then Return menu
            For Each o As ToolStripMenuItem In menu.DropDownItems
                If o.Name = nombre Then Return o
            Next
        Next
        Return Nothing
    End Function

    ' The screen a menu option of frmMain opens
    Public Function AbrirOpcion(ByVal principal As Form, ByVal nombre As String) As Form
        Opcion(principal, nombre).PerformClick()
        Return principal.MdiChildren.Last
    End Function

    ' The rows of a query, each as its fields joined by "|"
    Public Function Filas(ByVal sql As String, Optional ByVal cadena As String = Nothing) As String()
        Return SelectSQL(sql, If(cadena, baseDatosUtilizando)).Tables(0).Rows.Cast(Of DataRow) _
            .Select(Function(r) String.Join("|", r.ItemArray.Select(Function(x) CadenaSiNull(x)))).ToArray()
    End Function

    ' Catalog X of a server (the file X.db) made from the given script's lines
    Public Function NuevaBDServidor(ByVal catalogo As String, ByVal script As String) As String
        Dim ruta As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, catalogo & ".db")
        IO.File.WriteAllBytes(ruta, New Byte() {})
        Dim cadena As String = "Data Source=servidor.example\SQLEXPRESS;Initial Catalog=" & catalogo & ";User ID=sa;Password=x"
        Ejecutar(cadena, IO.File.ReadAllLines(script).Where(Function(l) l.StartsWith("CREATE TABLE") OrElse l.StartsWith("INSERT")).ToArray())
        Return cadena
    End Function

    Public Function NuevaBDERP(ByVal catalogo As String) As String
        Return NuevaBDServidor(catalogo, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "SqlServer", "erp.sql"))
    End Function

End Module
