Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#Region " Kod pre formular, ktory nema vysunutu hornu listu "

#End Region

#End Region

End Class
