Imports CalriTro
Imports ControlLib.clsUIServices
Imports ControlLib.clsXmlServices
Imports ControlLib.Base
Imports System.Windows.Forms
Imports System.Web
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports SvydoCalc
Imports System.Data.SqlClient


Partial Public Class frmMain

    Inherits System.Windows.Forms.Form


End Class
