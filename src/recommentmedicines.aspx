<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="recommentmedicines.aspx.vb" Inherits="RecommentMedicines" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Doctor Recommend Medicine</title>
    <script type="text/javascript">
        function whenReady(f) {
            if (document.readyState == 'loading') document.addEventListener('DOMContentLoaded', f); else f();
        }
        function ShowError(kind, message) {
            whenReady(function () { document.getElementById('msgBox').textContent = kind + ': ' + message; });
        }
        function setPageNation(page) {
            whenReady(function () {
                var rows = document.querySelectorAll('#rptList tbody tr'), size = 10, links = '';
                page = page || 1;
                for (var i = 0; i < rows.length; i++) rows[i].style.display = Math.ceil((i + 1) / size) == page ? '' : 'none';
                for (var p = 1; p <= Math.ceil(rows.length / size); p++)
                    links += p == page ? ' ' + p : ' <a href="javascript:setPageNation(' + p + ')">' + p + '</a>';
                document.getElementById('pager').innerHTML = rows.length > size ? 'Page:' + links : '';
            });
        }
        function pageHeight() {
            whenReady(function () {
                var list = document.getElementById('DivGRN');
                if (list) list.style.maxHeight = Math.max(100, window.innerHeight - list.getBoundingClientRect().top - 60) + 'px';
            });
        }
        function lookDoctor(box) {
            var text = box.value;
            PageMethods.LoadAjax({ Type: 'Doctor', sFilter: text, HoCode: '<%= Session["HoCode"] %>', CtrlId: box.id },
                function (html) { if (box.value == text) document.getElementById(box.id + 'List').innerHTML = html; });
        }
        function InsertDoctor(name, code, ctrlId) {
            var hidden = ctrlId == 'txtDocname' ? ['hiddocname', 'hiddoCode'] : ['hdnViewDocName', 'hdnViewDoCode'];
            document.getElementById(ctrlId).value = document.getElementById(hidden[0]).value = name;
            document.getElementById(hidden[1]).value = code;
            document.getElementById(ctrlId + 'List').innerHTML = '';
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" EnablePageMethods="true" />
        <asp:UpdateProgress ID="divLoadMessage" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
            <ProgressTemplate>Loading...</ProgressTemplate>
        </asp:UpdateProgress>
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <h3 id="msg_head" runat="server"></h3>
                <p id="msgBox" style="color: red"></p>
                <div id="divsearch" runat="server">
                    From <input type="text" id="txtFrmDate" runat="server" size="10" />
                    To <input type="text" id="txtToDate" runat="server" size="10" />
                    Doctor <input type="text" id="txtDocname" runat="server" autocomplete="off" onkeyup="lookDoctor(this)" />
                    <input type="hidden" id="hiddocname" runat="server" />
                    <input type="hidden" id="hiddoCode" runat="server" />
                    <input type="button" id="SearchBtn" runat="server" value="Search" />
                    <div id="txtDocnameList"></div>
                </div>
                <table>
                    <tr id="divViewonly" runat="server">
                        <td>Added <input type="text" id="txtAddDate" runat="server" readonly="readonly" /></td>
                        <td>User <input type="text" id="txtUser" runat="server" readonly="readonly" /></td>
                        <td>Outlet <input type="text" id="txtOutlet" runat="server" readonly="readonly" /></td>
                    </tr>
                    <tr>
                        <td>Medicine <input type="text" id="txtMedicine" runat="server" /></td>
                        <td>Generic <input type="text" id="txtGeneric" runat="server" /></td>
                        <td>Doctor <input type="text" id="txtViewDoctor" runat="server" autocomplete="off" onkeyup="lookDoctor(this)" />
                            <input type="hidden" id="hdnViewDocName" runat="server" />
                            <input type="hidden" id="hdnViewDoCode" runat="server" />
                            <div id="txtViewDoctorList"></div>
                        </td>
                    </tr>
                    <tr>
                        <td>Qty <input type="text" id="txtQty" runat="server" /></td>
                        <td><asp:CheckBox ID="chkStatus" runat="server" Text="Active" /></td>
                        <td>
                            <input type="button" id="btSave" runat="server" value="Save" />
                            <input type="button" id="btnCancel" runat="server" value="Cancel" />
                        </td>
                    </tr>
                </table>
                <input type="hidden" id="hdnMode" runat="server" />
                <input type="hidden" id="hdndocslno" runat="server" />
                <input type="hidden" id="hdnAdd" runat="server" />
                <input type="hidden" id="hdnEnable" runat="server" />
                <input type="hidden" id="hdnpath" runat="server" />
                <input type="hidden" id="hdnAddRight" runat="server" />
                <div id="DivGRN" runat="server" style="overflow: auto">
                    <asp:Repeater ID="rptGRNWiseSearch" runat="server">
                        <HeaderTemplate>
                            <table id="rptList" border="1">
                                <thead><tr><th>Added</th><th>User</th><th>Outlet</th><th>Doctor</th><th>Medicine</th><th>Generic</th><th>Qty</th><th>Status</th><th></th></tr></thead>
                                <tbody>
                        </HeaderTemplate>
                        <ItemTemplate>
                            <tr>
                                <td><%# Eval("DOD_ADDEDDT") %></td>
                                <td><%# Server.HtmlEncode(TrimString(Eval("USERNAME"), 20)) %></td>
                                <td><%# Server.HtmlEncode(TrimString(Eval("OUTLETNAME"), 20)) %></td>
                                <td><%# Server.HtmlEncode(TrimString(Eval("DOC_NAME"), 25)) %></td>
                                <td><%# Server.HtmlEncode(TrimString(Eval("Medicine"), 30)) %></td>
                                <td><%# Server.HtmlEncode(TrimString(Eval("Generic"), 30)) %></td>
                                <td><%# Eval("Qty", "{0:F" + QtyDecimal + "}") %></td>
                                <td><%# Eval("Status") %></td>
                                <td><asp:LinkButton ID="lnkEdit" runat="server" CommandName="EditItem" CommandArgument='<%# Eval("DOD_SLNO") %>' Text="Edit" /></td>
                            </tr>
                        </ItemTemplate>
                        <FooterTemplate></tbody></table></FooterTemplate>
                    </asp:Repeater>
                </div>
                <div id="pager"></div>
                <input type="button" id="viewList" runat="server" value="View list" />
                <input type="button" id="BackButton" runat="server" value="Add" />
                <input type="button" id="btnPrint" runat="server" value="Print" onclick="window.print()" />
                <input type="button" id="btnClose" runat="server" value="Close" onclick="window.close()" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </form>
</body>
</html>
