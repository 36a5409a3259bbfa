Imports winCRM

''' <summary>Helpers of the processes, ERP and collections tests: a menu option of frmMain, an
''' ERP or central database file, rows as text, and answers to file, input and message boxes.</summary>
Public Module SoporteC

    Public Function AbrirOpcion(ByVal principal As Form, ByVal nombre As String) As Form
        For Each menu As ToolStripMenuItem In principal.MainMenuStrip.Items
            For Each opcion As ToolStripItem In menu.DropDownItems
                If opcion.Name = nombre Then opcion.PerformClick()
            Next
        Next
        Return principal.MdiChildren.Last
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

End Module
