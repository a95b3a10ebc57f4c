' Adds two event-bound frmPrerusenia form references to the frmNastavenia settings form.
Imports System.Data.OleDb

Imports System.Net.Mail
Imports SvydoCalc
Imports ControlLib
Imports System.Drawing.Printing

Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

#Region "Funkcie a Procedury pre Objekt frmNastavenia"

    ''' <summary>
    ''' WithEvents lets Handles clauses receive this form's events; the field is Nothing until a
    ''' form is assigned.
    ''' </summary>
    Private WithEvents frmPrerTlac1 As frmPrerusenia
    Private WithEvents frmPrerTlac2 As frmPrerusenia

#End Region

End Class
