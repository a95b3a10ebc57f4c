Imports CalriTro

''' <summary>
''' One notification mail; SendMailX sends it on its own thread with the mail settings of GLOBJ.
''' </summary>
Public Class CMail
    Public GLOBJ As CGlobalLibrary
    Public predmet As String
    Public text As String
    Public prijemca As String
End Class
