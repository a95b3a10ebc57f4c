Imports System.Drawing.Printing
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksums
Imports ICSharpCode.SharpZipLib.GZip

Imports CalriTro.CommonConst
Imports CalriTro.Vyhodnot
Imports CalriTro.Misc
Imports CalriTro.CommonVar
Imports CalriTro.AccessVar
Imports CalriTro.Security
Imports CalriTro.TypeDef
Imports CalriTro.DBData
Imports CalriTro.UIData
Imports CalriTro.Printing
Imports CalriTro.Physical
Imports CalriTro.SelectData
Imports CalriTro.SQLData
Imports CalriTro.DataIO
Imports CalriTro.Measurements
Imports CalriTro.ImportExport
Imports CalriTro.Aktualizacia
Imports CalriTro.Maintenance
Imports CalriTro.DataDef
Imports CalriTro.Mail

Imports SelvelioCalc
Imports SelvelioCalc.Planning
Imports SelvelioCalc.Organize

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

End Class
