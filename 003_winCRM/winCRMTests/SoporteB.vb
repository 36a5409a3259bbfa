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

    ' Raises a control's Leave as moving the focus away would
    Public Sub Salir(ByVal c As Control)
        GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

End Module
