' Builds the main form's designer controls on construction and releases its component container
' when the form is disposed.
Option Explicit On
Option Strict On

Imports System.Resources
Imports SvydoCalc

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal and only when it exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
