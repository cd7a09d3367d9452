Imports Microsoft.Win32

Partial Public Class hauptklasse
    Inherits System.Windows.Forms.Form

End Class
