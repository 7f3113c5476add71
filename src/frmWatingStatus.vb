''' <summary>
''' A waiting-status window; frmRivetInvoices keeps a field of this type but never opens one.
''' </summary>
Public Class frmWatingStatus
    Inherits System.Windows.Forms.Form
End Class
