<%@ Page Language="VB" MasterPageFile="~/CRM/CRMHome.master" AutoEventWireup="false" CodeFile="CRMBusinessHours.aspx.vb"
    Inherits="CRM_CRMBusinessHours" Title="" %>
<asp:Content ID="Content1" ContentPlaceHolderID="head" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
    <script type="text/javascript">
        // A row's edit image puts its key into hdnSlno and presses the hidden edit button.
        $(document).on('click', '.editbtn', function () {
            $('[id$=_hdnSlno]').val($(this).attr('data-slno'));
            $('[id$=_btnEditDisp]').click();
        });
        // The back image goes back to the previous page.
        $(document).on('click', '[id$=_imbtnback]', function () {
            history.back();
            return false;
        });
    </script>
    <asp:UpdateProgress ID="divLoadMessage" runat="server">
        <ProgressTemplate>
            <div class="divNormalMessage">
                Processing.. Please Wait...
            </div>
        </ProgressTemplate>
    </asp:UpdateProgress>
    <asp:UpdatePanel ID="UpdatePanel2" runat="server">
        <ContentTemplate>
            <div class=" LGShadow " style="margin-top: 20px; height: 525px; width: 100%;">
                <div id="divContent" runat="server">
                    <input type="hidden" id="hdnSlno" runat="server" value="0" />
                    <input type="button" id="btnEditDisp" runat="server" style="display: none;" />
                    <div id="infodiv" class="cssNoContent" runat="server" visible="false" style="margin-top: 59px;">
                        No Data Found !
                    </div>
                    <table style="width: 100%;">
                        <tr>
                            <td style="width: 97%;">
                                <div class="divFormcontainer">
                                    <asp:ImageButton CssClass="NewButton " ApplyStyleSheetSkin="true" ID="imbtnback" ImageUrl="~/CRM/img/MoveBack.png"
                                        runat="server" /></td>
                            <td style="width: 5%;">
                                <input type="button" id="btnadd" runat="server" value="+New" class=" NewButton " style="cursor: pointer;" />
                            </td>
                        </tr>
                    </table>
                    <div runat="server" id="CRMIssueDtls" style="height: 450px; overflow: auto;">
                        </div>
                        <div id="divBackground" runat="server" style="display: none; height: 680px; margin-top: -48%;"
                            class="BGDiv">
                        </div>
                        <div id="AddDiv" runat="server" class="LGShadow LGBorder EntryDiv" style="margin-left: 27%; width: 46%; height: 174px; min-height: 72%; overflow-y: auto; margin-top: -44%; display: none">
                            <table style="width: 98%">
                                <tbody>
                                    <tr>
                                        <td style="background-color: #EAEAEA;">
                                            <div id="divTitle" runat="server" class="crmtitle CRMColor">
                                                Business Hours
                                            </div>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td style="background-color: #EAEAEA; padding-left: 27px;">
                                            <span style="width: 14.5%;">Name</span>&nbsp; :
                                            <input type="text" id="txtName" style="width: 95%;" maxlength="50" class="NewText Mandatory"
                                                runat="server" />
                                        </td>
                                        <td style="">
                                            <input type="checkbox" id="chkActive" runat="server" />
                                            <label for="chkActive">Active</label>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td style="background-color: #EAEAEA; vertical-align: top; padding-left: 27px;">
                                            Description :
                                            <textarea id="txtDesc" style="width: 85%;" class="NewText" maxlength="250" runat="server"></textarea>
                                        </td>
                                        <td style="background-color: #EAEAEA; vertical-align: top;">
                                            <asp:RadioButtonList ID="rdblType" ApplyStyleSheetSkin="true"
                                                AutoPostBack="true" runat="server">
                                                <asp:ListItem Value="ALL">24 hrs x 7 days</asp:ListItem>
                                                <asp:ListItem Value="SLD">Select working days/hours</asp:ListItem>
                                            </asp:RadioButtonList>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td colspan="3">
                                            <div id="divSelDays" runat="server" style="width: 100%; margin-left: 13%;">
                                                <asp:Repeater ID="rptDays" Visible="true" runat="server">
                                                    <HeaderTemplate>
                                                        <table>
                                                    </HeaderTemplate>
                                                    <ItemTemplate>
                                                        <tr>
                                                            <td style="width: 5%">
                                                                <asp:CheckBox ApplyStyleSheetSkin="true" ID="chkCheckDay" runat="server" />
                                                            </td>
                                                            <td style="width: 10%;">
                                                                <%#Container.DataItem("Days")%>
                                                                <input type="hidden" id="hdnDays" runat="server" value='<%#Container.DataItem("BDC_DAY")%>' />
                                                            </td>
                                                            <td style="width: 10%; padding-left: 10px;">
                                                                <asp:DropDownList ID="ddlFromTime" runat="server" ApplyStyleSheetSkin="true" Style="width: 95%;" />
                                                            </td>
                                                            <td style="width: 10%; padding-left: 10px;">
                                                                <asp:DropDownList ApplyStyleSheetSkin="true" ID="ddlFromAM" runat="server" Style="width: 80%;">
                                                                    <asp:ListItem Text="AM" Value="AM" />
                                                                    <asp:ListItem Text="PM" Value="PM" />
                                                                </asp:DropDownList>
                                                            </td>
                                                            <td>To</td>
                                                            <td style="width: 10%; padding-left: 10px;">
                                                                <asp:DropDownList ID="ddlToTime" runat="server" ApplyStyleSheetSkin="true" Style="width: 95%;" />
                                                            </td>
                                                            <td style="width: 10%; padding-left: 10px;">
                                                                <asp:DropDownList ApplyStyleSheetSkin="true" ID="ddlToAM" runat="server" Style="width: 80%;">
                                                                    <asp:ListItem Text="AM" Value="AM" />
                                                                    <asp:ListItem Text="PM" Value="PM" />
                                                                </asp:DropDownList>
                                                            </td>
                                                            <td style="width: 10%; padding-left: 10px;">
                                                                <asp:Label ApplyStyleSheetSkin="true" ID="lblDuration" runat="server" />
                                                            </td>
                                                        </tr>
                                                    </ItemTemplate>
                                                    <FooterTemplate>
                                                        </table>
                                                    </FooterTemplate>
                                                </asp:Repeater>
                                            </div>
                                        </td>
                                    </tr>
                                    <tr>
                                        <td colspan="3" style="text-align: center; background-color: #EAEAEA;">
                                            <asp:Button CssClass="NewButton" ApplyStyleSheetSkin="true" ID="btnSave" Style="margin-right: 5px; width: 60px;" runat="server" Text=" Save " ToolTip="Save" />
                                            <asp:Button CssClass="NewButton" ApplyStyleSheetSkin="true" ID="btClose" Style="margin-right: 16%; width: 60px; cursor: pointer;" runat="server" Text="Close" ToolTip="Close" />
                                        </td>
                                    </tr>
                                </table>
                            </div>
                        </div>
                    </div>
            </div>
        </ContentTemplate>
        <Triggers>
            <asp:AsyncPostBackTrigger ControlID="btnEditDisp" EventName="ServerClick" />
            <asp:AsyncPostBackTrigger ControlID="btnSave" EventName="Click" />
        </Triggers>
    </asp:UpdatePanel>
</asp:Content>
