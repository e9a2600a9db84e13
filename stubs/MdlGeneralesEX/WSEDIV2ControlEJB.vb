' Stand-in for the document web service WSEDIV2ControlEJB of the MdlGeneralesEX library: its
' proxy types as the form uses them, and in place of the server (which can't be had here) a
' plain store that keeps each request as an XML file in a folder named by the setting
' "WSEDIV2ControlEJB.Carpeta" (appSettings), or by the Carpeta property. No network is used.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace WSEDIV2ControlEJB

    Public Class ClsDocumento
        Public nid As String = ""
        Public tipodocumento As Integer
        Public nidempresa As String
        Public nidusuario As String
        Public fechacreacion As String
        Public codigo_de_documento As String
        Public nidestado_documento As Integer
        Public estado_documento As String
        Public descripcion_estado_documento As String
        Public descripcion As String
        Public asunto As String
        Public usuario_Solicitante As ClsUsuario
        Public empresa_Solicitante As ClsEmpresa
        Public documentoAduanaMultiple() As ClsAduanaMultiple
        Public relacion_Archivos() As ClsArchivo
    End Class

    Public Class ClsUsuario
        Public nombre As String
        Public apellido_Paterno As String
        Public apellido_Materno As String
    End Class

    Public Class ClsEmpresa
        Public razon_Social As String
        Public patente As String
    End Class

    Public Class ClsArchivo
        Public nombre As String
        Public fecha As String
        ''' <summary>Where the store keeps the file, so that a copy of the request can store it again.</summary>
        Public ruta As String
    End Class

    Public Class ClsAduanaMultiple
        Public niddocumento As String
        Public nidempresadestino As String
        Public finicioOperacion As String
        Public ffinOperacion As String
        Public comentarios As String
        Public referencia As String
        Public referenciaAduana As String
        Public observacionessupervisor As String
        Public tipomovimiento As String
        Public niddocumentoEntrada As String
        Public codigoDocEntrada As String
        Public aduanaMultipleVehiculos() As ClsAduanaMultipleVehiculos
        Public aduanaMultipleMuestras() As ClsAduanaMultipleMuestras
        Public aduanaMultipleEmpresas() As ClsAduanaMultipleEmpresas
    End Class

    Public Class ClsAduanaMultipleVehiculos
        Public placa_de_Vehiculo As String
        Public marca_de_Vehiculo As String
        Public modelo_de_Vehiculo As String
        Public vehiculos_de_cargaPesada As String
    End Class

    Public Class ClsAduanaMultipleMuestras
        Public descripcion As String
        Public cantidad As String
        Public lotes As String
        Public pedimento As String
        Public nidempresa As String
        Public nombre_de_importador As String
        Public justificacion As String
        Public nidtipounidades As String
    End Class

    Public Class ClsAduanaMultipleEmpresas
    End Class

    Public Class ClsValidaUsuario
        Public nidempresa As String
        Public nidusuario As String
    End Class

    Public Class ClsCifrado
        Public PCifrado As String
    End Class

    Public Class ClsIncidencia
        Public fecha As String
        Public usuario As String
        Public accion As String
    End Class

    ''' <summary>What the store keeps of one request.</summary>
    Public Class RegistroDocumento
        Public documento As ClsDocumento
        Public tarea As String = ""
        Public firma As String = ""
        Public incidencias As New List(Of ClsIncidencia)
    End Class

    ''' <summary>
    ''' The service: requests kept one XML file each in Carpeta, their files in a folder beside.
    ''' </summary>
    Public Class WSEDIV2ControlEJBService
        Public Carpeta As String = If(System.Configuration.ConfigurationManager.AppSettings("WSEDIV2ControlEJB.Carpeta"), _
            Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "WSEDIV2ControlEJB"))
        Friend ReadOnly CifradoDocumento As String = Guid.NewGuid.ToString
        Friend ReadOnly CifradoDocumentoPlaneacion As String = Guid.NewGuid.ToString

        Private Function Ruta(ByVal nid As String) As String
            Directory.CreateDirectory(Carpeta)
            Return Path.Combine(Carpeta, CInt(nid) & ".xml")
        End Function

        Friend Function Leer(ByVal nid As String) As RegistroDocumento
            If String.IsNullOrEmpty(nid) OrElse Not IsNumeric(nid) OrElse Not File.Exists(Ruta(nid)) Then Return Nothing
            Using lector As New StreamReader(Ruta(nid))
                Return CType(New XmlSerializer(GetType(RegistroDocumento)).Deserialize(lector), RegistroDocumento)
            End Using
        End Function

        Private Sub Escribir(ByVal registro As RegistroDocumento)
            Using escritor As New StreamWriter(Ruta(registro.documento.nid))
                Dim serializador As New XmlSerializer(GetType(RegistroDocumento))
                serializador.Serialize(escritor, registro)
            End Using
        End Sub

        Friend Sub Incidencia(ByVal registro As RegistroDocumento, ByVal nidusuario As String, ByVal accion As String)
            Dim usuario As clUsuarioValidado = Mod_valmelix.BuscarUsuario(nidusuario)
            registro.incidencias.Add(New ClsIncidencia With {.fecha = Format(Now, "yyyy-MM-dd HH:mm:ss"), _
                .usuario = If(usuario Is Nothing, nidusuario, usuario.NUsuario), .accion = accion})
            Escribir(registro)
        End Sub

        Public Function Registros() As List(Of RegistroDocumento)
            Dim lista As New List(Of RegistroDocumento)
            If Directory.Exists(Carpeta) Then
                For Each archivo As String In Directory.GetFiles(Carpeta, "*.xml")
                    Dim registro As RegistroDocumento = Leer(Path.GetFileNameWithoutExtension(archivo))
                    If registro IsNot Nothing Then lista.Add(registro)
                Next
            End If
            lista.Sort(Function(a, b) CInt(a.documento.nid).CompareTo(CInt(b.documento.nid)))
            Return lista
        End Function

        ''' <summary>Header creation: the next nid and a code; the request starts EnElaboracion.</summary>
        Friend Function CrearEncabezado(ByVal documento As ClsDocumento) As ClsDocumento
            Dim siguiente As Integer = 1
            For Each registro As RegistroDocumento In Registros()
                siguiente = Math.Max(siguiente, CInt(registro.documento.nid) + 1)
            Next
            documento.nid = CStr(siguiente)
            documento.codigo_de_documento = "API-" & Format(Now, "yyMMdd") & "-" & documento.nid.PadLeft(4, "0"c)
            documento.nidestado_documento = mdlGenerales.enumEstadoDeDocumento.EnElaboracion
            documento.estado_documento = CStr(documento.nidestado_documento)
            Dim nuevo As New RegistroDocumento With {.documento = New ClsDocumento}
            For Each campo As Reflection.FieldInfo In GetType(ClsDocumento).GetFields
                campo.SetValue(nuevo.documento, campo.GetValue(documento))
            Next
            nuevo.documento.documentoAduanaMultiple = Nothing
            nuevo.documento.relacion_Archivos = Nothing
            Incidencia(nuevo, documento.nidusuario, "Creado")
            Return documento
        End Function

        ''' <summary>"I" stores the detail and sends the request; "U" replaces the detail.</summary>
        Public Function AduanaMultipleDocumento(ByVal detalle As ClsAduanaMultiple, ByVal operacion As String, ByVal usuario As ClsValidaUsuario, ByVal cifrado As ClsCifrado) As String
            If detalle Is Nothing OrElse Desencriptado(CifradoDocumento, cifrado.PCifrado) <> detalle.niddocumento Then Return "False"
            Dim registro As RegistroDocumento = Leer(detalle.niddocumento)
            If registro Is Nothing Then Return "False"
            registro.documento.documentoAduanaMultiple = New ClsAduanaMultiple() {detalle}
            If operacion = "I" Then
                registro.documento.nidestado_documento = mdlGenerales.enumEstadoDeDocumento.Enviada_por_el_Informador
                registro.tarea = ""
                Incidencia(registro, usuario.nidusuario, "Enviado")
            ElseIf operacion = "U" Then
                Incidencia(registro, usuario.nidusuario, "Actualizado")
            Else
                Return "False"
            End If
            Return "True"
        End Function

        ''' <summary>A fresh copy of the request, with its state, requester and entry request.</summary>
        Public Function DocumentoConsulta(ByVal nid As Integer, ByVal usuario As ClsValidaUsuario, ByVal cifrado As ClsCifrado) As ClsDocumento
            If Desencriptado(CifradoDocumentoPlaneacion, cifrado.PCifrado) <> CStr(nid) Then
                Throw New UnauthorizedAccessException("Solicitud no autorizada para el documento " & nid)
            End If
            Dim registro As RegistroDocumento = Leer(CStr(nid))
            If registro Is Nothing Then Throw New ArgumentException("No existe el documento " & nid)
            Dim documento As ClsDocumento = registro.documento
            documento.estado_documento = CStr(documento.nidestado_documento)
            documento.descripcion_estado_documento = [Enum].GetName(GetType(mdlGenerales.enumEstadoDeDocumento), documento.nidestado_documento)
            Dim solicitante As clUsuarioValidado = Mod_valmelix.BuscarUsuario(documento.nidusuario)
            If solicitante IsNot Nothing Then
                documento.usuario_Solicitante = New ClsUsuario With {.nombre = solicitante.nombre, _
                    .apellido_Paterno = solicitante.apellido_Paterno, .apellido_Materno = solicitante.apellido_Materno}
                documento.empresa_Solicitante = New ClsEmpresa With {.razon_Social = solicitante.razon_Social, .patente = solicitante.patente}
            End If
            If documento.documentoAduanaMultiple Is Nothing Then documento.documentoAduanaMultiple = New ClsAduanaMultiple() {New ClsAduanaMultiple}
            Dim detalle As ClsAduanaMultiple = documento.documentoAduanaMultiple(0)
            If detalle.aduanaMultipleMuestras Is Nothing Then detalle.aduanaMultipleMuestras = New ClsAduanaMultipleMuestras() {}
            If detalle.aduanaMultipleVehiculos Is Nothing Then detalle.aduanaMultipleVehiculos = New ClsAduanaMultipleVehiculos() {}
            If documento.relacion_Archivos Is Nothing Then documento.relacion_Archivos = New ClsArchivo() {}
            Dim entrada As RegistroDocumento = Leer(detalle.niddocumentoEntrada)
            If entrada Is Nothing OrElse detalle.niddocumentoEntrada = "0" Then
                detalle.niddocumentoEntrada = Nothing
            Else
                detalle.codigoDocEntrada = entrada.documento.codigo_de_documento
            End If
            Return documento
        End Function

        ''' <summary>Moves the request to a new state; the task is free again.</summary>
        Friend Function CambiarEstado(ByVal nid As String, ByVal estado As mdlGenerales.enumEstadoDeDocumento, ByVal nidusuario As String) As Boolean
            Dim registro As RegistroDocumento = Leer(nid)
            If registro Is Nothing Then Return False
            If registro.documento.nidestado_documento <> mdlGenerales.enumEstadoDeDocumento.Enviada_por_el_Informador And _
               registro.documento.nidestado_documento <> mdlGenerales.enumEstadoDeDocumento.Recuperada_de_Enviada_por_el_Informador Then Return False
            registro.documento.nidestado_documento = estado
            registro.tarea = ""
            Incidencia(registro, nidusuario, [Enum].GetName(GetType(mdlGenerales.enumEstadoDeDocumento), estado))
            Return True
        End Function

        ''' <summary>Assigns the request's task to a user when it is free or already theirs.</summary>
        Friend Function Autoasignar(ByVal nid As String, ByVal nidusuario As String) As Boolean
            Dim registro As RegistroDocumento = Leer(nid)
            If registro Is Nothing OrElse (registro.tarea <> "" And registro.tarea <> nidusuario) Then Return False
            registro.tarea = nidusuario
            Incidencia(registro, nidusuario, "Tarea asignada")
            Return True
        End Function

        ''' <summary>Signs the stored request: a hash of its content and the signer.</summary>
        Friend Function Firmar(ByVal nid As String, ByVal nidusuario As String) As Boolean
            Dim registro As RegistroDocumento = Leer(nid)
            If registro Is Nothing Then Return False
            Dim contenido As New StringWriter
            Dim serializador As New XmlSerializer(GetType(ClsDocumento))
            serializador.Serialize(contenido, registro.documento)
            Using sha As SHA256 = SHA256.Create
                registro.firma = nidusuario & ":" & Convert.ToBase64String(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(contenido.ToString)))
            End Using
            Incidencia(registro, nidusuario, "Firmado")
            Return True
        End Function

        Friend Function AlmacenarArchivo(ByVal nid As String, ByVal ruta As String, ByVal nidusuario As String) As ClsArchivo()
            Dim registro As RegistroDocumento = Leer(nid)
            If registro Is Nothing Then Return Nothing
            Dim archivos As New List(Of ClsArchivo)
            If registro.documento.relacion_Archivos IsNot Nothing Then archivos.AddRange(registro.documento.relacion_Archivos)
            If File.Exists(ruta) AndAlso Not archivos.Exists(Function(a) a.nombre = Path.GetFileName(ruta)) Then
                Dim destino As String = Path.Combine(Carpeta, nid & "_archivos")
                Directory.CreateDirectory(destino)
                File.Copy(ruta, Path.Combine(destino, Path.GetFileName(ruta)), True)
                archivos.Add(New ClsArchivo With {.nombre = Path.GetFileName(ruta), .fecha = Format(Now, "yyyy-MM-dd HH:mm:ss"), _
                    .ruta = Path.Combine(destino, Path.GetFileName(ruta))})
                registro.documento.relacion_Archivos = archivos.ToArray
                Incidencia(registro, nidusuario, "Archivo " & Path.GetFileName(ruta))
            End If
            Return archivos.ToArray
        End Function
    End Class

End Namespace
