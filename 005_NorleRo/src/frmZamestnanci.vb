' Declares the constants and form-level fields of a Windows Forms class: a public mode, a
' selection and an event for outside code, plus private data tables, SQL and filter strings,
' transaction state and a terminal list.
Imports System.Net.Mail
Imports ControlLib
Imports System.Data.Common
Imports System.DirectoryServices.Protocols
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Web
Imports System.Drawing.Printing
Imports CalriTro

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Integer constants; cGridPrZoznamAC and cGridPrerNarok share the value 4, so code cannot tell
    ''' those two apart by value alone.
    ''' </summary>
    Const cGridZamAC As Integer = 1
    Const cGridKalAC As Integer = 2
    Const cGridPrZoznamAC As Integer = 4
    Const cGridPrZoznamZam As Integer = 6
    Const cGridPrerNarok As Integer = 4
    Const cGridZamPriplPreddef As Integer = 2

    Dim mNovyAleboZmenaZam As Boolean
    Dim mPovodneCisloKarty As Boolean

    Public ModFormulara As eBrowseDetailMod

    Public VybranyObjekt As Object
    ''' <summary>
    ''' A RaiseEvent on this event with no subscribed handler does nothing.
    ''' </summary>
    Public Event OnVybranyZaznam As OnVybranyZaznamEventHandler
    Dim mCisM As ZamestnanecOp
    Dim mTableM As DataTable
    Dim mSQL As String
    Dim mOrderString As String
    Dim mWhereDatVystup As String
    Dim mWhereDatVystupX As String
    Dim mWhereStringPoFiltri As String
    Dim mAktualneUdaje As Boolean
    Dim mPamatFilter As ZamestnanecFilter

    Dim mColSearchName As String
    Dim mSearchValue As String

    ''' <summary>
    ''' Starts at -1, a value distinct from any non-negative number.
    ''' </summary>
    Dim mTransNumber As Integer = -1
    Dim mExistujeSavePoint As Boolean
    Dim mPovodnyZam As Zamestnanec

    Dim mCisZamPrerusKon As ZamPrerusKonOp
    Dim mTableZamPrerusKon As DataTable

    ''' <summary>
    ''' Declared without a size, so the array is Nothing until assigned.
    ''' </summary>
    Dim mZoznamTerminalov() As String
    Dim mPocetTerminalov As Integer
    Dim mopVedText As String

End Class
