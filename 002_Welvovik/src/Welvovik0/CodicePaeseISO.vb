' Plain pair of a country code and its name.
Imports System

Namespace Welvovik0
Public Class CodicePaeseISO
    Public Property Codice As String
    Public Property Nome As String



End Class
End Namespace
