' Shared state and routines for a desktop database application: an ADODB connection, a parameters
' object and a per-machine register number used as keys by the other code. TraslaVendite copies
' one group of Vendite rows onto another and replaces the target group. Init derives the machine
' number from the network card address and/or Windows user name. InviaEmailoutlook sends protocol
' attachments through a running Outlook and flags each sent row. Conn must be open before any
' query routine runs, and ParametriObj must be set before Init, or Init falls back to 1.
Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports System.Data.SqlTypes
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Compression
Imports ADODB
Imports System.Runtime.Remoting

Imports Twilio
Imports Twilio.Rest.Api.V2010.Account
Imports Twilio.Types

Imports System.Drawing.Printing
Imports System.Text.Json
Imports System.Text.Json.Serialization
Imports System.Text.Unicode
Imports System.Web.HttpUtility


Partial Module Module1
    ''' <summary>
    ''' Single connection used by every recordset and Execute call in this module; the routines
    ''' never open or close it themselves.
    ''' </summary>
    Public Conn As ADODB.Connection
    Public ParametriObj As Welvovik0.ParametriObj
    ''' <summary>
    ''' Set by Init; Cassan below always ends up equal to this value after Init runs.
    ''' </summary>
    Public IdentificativoPc As Integer

    Public Cassan As Integer
    ''' <summary>
    ''' Copies every Vendite row of the source group (operation type, register, sub-register) into
    ''' the target group, ordered by idpos. The source rows are left in place. Each copy keeps all
    ''' non auto-increment columns and receives the three target key values.
    ''' </summary>
    Sub TraslaVendite(CassaNPartenza As Integer, SottoCassaNPartenza As Integer, TipoPartenza As Integer, CassanArrivo As Integer, SottocassaNArrivo As Integer, TipoArrivo As Integer)
        Dim rmrs As New ADODB.Recordset
        Dim rmrs1 As New ADODB.Recordset

        rmrs.Open("select * from Vendite  where tipooperazione=" & TipoPartenza & "  and cassan=" & CassaNPartenza & " and  sottocassan=" & SottoCassaNPartenza & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The target group is emptied before inserting, so repeated transfers replace the target
        ' rows instead of piling up duplicates.
        Conn.Execute("delete  from vendite where tipooperazione=" & TipoArrivo & " and cassan=" & CassanArrivo & " and sottocassan=" & SottocassaNArrivo)

        ' A one-row query is enough to get an updatable recordset on vendite for AddNew, without
        ' loading the whole table; LIMIT is MySQL syntax.
        rmrs1.Open("select * from vendite limit 1", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While (Not rmrs.EOF)
            rmrs1.AddNew()
            For Each campo In rmrs.Fields
                ' Auto-increment columns are skipped so the database assigns fresh keys; copying
                ' them would collide with the source rows' keys.
                If Not campo.Properties("IsAutoIncrement").Value Then
                    rmrs1.Fields(campo.Name).Value = campo.Value
                End If
            Next

            ' These assignments come after the column loop so they overwrite the source group's
            ' values that the loop just copied.
            rmrs1.Fields("tipooperazione").Value = TipoArrivo
            rmrs1.Fields("CassaN").Value = CassanArrivo
            rmrs1.Fields("SottoCassaN").Value = SottocassaNArrivo

            rmrs1.Update()

            rmrs.MoveNext()

        Loop
        rmrs1.Close()
        rmrs.Close()
    End Sub
    Sub ModificaTabelle()
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Builds IdentificativoPc by summing the bytes of the first IP-enabled adapter's MAC address
    ''' onto a start value of 1. Depending on parameters, it then adds or substitutes the user
    ''' name's character codes, and a fixed parameter value overrides everything.
    ''' </summary>
    Private Sub Init()
        Dim indice As Integer = 1

        Try
            Dim str_Mac_Address = ""
            Dim oMClass As New Management.ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim oMobject As Management.ManagementObject
            Dim oMCollection As Management.ManagementObjectCollection = oMClass.GetInstances
            For Each oMobject In oMCollection
                ' Only the first adapter with IP enabled is used, so the result can change if
                ' adapter order or enabled state changes.
                If oMobject("IPEnabled") = True Then
                    str_Mac_Address = oMobject("MacAddress").ToString
                    Exit For
                End If
            Next

            ' Steps 1,4,7,10,13,16 pick the six hex pairs of a colon-separated MAC, e.g.
            ' 00:1A:2B:3C:4D:5E gives 1+0+26+43+60+77+94 = 301.
            For i = 1 To 16 Step 3
                indice = indice + Val("&H" & Mid(str_Mac_Address, i, 2))
            Next

            ' Adds the ASCII code of each user-name character to the MAC sum, e.g. user "ab" adds
            ' 97+98 = 195.
            If ParametriObj.identificativopcMaggiorato Then
                For i = 1 To Len(Environment.UserName)
                    indice = indice + Asc(Mid(Environment.UserName, i, 1))
                Next
            End If
            ' Resets the sum to 0 so the MAC is ignored and only the user name counts; this runs
            ' after the block above and discards its result.
            If ParametriObj.Identificativopcsolonomeutente <> 0 Then
                indice = 0
                For i = 1 To Len(Environment.UserName)
                    indice = indice + Asc(Mid(Environment.UserName, i, 1))
                Next

            End If

            IdentificativoPc = indice

            Cassan = IdentificativoPc


            ' A positive fixed identifier wins over any computed value.
            If ParametriObj.Identificativopcfisso > 0 Then
                IdentificativoPc = ParametriObj.Identificativopcfisso
                Cassan = IdentificativoPc
            End If
        Catch ex As Exception
            ' Any failure, including WMI errors or an unset ParametriObj, falls back to register
            ' 1.
            IdentificativoPc = 1
            Cassan = 1
        End Try


    End Sub
    ''' <summary>
    ''' Appends one timestamped line (year-month-day, 24-hour time) to app_log.txt in the
    ''' application folder; any I/O error is swallowed, so logging never raises to the caller.
    ''' </summary>
    Public Sub ScriviLog(messaggio As String)
        Dim logFilePath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "app_log.txt")
        Try
            Dim logEntry As String = $"{Date.Now:yyyy-MM-dd HH:mm:ss} - {messaggio}"
            IO.File.AppendAllText(logFilePath, logEntry & Environment.NewLine)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Makes two passes over unsent protocollo rows that have a file name. The first pass mails
    ''' rows linked to a lawyer, using that lawyer's addresses. The second mails outgoing rows
    ''' without a lawyer to the row's own email field. Each successful send sets emailinviata so the
    ''' row is skipped on later runs.
    ''' </summary>
    Public Sub InviaEmailoutlook()
        Dim rmrs As New ADODB.Recordset
        Dim rmrs1 As New ADODB.Recordset
        Dim rmrs2 As New ADODB.Recordset

        Dim percorsoallegato As String = ""
        Dim avvisimail As Short = 0
        Dim emailsenzaavvocato As String = ""

        Dim OutlookAperto As Boolean = False
        Dim processlist() As Process

        ' Same process-name test as OutlookAperto below; the local Boolean shadows that function's
        ' name inside this method.
        processlist = Process.GetProcesses()
        For Each runProcess As Object In processlist
            Dim val = runProcess.PROCESSNAME
            If val = "OUTLOOK" Then
                OutlookAperto = True
            End If
        Next
        If Not OutlookAperto Then
            MsgBox("Aprire Outlook prima di inviare le email", vbExclamation)
            Exit Sub
        End If

        ' The first line of assets\percorsofile.txt, if the file exists, replaces the application
        ' folder as the place attachments are looked for.
        Dim percorsofile As String = My.Application.Info.DirectoryPath & "\assets\percorsofile.txt"
        Dim PercorsoAllegati As String = My.Application.Info.DirectoryPath
        Try


            If File.Exists(percorsofile) Then
                Using sr As StreamReader = New StreamReader(percorsofile)
                    Try
                        PercorsoAllegati = sr.ReadLine()
                    Catch
                    End Try
                End Using
            End If
        Catch
        End Try

        Dim strs As String
        strs = "Select protocollo.*,protocollooggetti.oggetto as dd from protocollo left join protocollooggetti on protocollooggetti.id=protocollo.idoggetto where not EmailInviata and idavvocato<>0 and nomefile<>''"
        rmrs.Open(strs, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim Email As String
        Email = ""

        ' A new Outlook Application and MailItem are created for every row, even rows that end up
        ' not being sent.
        Do While Not rmrs.EOF

            Dim eoutlook As New Microsoft.Office.Interop.Outlook.Application
            Dim oMail As Microsoft.Office.Interop.Outlook.MailItem
            oMail = eoutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

            Dim body As String = ""

            Dim sa As String = ""

            Email = ""
            ' If this file is missing, the row is only appended to the "Manca file" text and no
            ' mail is built.
            percorsoallegato = PercorsoAllegati & "\" & rmrs.Fields("nomefile").Value
            If File.Exists(percorsoallegato) Then
                rmrs1.Open("Select * from avvocati where id=" & rmrs.Fields("idavvocato").Value, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ' With no matching lawyer record, nothing is sent and the row is not reported.
                If Not rmrs1.BOF Then
                    ' PEC addresses are preferred; EMAIL addresses are read only when no PEC entry
                    ' contains "@". Valid entries are joined with ";" as Outlook expects for
                    ' multiple recipients.
                    rmrs2.Open("Select * from avvocatiindirizzi where idavvocato=" & rmrs.Fields("idavvocato").Value & " and ucase(tipo) in ('PEC')", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    Do While Not rmrs2.EOF
                        If InStr(rmrs2.Fields("indirizzo").Value, "@") > 0 Then
                            If Email <> "" Then Email = Email & ";"
                            Email = Email & rmrs2.Fields("indirizzo").Value
                        End If
                        rmrs2.MoveNext()
                    Loop
                    rmrs2.Close()
                    If Email = "" Then
                        rmrs2.Open("Select * from avvocatiindirizzi where idavvocato=" & rmrs.Fields("idavvocato").Value & " and ucase(tipo) in ('EMAIL')", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                        Do While Not rmrs2.EOF
                            If InStr(rmrs2.Fields("indirizzo").Value, "@") > 0 Then
                                If Email <> "" Then Email = Email & ";"
                                Email = Email & rmrs2.Fields("indirizzo").Value
                            End If
                            rmrs2.MoveNext()
                        Loop
                        rmrs2.Close()
                    End If

                    If Email <> "" Then

                        oMail.To = Email

                        oMail.Subject = rmrs.Fields("dd").Value
                        Dim attachment As Microsoft.Office.Interop.Outlook.Attachments
                        Dim oAttach As Microsoft.Office.Interop.Outlook.Attachment

                        ' Incoming rows use corpoe.htm, others corpou.htm; if the template can't
                        ' be read, sa stays empty and the mail goes out with an empty body.
                        If rmrs.Fields("entrata").Value Then
                            Try
                                Using sr As StreamReader = New StreamReader(My.Application.Info.DirectoryPath & "\assets\corpoe.htm")
                                    sa = sr.ReadToEnd()
                                    sr.Close()
                                    sr.Dispose()
                                End Using
                            Catch
                            End Try
                        Else
                            Try
                                Using sr As StreamReader = New StreamReader(My.Application.Info.DirectoryPath & "\assets\corpou.htm")
                                    sa = sr.ReadToEnd()
                                    sr.Close()
                                    sr.Dispose()
                                End Using
                            Catch
                            End Try
                        End If


                        body = sa
                        ' Replace substitutes every occurrence of each placeholder text, including
                        ' occurrences inside other words or markup in the template.
                        body = Replace(body, "avvocato", rmrs1.Fields("titolo").Value & " " & rmrs1.Fields("nominativo").Value)
                        body = Replace(body, "gg/mm/aaaa", Format(rmrs.Fields("data").Value, "d"))
                        body = Replace(body, "000", rmrs.Fields("progressivo").Value)
                        oMail.HTMLBody = body

                        Dim path As String = ""
                        Dim Messaggio As String
                        Dim nomeallegato As String = ""
                        If File.Exists(percorsoallegato) Then
                            path = percorsoallegato
                            nomeallegato = percorsoallegato

                        End If

                        ' The body length plus one is passed as the Position argument of
                        ' Attachments.Add, placing the attachment after the end of the HTML body.
                        Messaggio = oMail.HTMLBody.Length
                        attachment = oMail.Attachments
                        oAttach = attachment.Add(path, Type.Missing, CDbl(Messaggio) + 1, nomeallegato)
                        Try

                            ' Only SmtpException is caught here; other exception types leave the
                            ' method with the remaining rows unprocessed.
                            oMail.Send()
                            avvisimail = avvisimail + 1
                            rmrs.Fields("emailinviata").Value = True
                            rmrs.Update()
                        Catch ex As Net.Mail.SmtpException
                        End Try


                        oAttach = Nothing
                        attachment = Nothing

                    Else
                        ' Lawyers with no usable PEC or EMAIL address are listed in
                        ' emailsenzaavvocato with the row's date and progressive number.
                        emailsenzaavvocato = emailsenzaavvocato & "Manca indirizzo: " & rmrs.Fields("data").Value & " " & rmrs.Fields("progressivo").Value & " " & rmrs1.Fields("nominativo").Value & vbNewLine
                    End If

                End If
                rmrs1.Close()

            Else
                emailsenzaavvocato = emailsenzaavvocato & "Manca file: " & rmrs.Fields("data").Value & " " & rmrs.Fields("progressivo").Value & vbNewLine

            End If

            eoutlook = Nothing
            oMail = Nothing



            rmrs.MoveNext()
        Loop
        rmrs.Close()


        ' Second pass: outgoing rows with no lawyer, an email field containing "@" and a file
        ' name. These use the fixed corpot.htm body with no placeholder substitution.
        strs = "Select protocollo.*,protocollooggetti.oggetto as dd from protocollo left join protocollooggetti on protocollooggetti.id=protocollo.idoggetto where not entrata and not EmailInviata and idavvocato=0 and email like '%@%' and nomefile<>''"
        rmrs.Open(strs, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        Email = ""

        Do While Not rmrs.EOF

            Dim eoutlook As New Microsoft.Office.Interop.Outlook.Application
            Dim oMail As Microsoft.Office.Interop.Outlook.MailItem
            oMail = eoutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

            Dim body As String = ""

            Dim sa As String = ""

            Email = ""
            percorsoallegato = PercorsoAllegati & "\" & rmrs.Fields("nomefile").Value
            ' In this pass a missing attachment file skips the row silently, without adding it to
            ' emailsenzaavvocato.
            If File.Exists(percorsoallegato) Then

                ' The email field is used as-is, so it can hold several ";"-separated recipients.
                Email = rmrs.Fields("email").Value

                oMail.To = Email
                oMail.Subject = rmrs.Fields("dd").Value
                Dim attachment As Microsoft.Office.Interop.Outlook.Attachments
                Dim oAttach As Microsoft.Office.Interop.Outlook.Attachment


                Try
                    Using sr As StreamReader = New StreamReader(My.Application.Info.DirectoryPath & "\assets\corpot.htm")
                        sa = sr.ReadToEnd()
                        sr.Close()
                        sr.Dispose()
                    End Using
                Catch
                End Try


                body = sa
                oMail.HTMLBody = body

                Dim path As String = ""
                Dim Messaggio As String
                Dim nomeallegato As String = ""
                If File.Exists(percorsoallegato) Then
                    path = percorsoallegato
                    nomeallegato = percorsoallegato

                End If

                Messaggio = oMail.HTMLBody.Length
                attachment = oMail.Attachments
                oAttach = attachment.Add(path, Type.Missing, CDbl(Messaggio) + 1, nomeallegato)
                Try

                    oMail.Send()
                    avvisimail = avvisimail + 1
                    rmrs.Fields("emailinviata").Value = True
                    rmrs.Update()
                Catch ex As Net.Mail.SmtpException
                End Try


                oAttach = Nothing
                attachment = Nothing


            End If

            eoutlook = Nothing
            oMail = Nothing

            rmrs.MoveNext()
        Loop
        rmrs.Close()
    End Sub
    ''' <summary>
    ''' Returns True when any running process is named exactly OUTLOOK; the loop scans the whole
    ''' list without stopping at the first match.
    ''' </summary>
    Public Function OutlookAperto() As Boolean
        Dim risposta As Boolean = False

        Dim processlist() As Process

        processlist = Process.GetProcesses()
        For Each runProcess As Object In processlist
            Dim val = runProcess.PROCESSNAME
            If val = "OUTLOOK" Then
                risposta = True
            End If
        Next
        Return risposta
    End Function

End Module
