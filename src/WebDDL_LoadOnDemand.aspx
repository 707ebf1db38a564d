<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="WebDDL_LoadOnDemand.aspx.vb" Inherits="Ddl_LoadOnDemand.WebDDL_LoadOnDemand" %>
<%@ Register Assembly="ControlSuite" Namespace="Infragistics.Web.UI.ListControls" TagPrefix="ig" %>
<!DOCTYPE html>
<html>
<head><title>Companies</title></head>
<body>
<form id="form1" runat="server">
<ig:WebDropDown ID="wcType" runat="server" />
<input type="hidden" id="HD_SearchType" runat="server" />
<input type="hidden" id="HD_Entity_ID" runat="server" />
<input type="hidden" id="HD_Entity_Name" runat="server" />
</form>
</body>
</html>
