Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CalriTro

Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

    'Potrebné pre Windows Form Designer

    ''' <summary>
    ''' The flag starts False on every new dialog instance and is not shared between instances.
    ''' </summary>
    Private mPoInite As Boolean = False  'jesr zapnuta funkcia Po Inite?

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent assigns it, so no
    ''' control may be touched before this call. The assignment is also what hooks up any Handles
    ''' clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Uvoľňuje prostriedky po použití formulára (Windows Form Designer)
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose(False) comes from the finalizer, when managed objects may already be finalized,
        ' so the container is released only when disposing is True. components stays Nothing if
        ' the designer created no components that need disposal.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths and after the container, so the base form still frees its window
        ' handle and its own resources even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
