Imports MySql.Data.MySqlClient
Imports System.IO
Imports Welvovik.Welvovik0
Imports System.ComponentModel.DataAnnotations
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Imports System.Reflection
Imports System.Data.Common
Imports System.Net.WebRequestMethods
Imports System.Drawing.Imaging
Imports ADODB
Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Resources
Imports System.Security.Cryptography
Imports System.Web.UI

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.Text
Imports Microsoft.Office.Interop.Access
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices.Marshal
Imports System.Reflection.Emit
Imports System.Drawing.Text
Imports System.Data.OleDb.OleDbConnection
Imports Elreren


Partial Module Module1



    ''' <summary>
    ''' COSTRUISCO LA QUERY DI INSERIMENTO O UPDATE DEI CLIENTI
    ''' </summary>
    Function CreaQueryPerImportClienti(ByVal ws As Microsoft.Office.Interop.Excel.Worksheet, ByVal ct As Integer, ByVal ListaColonna As List(Of String)) As String
        ' Collects the assignments for row ct in worksheet column order. Each one is prefixed by a
        ' comma, so a non-empty result starts with ','; an empty one means no recognised client
        ' column had a value.
        Dim s4 As String = ""

        ' ListaColonna entry ck-1 names worksheet column ck. Nothing entries and unrecognised
        ' names are skipped, and a name listed twice gives two assignments.
        For ck As Integer = 1 To ListaColonna.Count
            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "CODICE" Then
                ' A blank cell has a Nothing value and produces no assignment, so the field is
                ' left out rather than cleared.
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    ' For CODICE and TIPO every ordinary space is removed before Rp, so "C 001" is
                    ' passed to Rp as "C001". The other fields keep their spaces.
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString.Replace(" ", "")) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "TIPO" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString().Replace(" ", "")) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "RAGIONE" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    ' Every client field, including CAP, PARTITAIVA and the phone numbers, is
                    ' written as quoted text after Rp; none takes a numeric path.
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "RAGIONE2" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "INDIRIZZO" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "CAP" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "CITTA" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "PROVINCIA" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If


            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "PARTITAIVA" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "CODICEFISCALE" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "NOTE" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "INDIRIZZOEMAIL" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "TELEFONO" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If

            If Not IsNothing(ListaColonna(ck - 1)) AndAlso ListaColonna(ck - 1) = "CELLULARE" Then
                If Not IsNothing(ws.Cells(ct, ck).value) Then
                    s4 = s4 & "," & ListaColonna(ck - 1) & "='" & Rp(ws.Cells(ct, ck).value.ToString()) & "'"
                End If
            End If
        Next

        CreaQueryPerImportClienti = s4

    End Function


    ''' <summary>
    ''' Reads the text of the first node matched by nomecolonna, used as an XPath relative to row.
    ''' When nothing matches, SelectSingleNode returns Nothing and reading InnerText fails. That
    ''' error, like a Nothing row or an invalid XPath, reaches the handler and yields "", so a
    ''' missing element looks the same as an empty one.
    ''' </summary>
    Public Function ValoreElementoNodoXml(ByVal row As System.Xml.XmlElement, ByVal nomecolonna As String) As String

        On Error GoTo GestioneErrori

        ValoreElementoNodoXml = row.SelectSingleNode(nomecolonna).InnerText
        Exit Function
GestioneErrori:
        ValoreElementoNodoXml = ""

    End Function



    ''' <summary>
    ''' Parses a semicolon-separated key=value string into a MysqlParametri. Pieces without '=' are
    ''' dropped, and keys are trimmed and matched exactly, so "Server" does not match "server". Any
    ''' error, such as a Nothing input, returns Nothing.
    ''' </summary>
    Public Function GetParametriMySql(ByVal StringaConnessioneParam As String) As MysqlParametri

        On Error GoTo GestioneErrori


        ' Creazione di una lista per memorizzare le coppie chiave-valore
        Dim coppie As New List(Of KeyValuePair(Of String, String))()

        ' Divisione della stringa in coppie chiave-valore
        Dim paia As String() = StringaConnessioneParam.Split(";"c)

        ' Analisi delle coppie chiave-valore e memorizzazione nella lista
        For Each coppia As String In paia
            ' The limit of 2 splits only at the first '=', so "password=a=b" gives the value
            ' "a=b".
            Dim chiaveValore As String() = coppia.Split(New Char() {"="c}, 2)
            If chiaveValore.Length = 2 Then
                Dim chiave As String = chiaveValore(0).Trim()
                Dim valore As String = chiaveValore(1).Trim()
                coppie.Add(New KeyValuePair(Of String, String)(chiave, valore))
            End If
        Next

        ' Find returns the first pair whose key matches, so a repeated key keeps its first value.
        ' A missing key yields an empty KeyValuePair whose Value is Nothing, so that property is
        ' left Nothing without an error. The driver name is fixed whatever the input.
        Dim OggettoParametri = New MysqlParametri With {
                    .Driver = "{MySQL ODBC 5.1 Driver}",
                    .Database = coppie.Find(Function(x) x.Key = "database").Value,
                    .Server = coppie.Find(Function(x) x.Key = "server").Value,
                    .Username = coppie.Find(Function(x) x.Key = "user").Value,
                    .Password = coppie.Find(Function(x) x.Key = "password").Value,
                    .Port = coppie.Find(Function(x) x.Key = "port").Value
                }


        GetParametriMySql = OggettoParametri

        Exit Function
