Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Form Components"




#End Region

End Class
