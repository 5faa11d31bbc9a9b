Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Public Class collection_cashclose_aspx
        Inherits Global.Collection_CashClose
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Collection/CashClose.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/Collection/CashClose.aspx"
                dependencies(1) = "~/Collection/CashClose.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim meta As New HtmlMeta()
            CType(meta, IAttributeAccessor).SetAttribute("charset", "utf-8")
            Return meta
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            Dim pageTitle As New HtmlTitle()
            Dim parser As IParserAccessor = pageTitle
            parser.AddParsedSubObject(New LiteralControl("Cash Close"))
            Return pageTitle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "Css/CollectionStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            CType(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim meta As HtmlMeta = __BuildControl__control3()
            Dim pageTitle As HtmlTitle
            Dim link1, link2, link3, link4 As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(meta)
            pageTitle = __BuildControl__control4()
            parser.AddParsedSubObject(pageTitle)
            link1 = __BuildControl__control5()
            parser.AddParsedSubObject(link1)
            link2 = __BuildControl__control6()
            parser.AddParsedSubObject(link2)
            link3 = __BuildControl__control7()
            parser.AddParsedSubObject(link3)
            link4 = __BuildControl__control8()
            parser.AddParsedSubObject(link4)
            head.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 824, True)
            __w.Write(System.Web.HttpUtility.HtmlEncode(Request("Module")))
            Me.WriteUTF8ResourceString(__w, 824, 9784, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblStartDate() As Label
            Dim label As New Label()
            lblStartDate = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblStartDate"
            label.CssClass = "DocSelTitle"
            CType(label, IAttributeAccessor).SetAttribute("Style", "display: inline-block;" & vbCrLf & "                                    font-size: 12px; width: 100%;margin-left:0px; margin-top:0px;box-sizing:border-box;" & vbCrLf & "                                    text-align: left; background-color:rgb(221,221,221); color:black; margin-bottom: 5px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtShiftDate() As Label
            Dim label As New Label()
            txtShiftDate = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "txtShiftDate"
            label.CssClass = "DocSelTitle"
            CType(label, IAttributeAccessor).SetAttribute("Style", "display: inline-block;margin-top:-2px;" & vbCrLf & "                                    font-size: 12px; width: auto; border-radius: 15px; -webkit-border-radius: 15px;" & vbCrLf & "                                    text-align: right; margin-bottom: 5px; margin-left: 0px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtStartDate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtStartDate = input
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtStartDate"
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 100px;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnStartDate() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnStartDate = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnStartDate"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspnStartDate() As HtmlGenericControl
            Dim span As New HtmlGenericControl("span")
            spnStartDate = span
            span.TemplateControl = Me
            span.ID = "spnStartDate"
            span.Visible = False
            CType(span, IAttributeAccessor).SetAttribute("style", "margin-left:2px; color:black;")
            Dim startInput As HtmlInputText
            Dim startHidden As HtmlInputHidden
            Dim parser As IParserAccessor = span
            parser.AddParsedSubObject(New LiteralControl("Start Date :" & vbCrLf & "                                    "))
            startInput = __BuildControltxtStartDate()
            parser.AddParsedSubObject(startInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            startHidden = __BuildControlhdnStartDate()
            parser.AddParsedSubObject(startHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return span
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCashCloseSlNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnCashCloseSlNo = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnCashCloseSlNo"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPrintSerial() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPrintSerial = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPrintSerial"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <table width=""100%"" id=""table1"" border=""0"" cellspacing=""0"" cellpadding=""0"" class=""CommonTable"" style=""margin-top:0px;"">" & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnCurrencyCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control12
            Return hidden
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = Convert.ToString(container.DataItem("CR_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblCurrency"
            CType(label, IAttributeAccessor).SetAttribute("Style", "font-weight: bold;")
            AddHandler label.DataBinding, AddressOf __DataBinding__control13
            Return label
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Text = Convert.ToString(container.DataItem("CR_NAME"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblDenomination"
            CType(label, IAttributeAccessor).SetAttribute("Style", "padding-left: 10px; font-weight: bold; font-size: 14px !important;")
            AddHandler label.DataBinding, AddressOf __DataBinding__control23
            Return label
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(container.DataItem("CDC_DESC"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDemnType"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control24
            Return hidden
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("CDC_DENOTYPE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDemnValue"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control25
            Return hidden
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("CDN_DENOMINATION"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDemnSerial"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control26
            Return hidden
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("CDN_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As Control)
            Dim denominationLabel As Label
            Dim typeHidden, valueHidden, serialHidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            denominationLabel = __BuildControl__control23()
            parser.AddParsedSubObject(denominationLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            typeHidden = __BuildControl__control24()
            parser.AddParsedSubObject(typeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            valueHidden = __BuildControl__control25()
            parser.AddParsedSubObject(valueHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            serialHidden = __BuildControl__control26()
            parser.AddParsedSubObject(serialHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control22), Nothing)
            field.HeaderText = "Denomination"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            field.HeaderStyle.Width = New Unit(30.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputText
            Dim input As New HtmlInputText()
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtNoOfCurrency"
            CType(input, IAttributeAccessor).SetAttribute("style", "text-align: right;")
            input.MaxLength = 6
            CType(input, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            AddHandler input.DataBinding, AddressOf __DataBinding__control29
            Return input
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Disabled = CBool(IIf(container.DataItem("CDC_DENOTYPE") = "P", True, False))
            target.Value = Convert.ToString(container.DataItem("NCURRENCY"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As Control)
            Dim currencyInput As HtmlInputText
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            currencyInput = __BuildControl__control29()
            parser.AddParsedSubObject(currencyInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control28), Nothing)
            field.HeaderText = "No of Currencies"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderStyle.Width = New Unit(15.0, UnitType.Percentage)
            field.HeaderStyle.CssClass = "thHeadRht"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputText
            Dim input As New HtmlInputText()
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtNoOfCoin"
            CType(input, IAttributeAccessor).SetAttribute("style", "text-align: right;")
            input.MaxLength = 6
            CType(input, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            AddHandler input.DataBinding, AddressOf __DataBinding__control32
            Return input
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Disabled = CBool(IIf(container.DataItem("CDC_DENOTYPE") = "C", True, False))
            target.Value = Convert.ToString(container.DataItem("NCOIN"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As Control)
            Dim coinInput As HtmlInputText
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            coinInput = __BuildControl__control32()
            parser.AddParsedSubObject(coinInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control31), Nothing)
            field.HeaderText = "No of Coins"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderStyle.CssClass = "thHeadRht"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderStyle.Width = New Unit(15.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblAmount"
            CType(label, IAttributeAccessor).SetAttribute("Style", "text-align: right; padding-left: 10px; font-weight: bold;" & vbCrLf & "                                                                        font-size: 14px !important;")
            AddHandler label.DataBinding, AddressOf __DataBinding__control35
            Return label
        End Function

        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As Label = CType(sender, Label)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Text = Convert.ToString(IIf(container.DataItem("Value") > 0, Format(container.DataItem("Value"), "0.00"), ""), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnValue"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control36
            Return hidden
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(IIf(container.DataItem("Value") > 0, Format(container.DataItem("Value"), "0.00"), ""), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(ByVal __ctrl As Control)
            Dim amountLabel As Label
            Dim valueHidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            amountLabel = __BuildControl__control35()
            parser.AddParsedSubObject(amountLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            valueHidden = __BuildControl__control36()
            parser.AddParsedSubObject(valueHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control34), Nothing)
            field.HeaderText = "Amount"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderStyle.Width = New Unit(20.0, UnitType.Percentage)
            field.HeaderStyle.CssClass = "thHeadRht"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As DataControlFieldCollection)
            Dim denominationField As TemplateField = __BuildControl__control21()
            __ctrl.Add(denominationField)
            Dim currencyField As TemplateField = __BuildControl__control27()
            __ctrl.Add(currencyField)
            Dim coinField As TemplateField = __BuildControl__control30()
            __ctrl.Add(coinField)
            Dim amountField As TemplateField = __BuildControl__control33()
            __ctrl.Add(amountField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As GridView
            Dim grid As New GridView()
            grid.TemplateControl = Me
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdDenominations"
            grid.ShowHeaderWhenEmpty = True
            grid.EmptyDataText = "No Denomination Found.."
            grid.EmptyDataRowStyle.HorizontalAlign = HorizontalAlign.Center
            grid.AutoGenerateColumns = False
            grid.CssClass = "CommonTable dataTable"
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 0
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0, UnitType.Percentage)
            CType(grid, IAttributeAccessor).SetAttribute("padding", "0px")
            __BuildControl__control15(grid.RowStyle)
            __BuildControl__control16(grid.AlternatingRowStyle)
            __BuildControl__control17(grid.HeaderStyle)
            __BuildControl__control18(grid.PagerSettings)
            __BuildControl__control19(grid.PagerStyle)
            __BuildControl__control20(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblTotalAmount"
            CType(label, IAttributeAccessor).SetAttribute("Style", "font-size: 21px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim currencyHidden As HtmlInputHidden
            Dim currencyLabel As Label
            Dim denominationGrid As GridView
            Dim totalLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <tr class="""" style=""height: 40px;"">" & vbCrLf & "                                                <td>" & vbCrLf & "                                                    "))
            currencyHidden = __BuildControl__control12()
            parser.AddParsedSubObject(currencyHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Currency:" & vbCrLf & "                                                    "))
            currencyLabel = __BuildControl__control13()
            parser.AddParsedSubObject(currencyLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10608, 273, True))
            denominationGrid = __BuildControl__control14()
            parser.AddParsedSubObject(denominationGrid)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10881, 344, True))
            totalLabel = __BuildControl__control37()
            parser.AddParsedSubObject(totalLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As DropDownList
            Dim list As New DropDownList()
            list.ApplyStyleSheetSkin(Me)
            list.ID = "ddlCurrency"
            list.Visible = False
            list.Width = New Unit(10.0, UnitType.Percentage)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As Button
            Dim button As New Button()
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnAdd"
            button.Text = "Add"
            button.Width = New Unit(100.0, UnitType.Pixel)
            button.Height = New Unit(30.0, UnitType.Pixel)
            button.CommandName = "Add"
            button.CssClass = "NewButton"
            button.Visible = False
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As LinkButton
            Dim link As New LinkButton()
            link.ApplyStyleSheetSkin(Me)
            link.ID = "lnkbtnShow"
            link.CssClass = "NewButton test"
            CType(link, IAttributeAccessor).SetAttribute("Style", "text-decoration: none;" & vbCrLf & "                                                        color: black;")
            link.CommandName = "ShowCurrency"
            link.Text = "Add Currency"
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            Dim currencyList As DropDownList
            Dim addButton As Button
            Dim showLink As LinkButton
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            currencyList = __BuildControl__control42()
            parser.AddParsedSubObject(currencyList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            addButton = __BuildControl__control43()
            parser.AddParsedSubObject(addButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    " & vbCrLf & "                                                    "))
            showLink = __BuildControl__control44()
            parser.AddParsedSubObject(showLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control40(ByVal __ctrl As HtmlTableCellCollection)
            Dim cell As HtmlTableCell = __BuildControl__control41()
            __ctrl.Add(cell)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As HtmlTableRow
            Dim row As New HtmlTableRow()
            row.TemplateControl = Me
            CType(row, IAttributeAccessor).SetAttribute("class", "")
            row.ID = "trFooter"
            CType(row, IAttributeAccessor).SetAttribute("style", "text-align: left; height: 40px;")
            __BuildControl__control40(row.Cells)
            Return row
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(ByVal __ctrl As Control)
            Dim footerRow As HtmlTableRow
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            footerRow = __BuildControl__control39()
            parser.AddParsedSubObject(footerRow)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </table>" & vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptItemSelection() As Repeater
            Dim repeater As New Repeater()
            rptItemSelection = repeater
            repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control38))
            repeater.ID = "rptItemSelection"
            Return repeater
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivItemSelection() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divItemSelection = div
            div.TemplateControl = Me
            div.ID = "divItemSelection"
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-top: 0px; overflow: auto; width:100%;box-sizing:border-box;")
            Dim serialHidden, printHidden As HtmlInputHidden
            Dim itemRepeater As Repeater
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                    "))
            serialHidden = __BuildControlhdnCashCloseSlNo()
            parser.AddParsedSubObject(serialHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            printHidden = __BuildControlhdnPrintSerial()
            parser.AddParsedSubObject(printHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            itemRepeater = __BuildControlrptItemSelection()
            parser.AddParsedSubObject(itemRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control45(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(40.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(40.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control49(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As ImageButton
            Dim imageButton As New ImageButton()
            imageButton.TemplateControl = Me
            imageButton.ApplyStyleSheetSkin(Me)
            imageButton.ID = "imgView"
            imageButton.ImageUrl = "~/img/Select.png"
            imageButton.CommandName = "View"
            CType(imageButton, IAttributeAccessor).SetAttribute("Style", "width: 14px; padding: 0px; border: none;")
            imageButton.ToolTip = "View Cash Close"
            AddHandler imageButton.DataBinding, AddressOf __DataBinding__control53
            Return imageButton
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As ImageButton = CType(sender, ImageButton)
            container = CType(target.BindingContainer, IDataItemContainer)
            target.Enabled = CBool(IIf(Eval("TAMOUNT") > 0, True, False))
            target.CommandArgument = Convert.ToString(Eval("CMC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control52(ByVal __ctrl As Control)
            Dim viewButton As ImageButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    " & vbCrLf & "                                                    "))
            viewButton = __BuildControl__control53()
            parser.AddParsedSubObject(viewButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control54(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control55(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control52), Nothing)
            field.HeaderText = ""
            field.Visible = True
            __BuildControl__control54(field.HeaderStyle)
            __BuildControl__control55(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control57(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As BoundField
            Dim field As New BoundField()
            field.DataField = "CMD_STARTDATE"
            field.HeaderText = "Start Time"
            __BuildControl__control57(field.HeaderStyle)
            __BuildControl__control58(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control60(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control61(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As BoundField
            Dim field As New BoundField()
            field.DataField = "CMD_DATE"
            field.HeaderText = "Cash Close Time"
            __BuildControl__control60(field.HeaderStyle)
            __BuildControl__control61(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control63(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As BoundField
            Dim field As New BoundField()
            field.DataField = "TAMOUNT"
            field.HeaderText = "Total Amount"
            field.HeaderStyle.Width = New Unit(10.0, UnitType.Pixel)
            field.DataFormatString = "{0:F}"
            field.HtmlEncode = False
            __BuildControl__control63(field.HeaderStyle)
            __BuildControl__control64(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As BoundField
            Dim field As New BoundField()
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As DataControlFieldCollection)
            Dim viewField As TemplateField = __BuildControl__control51()
            __ctrl.Add(viewField)
            Dim startField As BoundField = __BuildControl__control56()
            __ctrl.Add(startField)
            Dim closeField As BoundField = __BuildControl__control59()
            __ctrl.Add(closeField)
            Dim amountField As BoundField = __BuildControl__control62()
            __ctrl.Add(amountField)
            Dim emptyField As BoundField = __BuildControl__control65()
            __ctrl.Add(emptyField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdCashClose() As GridView
            Dim grid As New GridView()
            grdCashClose = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdCashClose"
            grid.CssClass = "CommonTable dataTable "
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 0
            grid.AllowPaging = True
            grid.AutoGenerateColumns = False
            grid.PageSize = 10
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0, UnitType.Percentage)
            grid.Visible = True
            __BuildControl__control45(grid.RowStyle)
            __BuildControl__control46(grid.AlternatingRowStyle)
            __BuildControl__control47(grid.HeaderStyle)
            __BuildControl__control48(grid.PagerSettings)
            __BuildControl__control49(grid.PagerStyle)
            __BuildControl__control50(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivView() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divView = div
            div.TemplateControl = Me
            div.ID = "divView"
            div.Visible = False
            CType(div, IAttributeAccessor).SetAttribute("class", "LGBorder")
            CType(div, IAttributeAccessor).SetAttribute("style", "height:541px;overflow: auto; width: 100%; margin-top:-23PX; ")
            Dim closeGrid As GridView
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            closeGrid = __BuildControlgrdCashClose()
            parser.AddParsedSubObject(closeGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim button As New Button()
            btSave = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btSave"
            button.AccessKey = "s"
            button.Text = "Save[Alt+S]"
            button.CssClass = "NewButton"
            button.UseSubmitBehavior = False
            CType(button, IAttributeAccessor).SetAttribute("Style", "width: 100px; height:30px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnView() As Button
            Dim button As New Button()
            btnView = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnView"
            button.Text = "Search [Alt+R]"
            button.AccessKey = "R"
            button.CssClass = "NewButton"
            CType(button, IAttributeAccessor).SetAttribute("Style", "width: 100px; height:30px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRedirect() As Button
            Dim button As New Button()
            btnRedirect = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnRedirect"
            button.Text = "View"
            button.CssClass = "NewButton"
            CType(button, IAttributeAccessor).SetAttribute("Style", "width: 70px;" & vbCrLf & "                                        display: none;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCancel() As Button
            Dim button As New Button()
            btnCancel = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnCancel"
            button.Text = "Cancel"
            button.CssClass = "NewButton"
            button.UseSubmitBehavior = False
            CType(button, IAttributeAccessor).SetAttribute("Style", "width: 100px; height :30PX; display: none;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As Button
            Dim button As New Button()
            btnPrint = button
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btnPrint"
            button.AccessKey = "P"
            button.Text = "Print[Alt+P]"
            button.CssClass = "NewButton"
            button.Visible = False
            CType(button, IAttributeAccessor).SetAttribute("Style", "width: 100px; height :30PX;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnActionState() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnActionState = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnActionState"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnclose() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnclose = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "o")
            button.Name = "btnclose"
            button.Value = "Close[Alt+O]"
            button.ID = "btnclose"
            CType(button, IAttributeAccessor).SetAttribute("style", "width: 100px; height:30px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim startDateLabel As Label
            Dim printButton As Button
            Dim actionStateHidden As HtmlInputHidden
            Dim closeButton As HtmlInputButton
            Dim shiftDateLabel As Label
            Dim startDateSpan, itemSelectionDiv, viewDiv As HtmlGenericControl
            Dim saveButton, viewButton, redirectButton, cancelButton As Button
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""SummaryDiv"" >" & vbCrLf & "                  " & vbCrLf & "                        <div id=""div1""  style =""width :100%;box-sizing:border-box;"">" & vbCrLf & "                                "))
            startDateLabel = __BuildControllblStartDate()
            parser.AddParsedSubObject(startDateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            shiftDateLabel = __BuildControltxtShiftDate()
            parser.AddParsedSubObject(shiftDateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <br />" & vbCrLf & "                                "))
            startDateSpan = __BuildControlspnStartDate()
            parser.AddParsedSubObject(startDateSpan)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              </div>" & vbCrLf & "                         " & vbCrLf & "                                "))
            itemSelectionDiv = __BuildControldivItemSelection()
            parser.AddParsedSubObject(itemSelectionDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                           " & vbCrLf & "                   " & vbCrLf & "                                "))
            viewDiv = __BuildControldivView()
            parser.AddParsedSubObject(viewDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11225, 397, True))
            saveButton = __BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            viewButton = __BuildControlbtnView()
            parser.AddParsedSubObject(viewButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            redirectButton = __BuildControlbtnRedirect()
            parser.AddParsedSubObject(redirectButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            cancelButton = __BuildControlbtnCancel()
            parser.AddParsedSubObject(cancelButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            printButton = __BuildControlbtnPrint()
            parser.AddParsedSubObject(printButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            actionStateHidden = __BuildControlhdnActionState()
            parser.AddParsedSubObject(actionStateHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            closeButton = __BuildControlbtnclose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdPanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            updPanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            panel.ID = "updPanel1"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""div_userMsg"" style=""display: none"">" & vbCrLf & "        <div class=""Clear"">" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""MsgToUserText"">" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "  " & vbCrLf & "     " & vbCrLf & "    " & vbCrLf & "            "))
            panel = __BuildControlupdPanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As collection_cashclose_aspx)
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 807933927
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
