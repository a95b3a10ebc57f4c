Option Strict On
Option Explicit On


Partial Public Class wpgExportN01

    '''<summary>
    '''Ovládací prvok form1.
    '''</summary>
    '''<remarks>
    '''Automaticky generované.
    '''Ak chcete tento ovládací prvok upraviť, presuňte deklaráciu ovládacieho prvku zo súboru Designer do súboru s kódom na pozadí.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Ovládací prvok divwait.
    '''</summary>
    '''<remarks>
    '''Automaticky generované.
    '''Ak chcete tento ovládací prvok upraviť, presuňte deklaráciu ovládacieho prvku zo súboru Designer do súboru s kódom na pozadí.
    '''</remarks>
    Protected WithEvents divwait As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
