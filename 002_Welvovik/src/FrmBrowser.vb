' Anteprima HTML/XML: i chiamanti scrivono il documento in WebBrowser1.DocumentText.
Public Class FrmBrowser
End Class
