Option Strict Off
Option Explicit On 

Imports CalriTro.FGlobals
Imports CalriTro
Imports ControlLib
Imports NorleRo.FGlobalsFrm

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Deklaracie a properties"

#End Region

End Class
