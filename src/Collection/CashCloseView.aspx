<%@ Page Language="VB" AutoEventWireup="false" CodeFile="CashCloseView.aspx.vb" Inherits="Indent_CashCloseViewNew" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <meta content="" charset="utf-8" />
    <title>Cash Close</title>
    <link href="Css/CollectionStyle.css" rel="stylesheet" type="text/css" />
    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <script type="text/javascript" src="../js/Collection/CashCloseView.js?v=<%: Request("Module")%>"></script>
    <style type="text/css">
        .AlternatingRowColor, .RowStyleColor, .pgr td
        {
            height:35px;
        }
    </style>
    
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <div id="divMainPage">
        <div class="mdl_right_hading" style="display: none; width: 96%;">
            <h1 style="margin-top: 0px;">
                Details</h1>
        </div>
        <asp:UpdatePanel ID="updPanel1" runat="server">
            <ContentTemplate>
                 <div id="SummaryDiv" style="padding:0px;  width:100%; margin-top:2px; overflow:hidden; box-sizing:border-box; "> 
                <table style="width: 100%; color:black;">
              
                    <tr id="trCriteria" runat="server">
                       <td>
                       <td style="text-align:right; font-weight: normal;">
                          User Name:
                       </td>
                       <td>
                        <input id="txtUserName" runat="server" placeholder="User Name" type="text" maxlength="10" style="width:95%;" />
                                <input id="hidUserName" runat="server" type="hidden" />
                       </td>
                       <td>
                        From Date 
                       </td>
                       <td>
                       <input type="text" id="txtStartDate" runat="server" onclick="javascript: NewCal('txtStartDate', 'ddmmyyyy')"
                                    placeholder="Start Date" style="width:90%;" />
                                <input type="hidden" id="hdnStartDate" runat="server" />
                       </td>
                       <td>
                        To Date
                       </td>
                       <td>
                       <input type="text" id="txtEndDate" runat="server" onclick="javascript: NewCal('txtEndDate', 'ddmmyyyy')"
                                    placeholder="End Date" style="width:90%;" />
                                <input type="hidden" id="hdnEndDate" runat="server" />
                       </td>
                       <td style="text-align:right;">
                         <input type="submit" name="btnView" value="Search [Alt+R]" id="btnView" runat="server"
                                    class="NewButton" accesskey="R" style="width: 100px;height:30px;margin-top:0px;" autocomplete="off" />
                       </td>
                       <td>
                        <button type="submit" id="btnClear" runat="server" accesskey="C" title="Click to Clear"
                                    class="NewButton" style="width: 100px;height:30px;margin-top:0px;">
                                        Clear [Alt+C]</button>
                       </td>
                       <td>
                        <input type="submit" name="btnClose" value="Close" id="btnClose" runat="server" class="NewButton"
                                    style="width: 70px; display: none" autocomplete="off" />
                       </td>
                       </tr>
                       </table>
                          
                        </td>
                    </tr>
                
                    <tr>
                        <td>
                            <div>
                                <div id="divView" runat="server" visible="true" class="LGBorder" style="overflow: auto;">
                                    <input id="hidSelectedSlNo" runat="server" type="hidden" />
                                    <input type="hidden" id="hdnRights" runat="server" />
                                    <asp:UpdatePanel ID="UpdatePanel2" runat="server">
                                        <ContentTemplate>
                                            <div id="divItemSelection" runat="server" class="LGBorder" style="margin-top: 0px; overflow: auto;
                                                height: 392px; width: 100%; border:none; padding-top: 0%;">
                                                <asp:Repeater ID="rptCollection" runat="server">
                                                    <HeaderTemplate>
                                                        <body>
                                                    </HeaderTemplate>
                                                    <ItemTemplate>
                                                        <body>
                                                            <tr>
                                                                <td style="width: 2%;" title='<%#Container.ItemIndex+1%>'>
                                                                    <%#Container.ItemIndex+1%>
                                                                </td>
                                                                <td style="width: 15%;" title='<%#Container.DataItem("CMD_STARTDATE")%>'>
                                                                    <%#Container.DataItem("CMD_STARTDATE")%>
                                                                </td>
                                                                <td style="width: 15%;" title='<%#Container.DataItem("CMD_DATE")%>'>
                                                                    <%#Container.DataItem("CMD_DATE")%>
                                                                </td>
                                                                <td style="width: 15%;" title='<%#Container.DataItem("us_name")%>'>
                                                                    <%#Container.DataItem("us_name")%>
                                                                </td>
                                                                <td style="width: 15%; text-align: right; font-size: 13px;" title='<%#Container.DataItem("TOTALAMT")%>'>
                                                                    <%#Eval("TOTALAMT", "{0:f}")%>
                                                                </td>
                                                                <td style="width: 1%;">
                                                                    <asp:ImageButton CssClass="NewButton hide" ID="ImageButton1" runat="server" ToolTip="View Item"
                                                                            CommandName="ViewRow" CommandArgument='<%#Container.DataItem("CMC_SLNO")%>' ImageUrl="../Img/view.png" 
                                                                            Style="padding: 2px" />
                                                                </td>
                                                                <td style="width: 1%;" id="tdId" runat="server">
                                                                    <asp:ImageButton CssClass="NewButton hide" ID="DietListingimgEdit" runat="server"
                                                                                                ToolTip="Edit Item" CommandName="EditRow" CommandArgument='<%#Container.DataItem("CMC_SLNO")%>'
                                                                                                ImageUrl="../Img/Edit.png" CausesValidation="false" Style="padding: 2px" />
                                                                </td>
                                                            </tr>
                                                        </body>
                                                    </ItemTemplate>
                                                </asp:Repeater>
                                            </div>
                                        </ContentTemplate>
                                    </asp:UpdatePanel>
                                    <input type="hidden" id="hdnDecimal" runat="server" />
                                    <label id="StatusMessage" runat="server" align="center" style="font-family: Verdana;
                                        font-size: 10pt; font-weight: bold; color: Red; margin-left: 45%;">
                                    </label>
                                </div>
                            </div>
                        </td>
                    </tr>
                    <tr id="tr1" runat="server">
                        <td>
                            <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                                <ContentTemplate>
                                    <div id="div22" runat="server" class="LGBorder" style="margin-top: 0px; overflow: auto;
                                        height: 65%; width: 100%; border:none; padding-top: 0%;">
                                        <asp:GridView ID="grdDenominations" runat="server" ShowHeaderWhenEmpty="true"
                                            EmptyDataText="No Denomination Found!" EmptyDataRowStyle-HorizontalAlign="Center"
                                            AutoGenerateColumns="false" CssClass="CommonTable dataTable" BorderStyle="None"
                                            CellSpacing="0" CellPadding="0" GridLines="None" Width="100%">
                                            <RowStyle Height="35px" />
                                            <AlternatingRowStyle Height="35px" />
                                            <HeaderStyle Height="35px" />
                                            <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                                PreviousPageText="Prev." LastPageText="Last" />
                                            <PagerStyle CssClass="pgr" />
                                            <Columns>
                                                <asp:TemplateField HeaderText="Denomination" ItemStyle-HorizontalAlign="Left" HeaderStyle-HorizontalAlign="Left" 
                                                    HeaderStyle-Width="30%">
                                                    <ItemTemplate>
                                                        <asp:Label ID="lblDenomination" runat="server" Text='<%#Container.DataItem("CDC_DESC")%>'
                                                            Style="padding-left: 10px; font-weight: bold; font-size: 14px !important;"></asp:Label>
                                                        <input type="hidden" id="hdnDemnType" runat="server" value='<%#Container.DataItem("CDC_DENOTYPE")%>' />
                                                        <input type="hidden" id="hdnDemnValue" runat="server" value='<%#Container.DataItem("CDN_DENOMINATION")%>' />
                                                        <input type="hidden" id="hdnDemnSerial" runat="server" value='<%#Container.DataItem("CDN_SLNO")%>' />
                                                    </ItemTemplate>
                                                </asp:TemplateField>
                                                <asp:TemplateField HeaderText="No of Currencies" ItemStyle-HorizontalAlign="Right"
                                                    HeaderStyle-HorizontalAlign="Right" HeaderStyle-CssClass="RightAlign" HeaderStyle-Width="15%">
                                                    <ItemTemplate>
                                                        <input type="text" id="txtNoOfCurrency" runat="server" style="text-align: Right;"
                                                            class="catchVals" maxlength="6" onkeypress="return NumbersOnly(event);" Disabled='<%#IIf(Container.DataItem("CDC_DENOTYPE")="P", true, false)%>'
                                                            value='<%#Container.DataItem("NCURRENCY")%>' />
                                                    </ItemTemplate>
                                                </asp:TemplateField>
                                                <asp:TemplateField HeaderText="No of Coins" ItemStyle-HorizontalAlign="Right" HeaderStyle-HorizontalAlign="Right"
                                                    HeaderStyle-CssClass="RightAlign" HeaderStyle-Width="15%">
                                                    <ItemTemplate>
                                                        <input type="text" id="txtNoOfCoin" runat="server" style="text-align: Right;"
                                                            maxlength="6" class="catchVals2" onkeypress="return NumbersOnly(event);" Disabled='<%#IIf(Container.DataItem("CDC_DENOTYPE")="C", true, false)%>'
                                                            value='<%#Container.DataItem("NCOIN")%>' />
                                                    </ItemTemplate>
                                                </asp:TemplateField>
                                                <asp:TemplateField HeaderText="Amount" ItemStyle-HorizontalAlign="Right" HeaderStyle-HorizontalAlign="Right"
                                                    HeaderStyle-CssClass="RightAlign" HeaderStyle-Width="20%">
                                                    <ItemTemplate>
                                                        <asp:Label ID="lblAmount" runat="server" Text='<%#IIf(Container.DataItem("CDN_TOTALAMOUNT") > 0, Format(Container.DataItem("CDN_TOTALAMOUNT"), "0.00"), "")%>'
                                                            Style="text-align: right; padding-left: 10px; font-weight: bold;
                                                            font-size: 14px !important;"></asp:Label>
                                                        <input type="hidden" id="hdnValue" runat="server" value='<%#IIf(Container.DataItem("CDN_TOTALAMOUNT") > 0, Format(Container.DataItem("CDN_TOTALAMOUNT"), "0.00"), "")%>' />
                                                    </ItemTemplate>
                                                </asp:TemplateField>
                                            </Columns>
                                        </asp:GridView>
                                    </div>
                                    <div>
                                    </div>
                                </ContentTemplate>
                            </asp:UpdatePanel>
                            <input type="hidden" id="Hidden3" runat="server" />
                            <input type="hidden" id="hdnCmcSlno" runat="server" />
                            <input type="hidden" id="hdnViewS" runat="server" />
                            <input type="hidden" id="hdnAUsCode" runat="server" />
                            <input type="hidden" id="hdnPrintSerial" runat="server" />
                            <label id="Label1" align="center" runat="server" style="font-family: Verdana; font-size: 10pt;
                                font-weight: bold; color: Red; margin-left: 45%;">
                            </label>
                        </td>
                    </tr>
                    <tr id="tr2" runat="server">
                        <td>
                            <asp:Label ID="lblTotalAmount" runat="server" Style="font-size: 21px; padding-left: 83%;"></asp:Label>
                        </td>
                    </tr>
                    <tr id="tr3" runat="server">
                        <td style="text-align: center;">
                            <div>
                                <asp:Button ID="btSave" runat="server" Text="Save[Alt+S]"
                                    AccessKey="s" CssClass="NewButton" UseSubmitBehavior="false" Style="width: 100px;height:30px;" />
                                <asp:Button ID="btback" runat="server" Text="Back" CssClass="NewButton"
                                    Style="width: 100px;height:30px;" />
                                <asp:Button ID="btnPrint" runat="server" Text="Print[Alt+P]"
                                    CssClass="NewButton" AccessKey="p" Style="width: 100px;height:30px;" />
                            </div>
                        </td>
                    </tr>
                </table>
                     </div>
            </ContentTemplate>
        </asp:UpdatePanel>
    </div>
    </form>
</body>
</html>
