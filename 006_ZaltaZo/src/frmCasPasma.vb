' Declares the state and controls of a Windows Forms dialog: three DataTable fields, a Boolean
' flag, two code strings and a current DataRow, plus designer-style control fields. The control
' fields are declared WithEvents so that methods with Handles clauses receive their events. The
' constructor builds the controls through InitializeComponent, and Dispose releases the component
' container before the base form cleans up.
Imports ZaltaZo.basSubory
Imports ZaltaZo.basFunkcie
Imports ZaltaZo.basADO
Partial Public Class frmCasPasma
    Inherits System.Windows.Forms.Form

#Region "Definicie a premenne"
    Private mTablePasma As DataTable
    Private mTableTermDB As DataTable
    Private mTablePrerus As DataTable

    Private mVyplnenieDetailu As Boolean
    Private mKodOdchod As String
    Private mKodPrichod As String

    Private mCurrentRow As DataRow

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any code reads the control fields, since they hold
    ''' Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is checked because it can still be Nothing. When the call comes from a
        ' finalizer, disposing is False and only the base class cleanup runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose is reached in both branches, so the form's own resources are released
        ' whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound handlers from the old
    ''' control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents PO01 As System.Windows.Forms.CheckBox
    Friend WithEvents UT01 As System.Windows.Forms.CheckBox
    Friend WithEvents ST01 As System.Windows.Forms.CheckBox
    Friend WithEvents SV01 As System.Windows.Forms.CheckBox
    Friend WithEvents PI01 As System.Windows.Forms.CheckBox
    Friend WithEvents SO01 As System.Windows.Forms.CheckBox
    Friend WithEvents NE01 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTerminal As System.Windows.Forms.ComboBox
    Friend WithEvents gridPasma As ControlLib.netBrowseDet
    Friend WithEvents eCasod As ControlLib.netTimeBox
    Friend WithEvents eDatod As ControlLib.netDateBox
    Friend WithEvents eCasdo As ControlLib.netTimeBox
    Friend WithEvents eDatdo As ControlLib.netDateBox
    Friend WithEvents cboPrerus As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblCasOd As System.Windows.Forms.Label
    Friend WithEvents lblCasDo As System.Windows.Forms.Label
    Friend WithEvents lblDatOd As System.Windows.Forms.Label
    Friend WithEvents lblDatDo As System.Windows.Forms.Label
    Friend WithEvents lblPrerus As System.Windows.Forms.Label
    Friend WithEvents grDetail As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOprava As System.Windows.Forms.Button
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cboZdrojTerm As System.Windows.Forms.ComboBox
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdPomoc As Button
    Friend WithEvents cmdStandard As Button

End Class
