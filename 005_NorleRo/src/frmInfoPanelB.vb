Option Compare Text

''' <summary>
''' Information panel B (/INFOPANEL5, /INFOPANEL5E): the kiosk of frmInfoPanel showing frmDochZamIP5;
''' Init(typ, ModEnter) passes the Enter mode of /INFOPANEL5E on to it.
''' </summary>
Public Class frmInfoPanelB
    Inherits frmInfoPanel

    Public Overloads Function Init(ByVal Typ As Integer, ByVal ModEnter As Boolean) As Boolean
        mModEnter = ModEnter
        Return MyBase.Init(4)
    End Function

End Class
