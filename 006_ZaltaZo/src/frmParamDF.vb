' Partial form class that declares a text box and button WithEvents, so Handles clauses can attach
' to them, and keeps private strings, a Boolean and a DataTable.
Imports System.Data
Imports System.Data.OleDb

Partial Public Class frmParamDF
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents eFileSELVELIO As System.Windows.Forms.TextBox
    Friend WithEvents cmdFileSELVELIO As System.Windows.Forms.Button

#End Region

    Private mWSdate As String
    Private mWStime As String
    Private mSWdate As String
    Private mSWtime As String

    Private mInit As Boolean
    ''' <summary>
    ''' Stays Nothing until assigned.
    ''' </summary>
    Private mTableMasman As DataTable
End Class