GestioneErrori:
        GetParametriMySql = Nothing

    End Function

    Private Structure Quantitacosto
        Public Quantita As Single
        Public Costo As Decimal
    End Structure

    Public Structure perCatalogoHtml
        ' Serve a mantenere le famiglie come da nuova implementazione aprile 2024
        Public nomefile As String
        Public codicebarre As String
    End Structure

    Public Structure CampoTipoColonnaExcel
        Public CampoNome As String
        Public CampoType As Integer
        Public NColonnaExcel As Integer
    End Structure



    '''<summary>
    ''' Decripta una stringa cifrata con AES
    ''' </summary>
    ''' <param name="cipherText">La stringa cifrata da decriptare</param>
    ''' <param name="key">La chiave di cifratura segreta</param>
    ''' <returns>La stringa decriptata</returns>
    Public Function Decrypt(cipherText As String, key As String) As String
        ' The IV is a new 16-byte array that is never filled, so every call decrypts with the same
        ' IV, and the cipher text must have been produced with it.
        Dim iv As Byte() = New Byte(15) {}
        ' The input must be Base64, otherwise Convert.FromBase64String throws a FormatException.
        ' There is no handler here, so the exception reaches the caller.
        Dim buffer As Byte() = Convert.FromBase64String(cipherText)

        Using aesAlg As Aes = Aes.Create()
            ' The key text is padded with spaces or cut to exactly 32 characters, so "abc" becomes
            ' "abc" plus 29 spaces. With single-byte UTF-8 characters this gives the 32 bytes of
            ' an AES-256 key; characters that encode to more bytes make the key longer than AES
            ' accepts.
            aesAlg.Key = Encoding.UTF8.GetBytes(key.PadRight(32).Substring(0, 32))
            aesAlg.IV = iv

            Using decryptor As ICryptoTransform = aesAlg.CreateDecryptor(aesAlg.Key, aesAlg.IV)

                ' Aes.Create defaults to CBC mode with PKCS7 padding, so the cipher text must use
                ' them too. A wrong key or IV usually shows up here as a padding
                ' CryptographicException rather than as garbled text.
                Dim decriptedBuffer As Byte() = decryptor.TransformFinalBlock(buffer, 0, buffer.Length)
                Return Encoding.UTF8.GetString(decriptedBuffer)
            End Using
        End Using
    End Function

End Module
