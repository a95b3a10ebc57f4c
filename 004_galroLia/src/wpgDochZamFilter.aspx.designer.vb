Option Strict On
Option Explicit On


Partial Public Class wpgDochZamFilter

    '''<summary>
    '''Control ltlSpracDoch.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlSpracDoch As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''Control lblInfo.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblInfo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Control lblInfoText.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblInfoText As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control UpdatePanel1.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Control lblObdobieOd.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblObdobieOd As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control txtDatumOd.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDatumOd As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control txtDatumOd_CalendarExtender.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDatumOd_CalendarExtender As Global.AjaxControlToolkit.CalendarExtender

    '''<summary>
    '''Control lblObdobieDo.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblObdobieDo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control txtDatumDo.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDatumDo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control txtDatumDo_CalendarExtender.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtDatumDo_CalendarExtender As Global.AjaxControlToolkit.CalendarExtender

    '''<summary>
    '''Control cmdPredMes.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdPredMes As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Control cmdDoVcera.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdDoVcera As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Control cmdAktPoDnesok.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdAktPoDnesok As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Control cmdAktMes.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdAktMes As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Control cmdNaslMes.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdNaslMes As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Control pnlVed.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlVed As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Control opPrihlasZam.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents opPrihlasZam As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''Control lblPrihlasZam.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPrihlasZam As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control opPodriadZam.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents opPodriadZam As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''Control lblPodriadZam.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPodriadZam As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control cmdOK.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdOK As Global.System.Web.UI.WebControls.Button
End Class
