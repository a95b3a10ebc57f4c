' Makes a text box lockable. With EnableEdit off it is read-only and unselectable, and WndProc
' swallows left and right mouse presses and double-clicks. An empty context menu replaces the
' default one.
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms


Public Class CATextBox
    Inherits TextBox

    Private Const WM_LBUTTONDBLCLK As Integer = &H203
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_RBUTTONDBLCLK As Integer = &H206
    Private Const WM_RBUTTONDOWN As Integer = &H204

    Private mCMenu As New ContextMenu
    ''' <summary>
    ''' Starts False, so mouse clicks are dropped from construction on, while ReadOnly and
    ''' Selectable change only once EnableEdit is assigned.
    ''' </summary>
    Private mEnableEdit As Boolean
    Public Property [EnableEdit]() As Boolean
        Get
            Return mEnableEdit
        End Get
        Set(ByVal Value As Boolean)
            mEnableEdit = Value
            Me.ReadOnly = Not Value
            Me.SetStyle(ControlStyles.Selectable, Value)
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If mEnableEdit = True OrElse Not (m.Msg = WM_LBUTTONDOWN Or m.Msg = WM_RBUTTONDOWN Or m.Msg = WM_LBUTTONDBLCLK Or m.Msg = WM_RBUTTONDBLCLK) Then
            MyBase.WndProc(m)
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        Me.ContextMenu = mCMenu
    End Sub


End Class
