Option Strict On
Option Explicit On


Partial Public Class wpgExport

    '''<summary>
    '''Ovládací prvok divwait.
    '''</summary>
    '''<remarks>
    '''Automaticky generované.
    '''Ak chcete tento ovládací prvok upraviť, presuňte deklaráciu ovládacieho prvku zo súboru Designer do súboru s kódom na pozadí.
    '''</remarks>
    Protected WithEvents divwait As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
