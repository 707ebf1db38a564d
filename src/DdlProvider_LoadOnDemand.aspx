<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="DdlProvider_LoadOnDemand.aspx.vb" Inherits="Ddl_LoadOnDemand.DdlProvider_LoadOnDemand" %>
<%@ Register Assembly="ControlSuite" Namespace="Infragistics.Web.UI.GridControls" TagPrefix="ig" %>
<!DOCTYPE html>
<html>
<head><title>Third parties</title></head>
<body>
<form id="form1" runat="server">
<asp:ScriptManager ID="ScriptManager1" runat="server" />
<asp:UpdatePanel ID="UpdatePanel1" runat="server">
<ContentTemplate>
<ig:WebDataGrid ID="WDG_ThirdParty" runat="server" />
<ig:DropDownProvider ID="DDL_Ledger_Type_Lkup_ID_DropDownProvider" runat="server" />
<ig:DropDownProvider ID="DDL_LAST_NAME_DropDownProvider" runat="server">
<EditorControl OnItemsRequested="DDL_LAST_NAME_DropDownProvider_ItemsRequested" OnPreRender="DDL_LAST_NAME_DropDownProvider_LoadOnDemand" />
</ig:DropDownProvider>
<div id="DIV_Paging_ThirdParty" runat="server"></div>
<input type="hidden" id="HD_LedgerType" runat="server" />
<input type="hidden" id="HD_SearchName" runat="server" />
<asp:Button ID="BT_Add_Third" runat="server" Text="Add" />
<asp:Button ID="BT_Delete_Third" runat="server" Text="Delete" />
<input type="button" id="BT_GoTo" runat="server" value="Go to" />
<asp:Label ID="LBL_Msg" runat="server" />
<asp:Button ID="BT_Submit" runat="server" Text="Submit" />
</ContentTemplate>
</asp:UpdatePanel>
</form>
</body>
</html>
