''' <summary>
''' Relays to another form: on load it copies cisloJedla, datum and ObjDBconn into a modal
''' frmOSDetailJedlaPopis, disposes that form afterwards and then closes itself, so callers must set
''' these fields before showing it.
''' </summary>
Public Class frmOSDetailJedla
    Public cisloJedla As String
    Public datum As Date
    Public ObjDBconn As CalriTro.CDBConnection

    Private Sub frmOSDetailJedla_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frm As New frmOSDetailJedlaPopis

        frm.cisloJedla = cisloJedla
        frm.datum = datum
        frm.ObjDBconn = ObjDBconn
        frm.ShowDialog(Me)
        frm.Dispose()
        Me.Close()
    End Sub
End Class
