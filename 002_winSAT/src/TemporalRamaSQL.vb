' TEMPORARY, only while winSAT's own settings and forms are not in the build (branch sql): gives
' Clases.vb the one setting it reads and the project its startup form. The .vbproj leaves this file
' out as soon as My Project\Settings.Designer.vb exists; delete it when merging.
Namespace My
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module TemporalRamaSQL
        Friend ReadOnly Property Settings As AjustesTemporales = New AjustesTemporales
    End Module
    Friend Class AjustesTemporales
        Public Property EstadoConexion As Integer
    End Class
End Namespace

Public Class frmMain
    Inherits System.Windows.Forms.Form
End Class
