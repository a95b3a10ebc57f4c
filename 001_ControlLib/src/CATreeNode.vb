' Tree node that carries two extra Boolean flags, Aktualny and PreVyber, stored without side
' effects; their meaning comes only from the code that sets and reads them.
Option Strict On

Public Class CATreeNode
    Inherits System.Windows.Forms.TreeNode
    Private mAktualny As Boolean
    Private mPreVyber As Boolean

    Public Property Aktualny() As Boolean
        Set(ByVal Value As Boolean)
            mAktualny = Value
        End Set

        Get
            Return mAktualny
        End Get
    End Property

    Public Property PreVyber() As Boolean
        Set(ByVal Value As Boolean)
            mPreVyber = Value
        End Set

        Get
            Return mPreVyber
        End Get
    End Property

End Class
