Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class RDTabs
    Inherits System.Windows.Forms.Form

End Class
