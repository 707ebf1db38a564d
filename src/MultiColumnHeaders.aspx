<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="MultiColumnHeaders.aspx.vb" Inherits="Ddl_LoadOnDemand.MultiColumnHeaders" %>
<%@ Register Assembly="ControlSuite" Namespace="Infragistics.Web.UI.GridControls" TagPrefix="ig" %>
<!DOCTYPE html>
<html>
<head><title>Third parties</title></head>
<body>
<form id="form1" runat="server">
<asp:ScriptManager ID="ScriptManager1" runat="server" />
<asp:UpdatePanel ID="UpdatePanel1" runat="server">
<ContentTemplate>
<ig:WebDataGrid ID="WDG_ThirdParty_Multi_Column" runat="server" />
<ig:DropDownProvider ID="DropDownProvider1" runat="server" />
<ig:DropDownProvider ID="DropDownProvider2" runat="server" />
<div id="DIV1" runat="server"></div>
<input type="hidden" id="Hidden1" runat="server" />
<input type="hidden" id="Hidden2" runat="server" />
<asp:Button ID="Button1" runat="server" Text="Add" />
<asp:Button ID="Button2" runat="server" Text="Delete" />
<input type="button" id="Button3" runat="server" value="Go to" />
<asp:Label ID="LBL_Msg" runat="server" />
<asp:Button ID="BT_Submit" runat="server" Text="Submit" />
<img id="img1" runat="server" alt="" />
</ContentTemplate>
</asp:UpdatePanel>
</form>
</body>
</html>
