Partial Public Class EmployeeAttendancePage

    '''<summary>
    '''cmdPrint control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdPrint As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''cmdExcel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmdExcel As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''PeriodCloseButton control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PeriodCloseButton As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''ltlVyhDoch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlVyhDoch As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''EmployeeLabel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents EmployeeLabel As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''EmployeeValue control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents EmployeeValue As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOsCisloL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOsCisloL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOsCislo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOsCislo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOrgL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOrgL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOrg control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOrg As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ltlSumar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlSumar As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''lblObdobieL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblObdobieL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblObdobie control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblObdobie As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFondL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFondL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFond control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFond As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblnadcasMinMesiacL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblnadcasMinMesiacL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblnadcasMinMesiac control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblnadcasMinMesiac As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOdpracL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOdpracL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblOdprac control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblOdprac As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNahradaL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNahradaL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNahrada control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNahrada As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNeodpracSoZapocL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNeodpracSoZapocL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNeodpracSoZapoc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNeodpracSoZapoc As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNeodpracSvL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNeodpracSvL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNeodpracSv control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNeodpracSv As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblRozdielL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblRozdielL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblRozdiel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblRozdiel As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNadcasL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNadcasL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNadcas control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNadcas As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNadcasAktMesiacL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNadcasAktMesiacL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNadcasAktMesiac control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNadcasAktMesiac As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblStavADL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblStavADL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblStavAD control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblStavAD As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblRozdielRokL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblRozdielRokL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblRozdielRok control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblRozdielRok As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblPreplNadcasRokL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPreplNadcasRokL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblPreplNadcasRok control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPreplNadcasRok As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTelepRokL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepRokL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTelepRok control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepRok As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTelepMesL control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepMesL As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTelepMes control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepMes As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''EvidenceLink control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents EvidenceLink As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''ltlDenPrehlad control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlDenPrehlad As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''divDP control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divDP As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''gridDennyPrehlad control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents gridDennyPrehlad As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''ltlSumPrerus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlSumPrerus As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''gridSumarPrerus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents gridSumarPrerus As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''ltlSumPrerusUzav control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlSumPrerusUzav As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''gridSumarPrerusUzav control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents gridSumarPrerusUzav As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''divTelepraca control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divTelepraca As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''ltlSumTelep control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlSumTelep As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''gridTelepraca control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents gridTelepraca As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''TeleworkYearPanel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TeleworkYearPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblTelepRok2L control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepRok2L As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTelepRok2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepRok2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''TeleworkInfoPanel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TeleworkInfoPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblTelepInfoM control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepInfoM As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTelepInfoR control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTelepInfoR As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ltlSumTyzd control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlSumTyzd As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''gridTyzdne control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents gridTyzdne As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''div4M control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents div4M As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''MainPanel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MainPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblPriemer4Ml control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPriemer4Ml As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblPriemer4M control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPriemer4M As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblMaxNacas4Ml control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMaxNacas4Ml As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblMaxNacas4M control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMaxNacas4M As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ltlPredchMesiace control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ltlPredchMesiace As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''gridNadcasNV control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents gridNadcasNV As Global.System.Web.UI.WebControls.GridView
End Class
