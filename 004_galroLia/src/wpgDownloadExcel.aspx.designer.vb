Partial Public Class wpgDownloadExcel
End Class
