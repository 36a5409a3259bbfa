' Stand-in for the licensing web service (ws_gestionContrasenas), which can't be had here.
' It answers every SOAP 1.1 operation of the contract WS.ws_gestionContrasenasSoap (read by reflection
' from the proxies in 001_winCRMActualizador) on 127.0.0.1 and always refuses: False for a Boolean,
' 0 for a number, an empty string or an empty DataSet otherwise, nothing at all for a Sub.
' Start: mono LicenseService.exe [port]   (default port 8731, the one winCRM's app.config names)
Imports System.Net
Imports System.Reflection
Imports System.ServiceModel
Imports System.Xml
Imports System.Xml.Serialization

Module Program
    Const PuertoPorDefecto As Integer = 8731
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const ServicioNs As String = "http://tempuri.org/"

    Sub Main(ByVal args As String())
        Dim puerto As Integer = If(args.Length > 0, CInt(args(0)), PuertoPorDefecto)
        ' SOAPAction -> operation of the contract
        Dim operaciones As New Dictionary(Of String, MethodInfo)
        For Each m As MethodInfo In GetType(winCRM_Actualizador.WS.ws_gestionContrasenasSoap).GetMethods()
            Dim oc As OperationContractAttribute = m.GetCustomAttribute(Of OperationContractAttribute)()
            operaciones(oc.Action) = m
        Next

        Dim escucha As New HttpListener
        escucha.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
        escucha.Start()
        Console.WriteLine("LicenseService stand-in listening on http://127.0.0.1:" & puerto & "/")
        Do
            Dim ctx As HttpListenerContext = escucha.GetContext()
            Try
                Dim accion As String = If(ctx.Request.Headers("SOAPAction"), "").Trim(""""c)
                Dim m As MethodInfo = Nothing
                If operaciones.TryGetValue(accion, m) Then
                    Responder(ctx.Response, 200, Sub(w) Rechazo(w, m))
                    Console.WriteLine(m.Name & " -> refused")
                Else
                    Responder(ctx.Response, 500, Sub(w) Fallo(w, "Unknown SOAPAction: " & accion))
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    ' <op>Response<op>Result>default of the declared type</...>, as an ASMX service writes it
    Private Sub Rechazo(ByVal w As XmlWriter, ByVal m As MethodInfo)
        w.WriteStartElement(m.Name & "Response", ServicioNs)
        If m.ReturnType IsNot GetType(Void) Then
            w.WriteStartElement(m.Name & "Result", ServicioNs)
            If m.ReturnType Is GetType(Boolean) Then
                w.WriteString("false")
            ElseIf m.ReturnType Is GetType(DataSet) Then
                CType(New DataSet, IXmlSerializable).WriteXml(w)
            ElseIf m.ReturnType IsNot GetType(String) Then
                w.WriteString("0")
            End If
            w.WriteEndElement()
        End If
        w.WriteEndElement()
    End Sub

    Private Sub Fallo(ByVal w As XmlWriter, ByVal texto As String)
        w.WriteStartElement("Fault", SoapNs)
        w.WriteElementString("faultcode", "", "soap:Client")
        w.WriteElementString("faultstring", "", texto)
        w.WriteEndElement()
    End Sub

    Private Sub Responder(ByVal r As HttpListenerResponse, ByVal estado As Integer, ByVal cuerpo As Action(Of XmlWriter))
        r.StatusCode = estado
        r.ContentType = "text/xml; charset=utf-8"
        Using w As XmlWriter = XmlWriter.Create(r.OutputStream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteStartElement("Body", SoapNs)
            cuerpo(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        r.Close()
    End Sub
End Module
