Imports System.Web
Imports OrdercardLibrary
Imports System.Security.Claims
Imports System.Web.Services
Imports Microsoft.Office.Interop

Partial Module Module1

    ''' <summary>
    ''' Builds, for worksheet row ct, a string of column=value assignments, one for each column
    ''' whose name in ListaColonna is a recognised article field and whose cell is not blank.
    ''' ListaColonna is 0-based and worksheet columns are 1-based, so entry cc-1 names column cc.
    ''' Text fields are quoted after Rp. Numeric fields are converted with CdblX, formatted with
    ''' RValuta and written without quotes.
    ''' </summary>
    Public Function CreaQueryPerImportArticoli(ByVal ws As Microsoft.Office.Interop.Excel.Worksheet, ByVal ct As Integer, ByVal ListaColonna As List(Of String)) As String
        ' Every assignment is appended with a leading comma, so a non-empty result always starts
        ' with ','. An empty result means no recognised column had a value in this row.
        Dim Q As String = ""


        ' Each column is compared with every field name but can match only one, so assignments
        ' come out in worksheet column order. A name listed twice in ListaColonna gives two
        ' assignments, and an empty ListaColonna gives an empty string.
        For cc = 1 To ListaColonna.Count
            ' A Nothing entry in ListaColonna marks an unmapped column. Every check below repeats
            ' this test, so such a column never adds to the result.
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "CODICE" Then
                    ' A blank cell has a Nothing value and is left out entirely, so the field is
                    ' omitted rather than set to an empty value.
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        ' Only the code has all ordinary spaces removed before Rp, so a cell
                        ' holding "AB 12" is passed to Rp as "AB12". Tabs and other whitespace are
                        ' kept.
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString.Replace(" ", "")) & "'"
                    End If
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "CODICEBARRE" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        ' The barcode keeps any inner spaces, unlike the code above.
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "DESCRIZIONE" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "UM1" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "ESISTENZA1" Then
                    ' Stock quantities take the numeric path: the cell text is converted by CdblX
                    ' and the number is formatted by RValuta, giving ESISTENZA1= followed by that
                    ' output with no quotes.
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "ESISTENZA2" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "ESISTENZA3" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                ' COSTO and the price, list price and discount columns below all follow the same
                ' numeric path as the stock quantities.
                If ListaColonna(cc - 1) = "COSTO" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "PREZZO1" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "PREZZO2" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "PREZZO3" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "PREZZOINTERO" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "PREZZOLISTINO" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "SCONTO1" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "SCONTO2" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "SCONTO3" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "SCONTO4" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If


            ' CODFORNITORE also takes the numeric path and is written without quotes, unlike
            ' CODARTFORNITORE further down, which is quoted text.
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "CODFORNITORE" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If


            If Not IsNothing(ListaColonna(cc - 1)) Then
                ' From here on, the category, brand, supplier article code, shelf and catalogue
                ' category are quoted text passed through Rp, like the description.
                If ListaColonna(cc - 1) = "CATEGORIA" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If

            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "MARCA" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "CODARTFORNITORE" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "SCAFFALE" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "CATEGORIACATALOGO" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then
                        Q = Q & "," & ListaColonna(cc - 1) & "='" & Rp(ws.Cells(ct, cc).value.ToString()) & "'"
                    End If
                End If
            End If
            ' CODICEIVA is the last recognised field and is written as an unquoted number.
            If Not IsNothing(ListaColonna(cc - 1)) Then
                If ListaColonna(cc - 1) = "CODICEIVA" Then
                    If Not IsNothing(ws.Cells(ct, cc).value) Then Q = Q & "," & ListaColonna(cc - 1) & "=" & RValuta(CdblX(ws.Cells(ct, cc).value.ToString()))
                End If
            End If


        Next


        ' Names in ListaColonna that match none of the fields above add nothing, so the result
        ' holds only recognised columns.
        Return Q
    End Function

End Module
