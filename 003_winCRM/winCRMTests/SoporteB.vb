Imports winCRM
Imports System.Reflection

''' <summary>Helpers of PantallasBTests: answering a message box and reading rows back.</summary>
Public Module SoporteB

    ' Answers a MsgBox with the button of that caption ("Yes", "No", "OK"); closes any other window
    Public Function Pulsando(ByVal boton As String) As Action(Of Form)
        Return Sub(f)
                   Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = boton)
                   If b Is Nothing Then f.Close() Else b.PerformClick()
               End Sub
    End Function

    ' The rows of a query, each as its fields joined by "|"
    Public Function Filas(ByVal sql As String, Optional ByVal cadena As String = Nothing) As String()
        Return SelectSQL(sql, If(cadena, baseDatosUtilizando)).Tables(0).Rows.Cast(Of DataRow) _
            .Select(Function(r) String.Join("|", r.ItemArray.Select(Function(x) CadenaSiNull(x)))).ToArray()
    End Function

    ' Raises a control's Leave as moving the focus away would
    Public Sub Salir(ByVal c As Control)
        GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

End Module
