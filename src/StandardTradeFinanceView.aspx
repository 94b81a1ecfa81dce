<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/HelpDesk.master"
    CodeBehind="StandardTradeFinanceView.aspx.vb" Inherits="StandardTradeFinanceView"
    Title="Untitled Page" theme="bank_theme1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="CPH_HelpDesk" runat="server" >
    <table>
        <tr>
            <td align="left" valign="middle">
                <table cellspacing="0" cellpadding="0" width="100%">
                    <tr>
                        <td align="right">
                            <h2>
                                Standard Trade Finance</h2>
                            <table cellspacing="0" cellpadding="0" width="100%">
                                <tr>
                                    <td valign="top" width="100%">
                                    </td>
                                    <td valign="top">
                                        <fieldset>
                                            <table cellpadding="0" cellspacing="0">
                                                <tr>
                                                    <td style="padding-top: 5px;">
                                                        System Id:
                                                    </td>
                                                    <td style="padding-left: 200px;">
                                                        <asp:TextBox ID="uxSystemID" CssClass="input" Width="128" runat="server" onKeyPress="return MaskNumeric(event);"></asp:TextBox>
                                                    </td>
                                                    <td style="padding-top: 5px; padding-left: 60px;" >
                                                        Product:
                                                    </td>
                                                    <td style="padding-left: 29px;">
                                                        <asp:DropDownList ID="uxProduct" CssClass="input" Width="131px" runat="server">
                                                        <asp:ListItem Text="--Select--" Value="0"></asp:ListItem>
                                                        <asp:ListItem Text="Letter Of Credit" Value="LC"></asp:ListItem>
                                                        <asp:ListItem Text="Shipping Guarantee" Value="SG"></asp:ListItem>
                                                        <asp:ListItem Text="Bank Guarantee" Value="BG"></asp:ListItem>
                                                        <asp:ListItem Text="Export Letter Of Credit" Value="EL"></asp:ListItem>
                                                        </asp:DropDownList>
                                                    </td>
                                                    <td style="padding-top: 5px; padding-left: 60px;">
                                                        From:
                                                    </td>
                                                    <td>
                                                        <asp:TextBox ID="uxFromDate" CssClass="input" runat="server"></asp:TextBox>
                                                    </td>
                                                    <td>
                                                        To:
                                                    </td>
                                                    <td>
                                                        <asp:TextBox ID="uxToDate" CssClass="input" runat="server"></asp:TextBox>
                                                    </td>
                                                    <td style="padding-left: 10px;">
                                                        <asp:Button ID="uxSearch" class="submit" runat="server" Text="Search" />
                                                        <asp:Button ID="uxClear" class="submit" runat="server" Text="Clear" />
                                                    </td>
                                                </tr>
                                            </table>
                                        </fieldset>
                                        <asp:GridView runat="server" ID="uxStdTradeGrid" SkinID="GridView" AllowPaging="true" Width="656px"
                                            AutoGenerateColumns="false" Style="margin-left: 2px;">
                                            <Columns>
                                                <asp:TemplateField HeaderText="System Id" HeaderStyle-CssClass="grid-1" HeaderStyle-HorizontalAlign="Left">
                                                    <ItemTemplate>
                                                        <a href='#'>
                                                            <asp:Label runat="server" ID="uxSystemIdLink" CssClass="lc_link" Text='<%# Bind("SYSTEMId") %>'></asp:Label>
                                                        </a>
                                                    </ItemTemplate>
                                                </asp:TemplateField>
                                                <asp:BoundField DataField="productType" HeaderText="Product Type" HeaderStyle-CssClass="grid-1" 
                                                    HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left" />
                                                <asp:BoundField DataField="calendarDate" HeaderText="Calendar Date" HeaderStyle-CssClass="grid-1"
                                                    HeaderStyle-HorizontalAlign="Left" DataFormatString="{0:dd MMM yyyy}" HtmlEncode="false"
                                                    ItemStyle-HorizontalAlign="Left" />
                                                <asp:BoundField DataField="title" HeaderText="Title" HeaderStyle-CssClass="grid-1"
                                                    HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left" />
                                                <asp:BoundField DataField="userName" HeaderText="User Name" HeaderStyle-CssClass="grid-1"
                                                    HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left" />
                                            </Columns>
                                        </asp:GridView>
                                    </td>
                                </tr>
                            </table>
                        </td>
                    </tr>
                </table>
            </td>
        </tr>
        <tr>
            <td>
                <!-- Active Menu  -->
                <!-- End of toolbar -->
            </td>
            <td>
           
            </td>
        </tr>
    </table>
</asp:Content>
