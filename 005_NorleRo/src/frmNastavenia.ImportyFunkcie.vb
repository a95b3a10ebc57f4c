Imports CalriTro.Funkcie
Imports CalriTro


Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit


End Class
