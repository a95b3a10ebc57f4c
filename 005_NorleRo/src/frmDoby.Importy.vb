Imports System.Windows.Forms
Imports CalriTro.clsOsoba
Imports CalriTro.clsObdobie
Imports CalriTro.CSQL
Imports CalriTro.CDBResident
Imports CalriTro.gmDim
Imports CalriTro.clsKatFilter
Imports CalriTro.gmObd
Imports ControlLib.CREBrowse
Imports ControlLib.clsREKatFilter
Imports System.Data.SqlClient
Imports CalriTro.SQLString
Imports CalriTro.clsDoby
Imports CalriTro.gmPripl
Imports ControlLib
Imports Svydo
Imports ControlLib.CustomControls
Imports CalriTro.clsSQL
Imports CalriTro.CRESQL
Imports CalriTro.clsKalendar

Partial Public Class frmDoby
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

End Class
