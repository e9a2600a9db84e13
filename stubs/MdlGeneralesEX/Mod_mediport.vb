' Stand-in for the MdlGeneralesEX module Mod_mediport (the maker's library can't be had here):
' the message control with the cipher keys of the document service, the service proxy and the
' cipher Encriptado (AES keyed by its first argument; the service deciphers it).
Imports System.Security.Cryptography

Public Module Mod_mediport

    Public PAR_ControlMensajes As New clControlMensajes
    Public PAR_ClsValidaUsuario As New WSEDIV2ControlEJB.ClsValidaUsuario
    Public WS_WSEDIV2ControlEJB As New WSEDIV2ControlEJB.WSEDIV2ControlEJBService

    ''' <summary>Enciphers pTexto with the key pLlave: base64 of the IV and the AES cipher text.</summary>
    Public Function Encriptado(ByVal pLlave As String, ByVal pTexto As String) As String
        Using aes As Aes = Aes.Create
            aes.Key = Llave(pLlave)
            Using cifrador As ICryptoTransform = aes.CreateEncryptor
                Dim datos As Byte() = Text.Encoding.UTF8.GetBytes(pTexto)
                Dim cifrado As Byte() = cifrador.TransformFinalBlock(datos, 0, datos.Length)
                Return Convert.ToBase64String(aes.IV.Concat(cifrado).ToArray)
            End Using
        End Using
    End Function

    ''' <summary>The reverse of Encriptado; Nothing when the text was not enciphered with pLlave.</summary>
    Friend Function Desencriptado(ByVal pLlave As String, ByVal pCifrado As String) As String
        Try
            Dim datos As Byte() = Convert.FromBase64String(pCifrado)
            Using aes As Aes = Aes.Create
                aes.Key = Llave(pLlave)
                aes.IV = datos.Take(16).ToArray
                Using descifrador As ICryptoTransform = aes.CreateDecryptor
                    Return Text.Encoding.UTF8.GetString(descifrador.TransformFinalBlock(datos, 16, datos.Length - 16))
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function Llave(ByVal pLlave As String) As Byte()
        Using sha As SHA256 = SHA256.Create
            Return sha.ComputeHash(Text.Encoding.UTF8.GetBytes(pLlave))
        End Using
    End Function

End Module

''' <summary>The message control: the service's answer for "yes" and its two cipher keys.</summary>
Public Class clControlMensajes
    Public RespuestaCorrecta As Boolean = True
    Public CifradoDocumento As String
    Public CifradoDocumentoPlaneacion As String

    ''' <summary>A control with the keys that the document service uses now.</summary>
    Public Function ActualizaControlMensajes() As clControlMensajes
        Return New clControlMensajes With {.CifradoDocumento = WS_WSEDIV2ControlEJB.CifradoDocumento, _
            .CifradoDocumentoPlaneacion = WS_WSEDIV2ControlEJB.CifradoDocumentoPlaneacion}
    End Function
End Class
