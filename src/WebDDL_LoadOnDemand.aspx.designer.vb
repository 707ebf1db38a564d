Option Strict On
Option Explicit On


Partial Public Class WebDDL_LoadOnDemand

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''wcType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents wcType As Global.Infragistics.Web.UI.ListControls.WebDropDown

    '''<summary>
    '''HD_SearchType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HD_SearchType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''HD_Entity_ID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HD_Entity_ID As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''HD_Entity_Name control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HD_Entity_Name As Global.System.Web.UI.HtmlControls.HtmlInputHidden
End Class
