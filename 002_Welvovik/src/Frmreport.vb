' Contenitore del report locale (ReportViewer1) che frmpartitariosollecitopdf riempie ed esporta.
Public Class Frmreport
End Class
