Imports SelvelioCalc
Imports CalriTro
Imports ControlLib.ToolsCtrl
Imports ControlLib.ExcelSearch
Imports System.Drawing.Printing
Imports System.DirectoryServices.Protocols
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Data.SqlClient
Imports ControlLib.netBrowse

Partial Public Class frmNastavenia : Inherits AfrmOkZrusit


End Class
