Option Strict On
Option Explicit On


Partial Public Class DdlProvider_LoadOnDemand

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''WDG_ThirdParty control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents WDG_ThirdParty As Global.Infragistics.Web.UI.GridControls.WebDataGrid

    '''<summary>
    '''DDL_Ledger_Type_Lkup_ID_DropDownProvider control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDL_Ledger_Type_Lkup_ID_DropDownProvider As Global.Infragistics.Web.UI.GridControls.DropDownProvider

    '''<summary>
    '''DDL_LAST_NAME_DropDownProvider control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DDL_LAST_NAME_DropDownProvider As Global.Infragistics.Web.UI.GridControls.DropDownProvider

    '''<summary>
    '''DIV_Paging_ThirdParty control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DIV_Paging_ThirdParty As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HD_LedgerType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HD_LedgerType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''HD_SearchName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HD_SearchName As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''BT_Add_Third control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BT_Add_Third As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''BT_Delete_Third control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BT_Delete_Third As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''BT_GoTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BT_GoTo As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''LBL_Msg control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LBL_Msg As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''BT_Submit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BT_Submit As Global.System.Web.UI.WebControls.Button
End Class
