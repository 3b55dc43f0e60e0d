<%@ Page AutoEventWireup="false" Inherits="Reports_Report_ProductDetailInFlexible" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Sale by Product Report</title>
    <meta charset="utf-8" />
    <link href="../StyleSheet/admin.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript">
        function selectAllShop(box) {
            var shops = document.getElementById("chklShopInfo").getElementsByTagName("input");
            for (var i = 0; i < shops.length; i++) shops[i].checked = box.checked;
        }
    </script>
</head>
<body>
<form id="form1" runat="server">
<div id="errorMsg" runat="server" class="errorText"></div>
<div id="showPage" runat="server">
    <h2><asp:Label ID="lblHeader" runat="server" /></h2>
    <table id="tbCondition" runat="server" class="condition">
        <tr>
            <td id="tdMasterShop" runat="server" valign="top">Master Shop</td>
            <td valign="top"><div id="ShowMasterShop" runat="server"><asp:Panel ID="pnlMasterShop" runat="server">
                <asp:CheckBoxList ID="chklMasterShop" runat="server" AutoPostBack="true" RepeatDirection="Horizontal" />
            </asp:Panel></div></td>
        </tr>
        <tr>
            <td id="tdShopInfo" runat="server" valign="top">Shop</td>
            <td id="ShowShopInfoList" runat="server" valign="top">
                <asp:CheckBox ID="chkSelectAllShop" runat="server" Text="Select All" onclick="selectAllShop(this)" />
                <asp:Panel ID="pnlShop" runat="server"><asp:CheckBoxList ID="chklShopInfo" runat="server" RepeatColumns="4" /></asp:Panel>
            </td>
        </tr>
        <tr>
            <td id="tdShopInCombo" runat="server">Shop</td>
            <td id="ShowShopInfoCombo" runat="server"><asp:DropDownList ID="cboShopInfo" runat="server" /></td>
        </tr>
        <tr>
            <td valign="top">Date</td>
            <td>
                <asp:RadioButton ID="optDaily" runat="server" GroupName="ReportDate" Text="Daily" Checked="true" />
                <asp:DropDownList ID="cboDailDay" runat="server" /><asp:DropDownList ID="cboDailyMonth" runat="server" /><asp:DropDownList ID="cboDailyYear" runat="server" /><br />
                <asp:RadioButton ID="optMonthly" runat="server" GroupName="ReportDate" Text="Monthly" />
                <asp:DropDownList ID="cboMonthlyMonth" runat="server" /><asp:DropDownList ID="cboMonthlyYear" runat="server" /><br />
                <asp:RadioButton ID="optYearLy" runat="server" GroupName="ReportDate" Text="Yearly" />
                <asp:DropDownList ID="cboYearlyYear" runat="server" /><br />
                <asp:RadioButton ID="optDateRange" runat="server" GroupName="ReportDate" Text="Date range" />
                <asp:DropDownList ID="cboRangeStartDay" runat="server" /><asp:DropDownList ID="cboRangeStartMonth" runat="server" /><asp:DropDownList ID="cboRangeStartYear" runat="server" />
                -
                <asp:DropDownList ID="cboRangeEndDay" runat="server" /><asp:DropDownList ID="cboRangeEndMonth" runat="server" /><asp:DropDownList ID="cboRangeEndYear" runat="server" />
            </td>
        </tr>
        <tr>
            <td></td>
            <td><asp:Button ID="cmdDisplayReport" runat="server" /></td>
        </tr>
    </table>
    <div id="HeaderResult" runat="server" class="reportHeader"></div>
    <div id="CreateReportDate" runat="server" class="reportDate"></div>
    <asp:LinkButton ID="cmdExportData" runat="server" />
    <div id="ResultHeaderData" runat="server"></div>
    <div id="ResultData" runat="server"></div>
</div>
</form>
</body>
</html>
