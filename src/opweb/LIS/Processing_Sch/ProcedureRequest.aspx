<%@ Page Language="VB" AutoEventWireup="false" CodeFile="ProcedureRequest.aspx.vb" Inherits="NS_ProcedureRequest" %>

<asp:Content ID="MainContent" ContentPlaceHolderID="cph_content" runat="Server">
    <head>
        <link href="css/ProcedureRequest.css?v=51" rel="stylesheet" />

    </head>
    <script src="../js/common.js?v=16" type="text/javascript"></script>
    <script src="../js/Common_Filter.js" type="text/javascript"></script>
    <script src="../js/CommonAPI.js" type="text/javascript"></script> 
    <script src="js/ProcedureRequest.js?v=61" type="text/javascript"></script>
     <script src="../js/ControlLoading.js?v=2" type="text/javascript"></script>
    <link rel="stylesheet" href="../../../Scripts/jquery-ui.css" />
    <style type="text/css">
        .BillingHead
        {
            font-size: 13px;
            width: auto;
            border-collapse: collapse;
            height: 20px;
        }
        .Billingfoot
        {
            font-size: 13px;
            width: auto;
            border-collapse: collapse;
            height: 20px;
        }
        .bootbox.modal
        {
            z-index: 999999 !important
        }
        .modal
        {
            z-index: 999999 !important
        }
        #PICKUPDTLSDiv
        {
            z-index: 0 !important
        }
    </style>
    <div id="Div1" class="Container" style="width: 98%; margin-top: 3px; height: auto;">
        <asp:Panel ID="Panel1" runat="server">
            <div id="Div2" class="subHeading" runat="server">
                <asp:Panel ID="pnlProcedureReq" runat="server" Style="cursor: pointer; width: 100%;">
                    <asp:Label runat="server" ID="lblheadCaption">Procedures</asp:Label>
                </asp:Panel>
                <asp:Panel ID="pnlProcedureListDetl" runat="server" Style="width: auto; text-align: right;
                    float: right; top: 5px">
                    <div id="tot" style="float: right; margin-top: 1px; margin-right: 20px">
                        <asp:Image ID="imgMicroBioRequest" CssClass="NewButton" runat="server" ImageUrl="../Img/MicroNotSend.png"
                            ToolTip="MicroBiology Request Send" Style="padding: 1px; cursor: pointer; cursor: none;
                            margin-top: 1px" />
                    </div>
                    <div id="Div8" style="float: right; margin-top: 1px; margin-right: 5px;">
                        <asp:Image Style="padding: 0px; margin-top: 1px" CommandName="EditRow" CssClass="NewButton"
                            ID="imgEdit" runat="server" ToolTip="Edit Item" />
                    </div>
                    <div id="Div11" style="text-align: right; float: right; margin-top: 1px; margin-right: 5px">
                        <asp:Image Style="padding: 1px; cursor: pointer; margin-top: 1px" ID="imgDelete"
                            runat="server" title="Clear" CssClass="NewButton" ToolTip="Delete Row" CommandName="DeleteRow" />
                    </div>
                </asp:Panel>
            </div>
        </asp:Panel>
        <div style="height: auto; padding-top: 5px; width: 99%">
            <asp:Repeater ID="lvProcedureDetl" runat="server" EnableViewState="false">
                <HeaderTemplate>
                    <table id="tblProcrequest" style="width: 100%; margin-top: 5px">
                        <tr id="trheaddetail" class="PanelHeaderSub" style="text-align: left; font-size: 13px">
                            <td style="text-align: center; width: 2%">
                                +
                            </td>
                            <td id="thSlnoCaption" style="text-align: center; width: 2%">
                                #
                            </td>
                            <td id="thShortCaption" style="text-align: left; width: 12%">
                                Short name
                            </td>
                           <td id="Appt" style="text-align: left; width: 8%; display: none;">
                                ApptId
                            </td>                            
                            <td id="th_ProcedureCategory" style="text-align: left; width: 12%">
                                Category
                            </td>
                            <td id="thbill_Det_New" style="text-align: left;">
                                Procedure Name
                            </td>
                            <td id="ProcUrg" style="text-align: left; width: 10%;" class="SDProcPriority">
                                Urgency
                            </td>
                            <td id="thContainer" style="text-align: left; width: 10%;" class="SDProcPriority">
                                Container
                            </td>
                            <td id="thpickUp" style="text-align: left; width: 10%;">
                                Pickup by
                            </td>
                            <td id="thProcTime" style="text-align: center; width: 6%;">
                                Time
                            </td>
                            <td id="thserialno" style="text-align: center; width: 4%" runat="server" visible="false">
                                Serial No
                            </td>
                            <td class="Remarks_padding" style="float: right;">
                                Remarks
                            </td>
                            <td style="text-align: right; width: 1%">
                            </td>
                            <td style="text-align: right; width: 1%">
                            </td>
                            <td style="text-align: right; width: 1%">
                            </td>
                            <td style="width: 1%">
                            </td>
                        </tr>
                </HeaderTemplate>
                <ItemTemplate>
                    <tr class="TableData" style="width: 100%;">
                        <td style="width: 2%; white-space: initial">
                        </td>
                       
                        <td style='<%#Iif(hidIpcCurStatus.Value = "PDD", "width: 40%; white-space: initial","width: 20%!important; white-space: initial") %>'>
                            <input type="hidden" id="hidRemarks" runat="server" value='<%# Container.DataItem("Remarks") %>' />
                        </td>
                        <td style="text-align: right; width: 1%">
                            <asp:ImageButton ID="imgMicroBioRequest" runat="server" Style="padding: 1px; cursor: pointer;
                                            cursor: none; margin-top: 1px" CssClass="NewButton" ImageUrl="../Img/MicroNotSend.png"
                                ToolTip="MicroBiology Request Send" />
                        </td>
                        <td style="text-align: right; width: 1%">
                            <asp:ImageButton runat="server" ImageUrl="../Img/Edit.png" Style="padding: 0px; margin-top: 1px"
                                CommandName="EditRow" CssClass="NewButton" ID="imgEdit" ToolTip="Edit Item" CommandArgument='<%# Container.DataItem("ItemSlno") %>' />
                        </td>
                        <td style="width: 1%">
                            <asp:ImageButton ID="imgDelete" runat="server" title="Clear" Style="padding: 1px;
                                            cursor: pointer; margin-top: 1px" CssClass="NewButton" ImageUrl="../Img/Clear.png" ToolTip="Delete Row"
                                CommandName="DeleteRow" CommandArgument='<%# Container.DataItem("ItemSlno") %>' Visible='<%# IIf(Container.DataItem("BMC_SLNO") = "N", "true", "false") %>' />
                        </td>
                    </tr>
                </ItemTemplate>
                <FooterTemplate>
                    <tr class="TableData" style="width: 100%;">
                        <td style="width: 2%; white-space: initial">
                        </td>
                        
                        <td style='<%# IIf(hidIpcCurStatus.Value = "PDD", "width: 40%; white-space: initial", "width: 20%!important; white-space: initial") %>'>
                            <input type="text" id="TxtProcedurelist" runat="server" class="input_allocate4 Mandatory"
                                style="width: 95%;" autocomplete="off" />
                            <input type="hidden" id="TxtFootProcedurelist" runat="server" />
                            <input type="hidden" id="hidProcedurelist" runat="server" />
                            <input type="hidden" id="hidFootprocedureCode" runat="server" />
                            <input type="hidden" id="hidProcedureType" runat="server" />
                            <input type="hidden" id="hidFooterPRSlno" runat="server" />
                        </td>
                        <td style="text-align: left; width: 10%;">
                            <asp:DropDownList ID="cmbPriority" runat="server" CssClass="input_allocate2 Mandatory" Style="width: 89%;">
                                <asp:ListItem Value="L">Low</asp:ListItem>
                                <asp:ListItem Value="H">High</asp:ListItem>
                            </asp:DropDownList>
                            <input type="hidden" id="cmbFootPriority" runat="server" />
                            <input type="hidden" id="hidPriority" runat="server" />
                        </td>
                        <td id="tdContainer" runat="server" style='<%# IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial") %>'>
                            <asp:DropDownList ID="cmbContainer" runat="server" CssClass="input_allocate2 " Style="width: 89%;">
                            </asp:DropDownList>
                            <input type="hidden" id="cmbFootContainer" runat="server" />
                            <input type="hidden" id="hidContainer" runat="server" />
                            <input type="hidden" id="hidFootContainerCode" runat="server" />
                            <input type="hidden" id="hidFootContainerColor" runat="server" />
                        </td>
                        <td style='<%# IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial") %>'>
                            <select id="TxtPicupBy" runat="server" class="input_allocate4 " style="width: 89%;">
                                <option value="">--Select--</option>
                                <option value="N">Nurse</option>
                                <option value="D">Doctor</option>
                                <option value="L">Lab Technician</option>
                            </select>
                            <input type="hidden" id="txtFootpickupBy" runat="server" />
                            <input type="hidden" id="hidpickBy" runat="server" />
                        </td>
                        <td style='<%# IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial") %>'>
                            <input type="text" id="TxtProcTime" runat="server" class="input_allocate4 " style="width: 89%;"
                                autocomplete="off" />
                            <input type="hidden" id="TxtFootProcTime" runat="server" />
                            <input type="hidden" id="hidProcTime" runat="server" />
                            <input type="hidden" id="hidFootProcTimeCode" runat="server" />
                            <input type="hidden" id="hidFootProcTimeValue" runat="server" />
                        </td>
                    </tr>
                    </table>
                    <div id="DIV_FOOTER">
                        <table id="Table1" hidden="hidden" style="width: 100%">
                            <tr class="PanelHeaderSub">
                                <td style="text-align: center; width: 2%">
                                </td>
                                <td style="text-align: center; width: 2%">
                                </td>
                                <td style="text-align: left; width: 12%">
                                </td>
                              <td id="FootApptId" style="text-align: left; width: 12%; display: none;">
                            </td>
                                <td style="text-align: left; width: 12%">
                                </td>
                                <td id="thtxtProc" style="text-align: left;">
                                </td>
                                <td style="text-align: left; width: 10%;">
                                </td>
                                <td style="text-align: left; width: 10%;">
                                </td>
                                <td style="text-align: left; width: 10%;">
                                </td>
                                <td id="thtxtProcTime" style="text-align: center" runat="server" visible="false">
                                </td>
                                <td id="tdSerialNo" style="text-align: center; width: auto" runat="server" visible="false">
                                </td>
                            </tr>
                            <tr class="TableData" style="width: 100%;">
                                <td style="text-align: center; width: 2%; white-space: initial">
                                </td>
                               
                                <td id="tdFootProcedureId" style="white-space: pre-line; text-align: left; <%#  Iif(hidIpcCurStatus.Value = "PDD", "width: 40%; white-space: initial","width: 20%!important; white-space: initial") %>">
                                    <asp:TextBox runat="server" ID="TxtFootProcedurelistName" Style="width: 85%" type="text"
                                        class="Txtser Mandatory" autocomplete="off"></asp:TextBox>
                                </td>
                                       <td style="white-space: pre-line; text-align: left; width: 12%; display: none;">
                                <asp:TextBox runat="server" ID="TxtFootapptName" Style="width: 87%;" type="text"
                                     autocomplete="off"></asp:TextBox>
                            </td>
                                <td style="white-space: pre-line; text-align: left; width: 12%">
                                    <asp:TextBox runat="server" ID="TxtFootProcedureCategory" Style="width: 95%;" type="text"
                                        class="Txtser Mandatory" autocomplete="off"></asp:TextBox>
                                </td>
                                <td id="thtxtProcName" style="text-align: left; <%#  Iif(hidIpcCurStatus.Value = "PDD", "Display:none;","width: 10%!important; white-space: initial") %> ">
                                    <asp:TextBox Style="width: 89%;" ID="TxtFootprocPriority" runat="server" CssClass="Txtser Mandatory"></asp:TextBox>
                                    <asp:HiddenField ID="HidFootprocPriority" runat="server" />
                                </td>

                                <td style="text-align: left; width: 0.5%; display: none" <%#  Iif(hidIpcCurStatus.Value = "PDD", "Display:none;","width: 10%!important; white-space: initial") %>>
                                    <input runat="server" id="TxtSerialNo" type="number" style="width: auto" Ennabled="False"
                                        class="Txtser" />
                                </td>
                                <td style="text-align: left; width: 25%; float: right" <%#  Iif(hidIpcCurStatus.Value = "PDD", "Display:none;","width: 10%!important; white-space: initial") %>>
                                    <asp:TextBox runat="server" ID="TxtFootProcRemarks" Style="width: 85%" type="text"
                                        class="Txtser Mandatory" autocomplete="off"></asp:TextBox>
                                </td>
                                <td style="text-align: right; width: 1%">
                                </td>
                                <td style="text-align: right; width: 1%">
                                </td>
                                <td style="text-align: right; width: 1%">
                                </td>
                                <td style="width: 1%">
                                </td>
                            </tr>
                        </table>
                    </div>
                    </table>
                    <div id="DIV_TOTAL">
                    </div>
                    <div style="width: 100%; margin-top: 2px" id="IpcDivManageProcdetl">
                    </div>
                    <table style="width: 100%; border-collapse: collapse; margin-top: 5px;">
                        <tr style="background: white; height: 22px" id="BottomSLNO" runat="server" visible="false">
                            <td style="width: 20%">
                            </td>
                            <td style="width: 20%;">
                                <div id="divProcDocSlno">
                                    <asp:Label ID="lblSlno" Style="float: left; font-size: 12px" runat="server">         </asp:Label>
                                    <asp:RadioButtonList ID="RbProcreqSlno" runat="server" BackColor="white" Font-Bold="False"
                                        Font-Size="8px" Height="20px" ToolTip="Select here" Width="100%" Font-Names="Tahoma"
                                        Font-Size-1="10px" RepeatDirection="Horizontal" Style="float: left">
                                        <asp:ListItem Text="Doct" Value="D" />
                                        <asp:ListItem Selected="True" Text="Nur" Value="N" />
                                    </asp:RadioButtonList>
                                </div>
                            </td>
                            <td style="width: 20%">
                                <asp:Label ID="lblTxtSlno" runat="server" class="" Style="font-size: 12px">Serial No</asp:Label>
                            </td>
                            <td style="width: 20%; float: right; display: none">
                                <input runat="server" id="TxtprocSerialNo" type="number" style="width: auto" Ennabled="False"
                                    class="Txtser" />
                                 <asp:HiddenField runat="server" ID="hidserialno" />
                            </td>
                            <td style="width: 20%; float: right">
                            </td>
                        </tr>
                    </table>
                </FooterTemplate>
            </asp:Repeater>
            <table style="width: 99%; border-collapse: collapse; margin-top: 5px; font-size: 13px;
                background-color: white">
                <tr style="background: white; height: 22px">
                    <td style="width: 20%">
                        <input id="hidRadiobutton" runat="server" name="hidRadiobutton" type="hidden" value="D" />
                    </td>
                    
                    <td style="width: 20%;">
                        <div id="divBillDet" style="text-align: left">
                            <asp:Label ID="Label7" runat="server" class="" Style="font-size: 12px">Billing details New</asp:Label>
                            <asp:RadioButtonList ID="RblBilling" runat="server" BackColor="white" Font-Bold="False"
                                Font-Size="8px" Height="20px" ToolTip="Select here" Width="100%" Font-Names="Tahoma"
                                Font-Size-1="10px" RepeatDirection="Horizontal" Style="float: left">
                                <asp:ListItem Text="D" Value="D" />
                                <asp:ListItem Selected="True" Text="N" Value="N" />
                            </asp:RadioButtonList>
                        </div>
                    </td>
                    <td style="width: 20%">
                        <asp:Label ID="lbltxtbill_Det_New" runat="server" class="" Style="font-size: 12px">Billing No New</asp:Label>
                    </td>
                    <td style="width: 20%; float: right">
                        <input runat="server" id="TxtbillDt" type="text" style="width: 98%" class="Txtser" />
                    </td>
                    <td style="width: 20%; float: right">
                    </td>
                </tr>
            </table>
        </div>
    </div>
</asp:Content>
