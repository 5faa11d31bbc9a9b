<%@ Page Language="VB" AutoEventWireup="false" CodeFile="CashClose.aspx.vb" Inherits="Collection_CashClose" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <meta charset="utf-8" />
    <title>Cash Close</title>
    <link href="Css/CollectionStyle.css" rel="stylesheet" type="text/css" />
    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
    <div id="div_userMsg" style="display: none">
        <div class="Clear">
        </div>
        <div id="MsgToUserText">
        </div>
    </div>
  
     
    
            <asp:UpdatePanel ID="updPanel1" runat="server">
                <ContentTemplate>
                    <div id="SummaryDiv" >
                  
                        <div id="div1"  style ="width :100%;box-sizing:border-box;">
                                <asp:Label ID="lblStartDate" CssClass="DocSelTitle" Style="display: inline-block;
                                    font-size: 12px; width: 100%;margin-left:0px; margin-top:0px;box-sizing:border-box;
                                    text-align: left; background-color:rgb(221,221,221); color:black; margin-bottom: 5px;" 
                                    runat="server"></asp:Label>
                                <asp:Label ID="txtShiftDate" CssClass="DocSelTitle" 
                                    Style="display: inline-block;margin-top:-2px;
                                    font-size: 12px; width: auto; border-radius: 15px; -webkit-border-radius: 15px;
                                    text-align: right; margin-bottom: 5px; margin-left: 0px;" runat="server"></asp:Label>
                                <br />
                                <span id="spnStartDate" visible="false" style="margin-left:2px; color:black;" runat="server">Start Date :
                                    <input type="text" id="txtStartDate" runat="server" style="width: 100px;" />
                                    <input type="hidden" id="hdnStartDate" runat="server" />
                                </span>
                              </div>
                         
                                <div id="divItemSelection" runat="server" style="margin-top: 0px; overflow: auto; width:100%;box-sizing:border-box;">
                                    
                                    <input type="hidden" id="hdnCashCloseSlNo" runat="server" />
                                    <input type="hidden" id="hdnPrintSerial" runat="server" />
                                    <asp:Repeater ID="rptItemSelection" runat="server">
                                        <HeaderTemplate>
                                            <table width="100%" id="table1" border="0" cellspacing="0" cellpadding="0" class="CommonTable" style="margin-top:0px;">
                                        </HeaderTemplate>
                                        <ItemTemplate>
                                            <tr class="" style="height: 40px;">
                                                <td>
                                                    <input type="hidden" id="hdnCurrencyCode" runat="server" value='<%#Convert.ToString(Container.DataItem("CR_CODE"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                    Currency:
                                                    <asp:Label ID="lblCurrency" Text='<%#Convert.ToString(Container.DataItem("CR_NAME"),System.Globalization.CultureInfo.CurrentCulture)%>'
                                                        Style="font-weight: bold;" runat="server"></asp:Label>
                                                    <asp:GridView ID="grdDenominations" runat="server" ShowHeaderWhenEmpty="true" EmptyDataText="No Denomination Found.."
                                                        AutoGenerateColumns="false" EmptyDataRowStyle-HorizontalAlign="Center" CssClass="CommonTable dataTable"
                                                        BorderStyle="None" CellSpacing="0" CellPadding="0" GridLines="None" Width="100%"
                                                        padding="0px" >
                                                        <RowStyle Height="30px" />
                                                        <AlternatingRowStyle Height="30px" />
                                                        <HeaderStyle Height="30px" />
                                                        <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                                            PreviousPageText="Prev." LastPageText="Last" />
                                                        <PagerStyle CssClass="pgr" />
                                                        <Columns>
                                                            <asp:TemplateField HeaderText="Denomination" HeaderStyle-HorizontalAlign="Left" ItemStyle-HorizontalAlign="Left"
                                                                HeaderStyle-Width="30%">
                                                                <ItemTemplate>
                                                                    <asp:Label ID="lblDenomination" Text='<%#Convert.ToString(Container.DataItem("CDC_DESC"),System.Globalization.CultureInfo.CurrentCulture)%>'
                                                                        Style="padding-left: 10px; font-weight: bold; font-size: 14px !important;" runat="server"></asp:Label>
                                                                    <input type="hidden" id="hdnDemnType" runat="server" value='<%#Convert.ToString(Container.DataItem("CDC_DENOTYPE"),System.Globalization.CultureInfo.CurrentCulture)%>'/>
                                                                    <input type="hidden" id="hdnDemnValue" runat="server" value='<%#Convert.ToString(Container.DataItem("CDN_DENOMINATION"),System.Globalization.CultureInfo.CurrentCulture)%>'/>
                                                                    <input type="hidden" id="hdnDemnSerial" runat="server" value='<%#Convert.ToString(Container.DataItem("CDN_SLNO"),System.Globalization.CultureInfo.CurrentCulture)%>'/>
                                                                </ItemTemplate>
                                                            </asp:TemplateField>
                                                            <asp:TemplateField HeaderText="No of Currencies" HeaderStyle-HorizontalAlign="Right"
                                                                ItemStyle-HorizontalAlign="Right" HeaderStyle-Width="15%" HeaderStyle-CssClass="thHeadRht">
                                                                <ItemTemplate>
                                                                    <input type="text" id="txtNoOfCurrency" runat="server" style="text-align: right;"
                                                                        MaxLength="6" disabled='<%# IIf(Container.DataItem("CDC_DENOTYPE") = "P", True, False) %>'
                                                                        onkeypress="return NumbersOnly(event);"
                                                                        value='<%#Convert.ToString(Container.DataItem("NCURRENCY"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                                </ItemTemplate>
                                                            </asp:TemplateField>
                                                            <asp:TemplateField HeaderText="No of Coins" HeaderStyle-HorizontalAlign="Right" HeaderStyle-CssClass="thHeadRht"
                                                                ItemStyle-HorizontalAlign="Right" HeaderStyle-Width="15%">
                                                                <ItemTemplate>
                                                                    <input type="text" id="txtNoOfCoin" runat="server" style="text-align: right;" MaxLength="6"
                                                                        disabled='<%# IIf(Container.DataItem("CDC_DENOTYPE") = "C", True, False) %>'
                                                                        onkeypress="return NumbersOnly(event);" 
                                                                        value='<%#Convert.ToString(Container.DataItem("NCOIN"),System.Globalization.CultureInfo.CurrentCulture)%>'/>
                                                                </ItemTemplate>
                                                            </asp:TemplateField>
                                                            <asp:TemplateField HeaderText="Amount" ItemStyle-HorizontalAlign="Right" HeaderStyle-HorizontalAlign="Right"
                                                                HeaderStyle-Width="20%" HeaderStyle-CssClass="thHeadRht">
                                                                <ItemTemplate>
                                                                    <asp:Label ID="lblAmount" Text='<%#Convert.ToString(IIf(Container.DataItem("Value")>0, Format(Container.DataItem("Value"), "0.00"), ""),System.Globalization.CultureInfo.CurrentCulture)%>'
                                                                        Style="text-align: right; padding-left: 10px; font-weight: bold;
                                                                        font-size: 14px !important;" runat="server"></asp:Label>
                                                                    <input type="hidden" id="hdnValue" runat="server" value='<%#Convert.ToString(IIf(Container.DataItem("Value")>0, Format(Container.DataItem("Value"), "0.00"), ""),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                                </ItemTemplate>
                                                            </asp:TemplateField>
                                                        </Columns>
                                                    </asp:GridView>
                                                    <asp:Label ID="lblTotalAmount" Style="font-size: 21px;" runat="server"></asp:Label>
                                                </td>
                                            </tr>
                                        </ItemTemplate>
                                        <FooterTemplate>
                                            <tr class="" style="text-align: left; height: 40px;" id="trFooter" runat="server">
                                                <td>
                                                    <asp:DropDownList ID="ddlCurrency" Width="10%" runat="server"
                                                        Visible="false">
                                                    </asp:DropDownList>
                                                    <asp:Button ID="btnAdd" runat="server" CommandName="Add" CssClass="NewButton" Width="100px"
                                                        Height="30px" Text="Add" Visible="false"></asp:Button>
                                                    
                                                    <asp:LinkButton ID="lnkbtnShow" CssClass="NewButton test" runat="server" 
                                                        Style="text-decoration: none;
                                                        color: black;" CommandName="ShowCurrency" Text="Add Currency">
                                                    </asp:LinkButton>
                                                </td>
                                            </tr>
                                            </table>
                                        </FooterTemplate>
                                    </asp:Repeater>
                                </div>
                        
                           
                   
                                <div id="divView" class="LGBorder" style="height:541px;overflow: auto; width: 100%; margin-top:-23PX; "
                                    runat="server" visible="false">
                                    <asp:GridView ID="grdCashClose" runat="server" CssClass="CommonTable dataTable " BorderStyle="None"
                                        CellSpacing="0" CellPadding="0" AllowPaging="true" AutoGenerateColumns="false"
                                        PageSize="10" Width="100%" GridLines="None" Visible="true">
                                        <RowStyle Height="30px" />
                                        <AlternatingRowStyle Height="40px" />
                                        <HeaderStyle Height="40px" />
                                        <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                            PreviousPageText="Prev." LastPageText="Last" />
                                        <PagerStyle CssClass="pgr" />
                                        <Columns>
                                            <asp:TemplateField HeaderText="" Visible="true">
                                                <ItemTemplate>
                                                    
                                                    <asp:ImageButton ID="imgView" runat="server" ImageUrl="~/img/Select.png" CommandName="View" Style="width: 14px; padding: 0px; border: none;" ToolTip="View Cash Close" Enabled='<%# IIf(Eval("TAMOUNT")>0, True, False) %>' CommandArgument='<%#Convert.ToString(Eval("CMC_SLNO"),System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                </ItemTemplate>
                                                <HeaderStyle HorizontalAlign="Center" />
                                                <ItemStyle HorizontalAlign="Center" />
                                            </asp:TemplateField>
                                            <asp:BoundField DataField="CMD_STARTDATE" HeaderText="Start Time">
                                                <HeaderStyle HorizontalAlign="Left" />
                                                <ItemStyle HorizontalAlign="Left" CssClass="PInfoTd" />
                                            </asp:BoundField>
                                            <asp:BoundField DataField="CMD_DATE" HeaderText="Cash Close Time">
                                                <HeaderStyle HorizontalAlign="Left" />
                                                <ItemStyle HorizontalAlign="Left" CssClass="PInfoTd" />
                                            </asp:BoundField>
                                            <asp:BoundField DataField="TAMOUNT" HeaderText="Total Amount" HeaderStyle-Width="10px"
                                                DataFormatString="{0:F}" HtmlEncode="false" >
                                                <HeaderStyle HorizontalAlign="Right" />
                                                <ItemStyle HorizontalAlign="Right" CssClass="PInfoTd" />
                                            </asp:BoundField>
                                            <asp:BoundField>
                                            </asp:BoundField>
                                        </Columns>
                                    </asp:GridView>
                                </div>
                   
                                    <asp:Button ID="btSave" runat="server" AccessKey="s" Text="Save[Alt+S]"
                                        CssClass="NewButton" UseSubmitBehavior="false" Style="width: 100px; height:30px;"></asp:Button>
                                    <asp:Button ID="btnView" runat="server" Text="Search [Alt+R]" AccessKey="R"
                                        CssClass="NewButton" Style="width: 100px; height:30px;"></asp:Button>
                                    <asp:Button ID="btnRedirect" runat="server" Text="View" CssClass="NewButton" Style="width: 70px;
                                        display: none;"></asp:Button>
                                    <asp:Button ID="btnCancel" UseSubmitBehavior="false" runat="server" Text="Cancel" CssClass="NewButton"
                                        Style="width: 100px; height :30PX; display: none;"></asp:Button>
                                    <asp:Button ID="btnPrint" runat="server" AccessKey="P" Text="Print[Alt+P]" CssClass="NewButton"
                                        Visible="false" Style="width: 100px; height :30PX;"></asp:Button>
                                    <input type="hidden" id="hdnActionState" runat="server" />
                                    <input type="button" class="NewButton" accesskey="o" name="btnclose" value="Close[Alt+O]"
                                        id="btnclose" runat="server" style="width: 100px; height:30px;" />
                                </div>
                </ContentTemplate>
            </asp:UpdatePanel>

    </form>
</body>
</html>
