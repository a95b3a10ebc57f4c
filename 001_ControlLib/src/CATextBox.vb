' TextBox whose mouse clicks can be switched off: EnableEdit sets ReadOnly and the Selectable
' style together, and while it is False, WndProc drops left and right button-down and double-click
' messages before the base TextBox sees them.
Imports System.ComponentModel
Imports System.Windows.Forms
Public Class CATextBox
    Inherits System.Windows.Forms.TextBox

    Private Const WM_LBUTTONDBLCLK As Integer = &H203
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_RBUTTONDBLCLK As Integer = &H206
    Private Const WM_RBUTTONDOWN As Integer = &H204
    Private mCMenu As ContextMenu
    Private mEnableEdit As Boolean
    Public Property EnableEdit() As Boolean
        Set(ByVal Value As Boolean)
            mEnableEdit = Value
            Me.ReadOnly = Not Value
            Me.SetStyle(ControlStyles.Selectable, Value)
        End Set
        Get
            Return mEnableEdit
        End Get
    End Property
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' mEnableEdit starts False, so clicks are dropped from construction until EnableEdit is
        ' set to True.
        If mEnableEdit OrElse Not (m.Msg = WM_LBUTTONDOWN Or m.Msg = WM_RBUTTONDOWN Or _
            m.Msg = WM_LBUTTONDBLCLK Or m.Msg = WM_RBUTTONDBLCLK) Then
            MyBase.WndProc(m)
        End If
    End Sub
    Public Sub New()
        MyBase.New()
        mCMenu = New ContextMenu     ' bez menu
        Me.ContextMenu = mCMenu
    End Sub
End Class
