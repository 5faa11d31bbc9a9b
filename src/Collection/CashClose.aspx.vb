' Lets a logged-in user count cash by currency denomination, save it as a cash close, list or view
' earlier closes, and print. On first load LoadCashClose reads the previous close time, runs the
' shift check and calls FillCurrency, which binds the footer currency list and, for a default
' currency, calls the Add handler directly. Add rebuilds the repeater from the currencies on
' screen plus the chosen one, keeping typed counts in _dtDenominations so ItemDataBound can bind
' them back. Save reads every denomination grid into DTOs and passes them to the BLL with the
' start date and session codes. hdnCashCloseSlNo and ViewState("Added") are shared state: the
' first decides whether ItemDataBound shows a saved close, the second whether the default currency
' is added again.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Globalization

Public Class Collection_CashClose
    Inherits System.Web.UI.Page

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents lblStartDate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtShiftDate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtStartDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hdnStartDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents spnStartDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' A non-empty value puts the page in view mode: ItemDataBound then loads the saved
    ''' denominations of that serial instead of blank or typed ones.
    ''' </summary>
    Protected WithEvents hdnCashCloseSlNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Receives the serial of the close just saved or just viewed, so a print refers to that close.
    ''' </summary>
    Protected WithEvents hdnPrintSerial As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents rptItemSelection As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents divItemSelection As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents grdCashClose As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents divView As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnView As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnRedirect As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnPrint As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Set to "Print" after a successful save, together with the print confirmation prompt.
    ''' </summary>
    Protected WithEvents hdnActionState As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnclose As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents updPanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Carries the denomination rows and typed counts of each currency during an Add, so the
    ''' rebound grids keep their values. It is created empty for each request; its columns are added
    ''' at the start of rptItemSelection_ItemCommand.
    ''' </summary>
    Private _dtDenominations As DataTable = New DataTable

    ''' <summary>
    ''' Filled by LoadCashClose on first load or parsed by Save from txtStartDate; the page object
    ''' is new on every request, so on a postback it holds only what Save parses in that request.
    ''' </summary>
    Private dStartDate As Date

    ''' <summary>
    ''' Checks the session before anything else; only the first request builds the entry screen,
    ''' later postbacks keep the controls rebuilt from view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim GenFun As New GenFunction
            GenFun.CheckSession()
            btnclose.Visible = False
            If Not IsPostBack Then
                LoadCashClose()
            Else
                ' Re-applied on every postback inside a document-ready callback; maxDate 0 allows
                ' only today or earlier, the same limit Save checks.
                RunScript("$('#txtStartDate').datepicker({dateFormat: 'dd/mm/yy',maxDate:0 }).show();", True)
            End If

        Catch ex As Exception
            Dim Gen As New GenFunction
            ' Every handler in the page logs in this form: method name, exception message and the
            ' raw request URL, then shows a short client-side error.
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Load Page.');")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the page back into fresh entry mode; used on first load and by Cancel.
    ''' </summary>
    Public Sub LoadCashClose()
        Dim CashCloseBll As New CashCloseBLL
        Dim GenFun As New GenFunction
        ' The previous close time for the session user becomes the start of the new close period.
        dStartDate = CashCloseBll.GetStartDate(Session("UserCode"))
        hdnStartDate.Value = dStartDate
        ' The code treats 1 January 1900 as "no earlier close"; then the start date input span is
        ' shown, and Save requires a typed start date.
        If dStartDate = #1/1/1900# Then
            lblStartDate.Text = "No Cash Close Saved."
            spnStartDate.Visible = True
        Else
            lblStartDate.Text = "Previous Cash Close Time : <b> " & GenFun.GetDateString(dStartDate, "dd/MM/yyyy hh:mm:ss tt") & "</b>"
        End If

        ' Print disables Save; a fresh entry enables it again unless the shift check disables it.
        btSave.Enabled = True
        ' Runs after Save is enabled so a closed shift can disable it again.
        checkshift()
        ' Clearing the flag lets FillCurrency add the default currency again after a reload or
        ' cancel, and clearing the viewed serial gives it blank counts.
        ViewState("Added") = ""
        hdnCashCloseSlNo.Value = ""
        ' Binding an empty table drops every currency row but keeps the footer, which FillCurrency
        ' reaches as the repeater's last control.
        Dim Dt As New DataTable
        rptItemSelection.DataSource = Dt
        rptItemSelection.DataBind()
        FillCurrency()
        ' Registered after the DataBind calls, so these run after the footer hide scripts that
        ' ItemDataBound registers; Save stays hidden until a currency is added.
        RunScript("$('#trFooter').show();")
        RunScript("$('.test').show();$('#btSave').hide();$('#btnPrint').hide();")

    End Sub

    ''' <summary>
    ''' Decides from the shift flag whether a shift must be open. Only a flag of "Y" starts the
    ''' check; otherwise the shift label is hidden and Save is left as it was.
    ''' </summary>
    Public Sub checkshift()
        Dim CashCloseBll As New CashCloseBLL
        Dim CollectionBll As New CollectionBLL
        Dim GenFun As New GenFunction
        Dim Shiftflag = CashCloseBll.Shiftflagvalue()
        If Not Shiftflag Is Nothing Then
            If Shiftflag <> "" Then
                If Shiftflag = "Y" Then
                    Dim dt As DataTable
                    ' Only the first returned row is looked at; Save stays enabled only when that
                    ' row has both STDATE and UCC_STATUS and the status is "Open".
                    dt = CollectionBll.GetUserCashCloseBills(Session("UserCode"), "")
                    If Not dt Is Nothing Then
                        If dt.Rows.Count > 0 Then
                            If IsDBNull(dt.Rows(0)("STDATE")) = False Then
                                If IsDBNull(dt.Rows(0)("UCC_STATUS")) = False Then
                                    If dt.Rows(0)("UCC_STATUS") = "Open" Then
                                        ' For example, an open shift shows "Shift opened on"
                                        ' followed by its start in dd/MM/yyyy hh:mm:ss tt, with
                                        ' Save still enabled.
                                        txtShiftDate.Text = "Shift opened on " & GenFun.GetDateString(dt.Rows(0)("STDATE"), "dd/MM/yyyy hh:mm:ss tt")
                                    Else
                                        ' This and each of the following else branches disable
                                        ' Save, set "Shift not opened." and show the warning:
                                        ' closed status, missing status, missing start, no rows,
                                        ' or no table.
                                        btSave.Enabled = False
                                        txtShiftDate.Text = "Shift not opened."
                                        RunScript("ShowError('Warning','Shift is closed.');")
                                    End If
                                Else
                                    btSave.Enabled = False
                                    txtShiftDate.Text = "Shift not opened."
                                    RunScript("ShowError('Warning','Shift is closed.');")
                                End If
                            Else
                                btSave.Enabled = False
                                txtShiftDate.Text = "Shift not opened."
                                RunScript("ShowError('Warning','Shift is closed.');")
                            End If
                        Else
                            btSave.Enabled = False
                            txtShiftDate.Text = "Shift not opened."
                            RunScript("ShowError('Warning','Shift is closed.');")
                        End If
                    Else
                        btSave.Enabled = False
                        txtShiftDate.Text = "Shift not opened."
                        RunScript("ShowError('Warning','Shift is closed.');")
                    End If
                Else
                    txtShiftDate.Style.Add("display", "none")
                End If
            Else
                txtShiftDate.Style.Add("display", "none")
            End If
        Else
            txtShiftDate.Style.Add("display", "none")
        End If
    End Sub


    ''' <summary>
    ''' Handles the footer commands: ShowCurrency reveals the currency picker, Add puts the picked
    ''' currency into the list. FillCurrency also calls it directly to add the default currency.
    ''' </summary>
    Protected Sub rptItemSelection_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptItemSelection.ItemCommand
        Try
            Dim CurrencyDr As DataRow
            Dim SelectedCurrency As New DataTable
            SelectedCurrency.Columns.Add("CR_CODE")
            SelectedCurrency.Columns.Add("CR_NAME")
            ' The columns mirror the hidden fields and inputs of each denomination row, so
            ' ItemDataBound can bind these rows to the same grid template.
            _dtDenominations.Columns.Add("CR_CODE")
            _dtDenominations.Columns.Add("CDC_DENOTYPE")
            _dtDenominations.Columns.Add("CDN_DENOMINATION", GetType(Decimal))
            _dtDenominations.Columns.Add("CDN_SLNO", GetType(Decimal))
            _dtDenominations.Columns.Add("CDC_DESC")
            _dtDenominations.Columns.Add("NCURRENCY")
            _dtDenominations.Columns.Add("NCOIN")
            _dtDenominations.Columns.Add("VALUE", GetType(Decimal))
            If e.CommandName = "ShowCurrency" Then
                CType(e.Item.FindControl("ddlCurrency"), DropDownList).Visible = True
                CType(e.Item.FindControl("btnAdd"), Button).Visible = True
                CType(e.Item.FindControl("lnkbtnShow"), LinkButton).Visible = False
                CType(e.Item.FindControl("ddlCurrency"), DropDownList).Focus()
                If rptItemSelection.Items.Count > 0 Then
                    ' Fires the client blur handlers of every count box once currencies are shown,
                    ' so their client-side handling runs again after the postback.
                    RunScript("$('[id*=""txtNoOfCurrency""],[id*=""txtNoOfCoin""]').blur();")
                End If

            ElseIf e.CommandName = "Add" Then
                Dim grdDenominations As GridView
                ' Copies every currency already shown, except the picked one, along with each grid
                ' row and its typed counts, because the DataBind below recreates all items.
                For i As Integer = 0 To rptItemSelection.Items.Count - 1
                    ' Reaching the picked currency stops the Add: a warning is shown and the
                    ' handler exits before any rebinding, leaving the screen as it was. Example:
                    ' with USD and EUR shown and EUR picked, USD is copied, then EUR matches and
                    ' nothing changes.
                    If CType(rptItemSelection.Items(i).FindControl("hdnCurrencyCode"), HtmlInputHidden).Value <> CType(e.Item.FindControl("ddlCurrency"), DropDownList).SelectedValue Then
                        CurrencyDr = SelectedCurrency.NewRow
                        CurrencyDr("CR_CODE") = CType(rptItemSelection.Items(i).FindControl("hdnCurrencyCode"), HtmlInputHidden).Value
                        CurrencyDr("CR_NAME") = CType(rptItemSelection.Items(i).FindControl("lblCurrency"), Label).Text
                        SelectedCurrency.Rows.Add(CurrencyDr)
                        grdDenominations = CType(rptItemSelection.Items(i).FindControl("grdDenominations"), GridView)
                        For grdRowNo As Integer = 0 To grdDenominations.Rows.Count - 1
                            CurrencyDr = _dtDenominations.NewRow
                            CurrencyDr("CR_CODE") = CType(rptItemSelection.Items(i).FindControl("hdnCurrencyCode"), HtmlInputHidden).Value
                            CurrencyDr("CDC_DENOTYPE") = CType(grdDenominations.Rows(grdRowNo).FindControl("hdnDemnType"), HtmlInputHidden).Value
                            CurrencyDr("CDN_DENOMINATION") = CType(grdDenominations.Rows(grdRowNo).FindControl("hdnDemnValue"), HtmlInputHidden).Value
                            CurrencyDr("CDN_SLNO") = CType(grdDenominations.Rows(grdRowNo).FindControl("hdnDemnSerial"), HtmlInputHidden).Value
                            CurrencyDr("CDC_DESC") = CType(grdDenominations.Rows(grdRowNo).FindControl("lblDenomination"), Label).Text
                            CurrencyDr("NCURRENCY") = CType(grdDenominations.Rows(grdRowNo).FindControl("txtNoOfCurrency"), HtmlInputText).Value
                            CurrencyDr("NCOIN") = CType(grdDenominations.Rows(grdRowNo).FindControl("txtNoOfCoin"), HtmlInputText).Value
                            ' A blank row value is stored as 0 so the Decimal VALUE column and its
                            ' SUM in ItemDataBound do not fail on an empty string.
                            If CType(grdDenominations.Rows(grdRowNo).FindControl("hdnValue"), HtmlInputHidden).Value = "" Then
                                CurrencyDr("VALUE") = 0
                            Else
                                CurrencyDr("VALUE") = CType(grdDenominations.Rows(grdRowNo).FindControl("hdnValue"), HtmlInputHidden).Value
                            End If
                            _dtDenominations.Rows.Add(CurrencyDr)
                            RunScript("$('#btnPrint').hide();$('#btSave').show();")
                        Next
                    Else
                        RunScript("ShowError('Warning','Currency already added.');")
                        RunScript("$('[id*=""txtNoOfCurrency""],[id*=""txtNoOfCoin""]').blur();")
                        Exit Sub
                    End If
                Next
                ' The new currency is appended after the copied ones, so it appears last in the
                ' list.
                CurrencyDr = SelectedCurrency.NewRow
                CurrencyDr("CR_CODE") = CType(e.Item.FindControl("ddlCurrency"), DropDownList).SelectedValue
                CurrencyDr("CR_NAME") = CType(e.Item.FindControl("ddlCurrency"), DropDownList).SelectedItem.Text
                SelectedCurrency.Rows.Add(CurrencyDr)
                If SelectedCurrency.Rows.Count > 0 Then
                    rptItemSelection.DataSource = SelectedCurrency
                    rptItemSelection.DataBind()
                    ' DataBind recreated the footer, so its dropdown must be filled again;
                    ' ItemDataBound has already set ViewState("Added") to "Y", so the default
                    ' currency is not added a second time.
                    FillCurrency()
                End If


                CType(e.Item.FindControl("ddlCurrency"), DropDownList).Visible = False
                CType(e.Item.FindControl("btnAdd"), Button).Visible = False
                CType(e.Item.FindControl("lnkbtnShow"), LinkButton).Visible = False
                RunScript("$('#btnPrint').hide();$('#btSave').show();")
            End If
        Catch ex As Exception
            Dim Gen As New GenFunction
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Add/Remove Currency.');")
        End Try
    End Sub

    ''' <summary>
    ''' Binds each currency's denomination grid from one of three sources: a saved close when
    ''' hdnCashCloseSlNo is set, rows held in _dtDenominations when they contain the currency, or
    ''' blank denominations from the BLL.
    ''' </summary>
    Protected Sub rptItemSelection_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptItemSelection.ItemDataBound
        Try
            If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then
                Dim grdDenominations As GridView
                Dim Dt As DataTable
                Dim CashCloseBll As New CashCloseBLL
                grdDenominations = CType(e.Item.FindControl("grdDenominations"), GridView)
                If hdnCashCloseSlNo.Value <> "" Then
                    Dt = CashCloseBll.GetCurrencyDenominations(CType(e.Item.FindControl("hdnCurrencyCode"), HtmlInputHidden).Value, hdnCashCloseSlNo.Value)
                    ' SUM over no rows gives DBNull, whose string is empty, so the total label
                    ' stays blank. Example: saved values 500 and 20.5 show "Total 520.50".
                    If Dt.Compute("SUM(VALUE)", "").ToString <> "" Then
                        CType(e.Item.FindControl("lblTotalAmount"), Label).Text = "Total " & Format(Dt.Compute("SUM(VALUE)", ""), "0.00")
                    End If
                    grdDenominations.DataSource = Dt
                Else
                    ' No held rows for this currency means it was just added, so it gets blank
                    ' denominations for the currency.
                    If _dtDenominations.Select("CR_CODE='" & CType(e.Item.FindControl("hdnCurrencyCode"), HtmlInputHidden).Value & "'").Length = 0 Then
                        Dt = CashCloseBll.GetCurrencyDenominations(CType(e.Item.FindControl("hdnCurrencyCode"), HtmlInputHidden).Value, "")
                        grdDenominations.DataSource = Dt
                    Else
                        grdDenominations.DataSource = _dtDenominations.Select("CR_CODE='" & CType(e.Item.FindControl("hdnCurrencyCode"), HtmlInputHidden).Value & "'")
                        ' The total is shown only when positive and uses the sum's own ToString,
                        ' not the 0.00 format used for saved closes.
                        If _dtDenominations.Compute("SUM(VALUE)", "CR_CODE='" & CType(e.Item.FindControl("hdnCurrencyCode"), HtmlInputHidden).Value & "'") > 0 Then
                            CType(e.Item.FindControl("lblTotalAmount"), Label).Text = "Total " & _dtDenominations.Compute("SUM(VALUE)", "CR_CODE='" & CType(e.Item.FindControl("hdnCurrencyCode"), HtmlInputHidden).Value & "'").ToString
                        End If
                    End If
                End If

                grdDenominations.DataBind()
                grdDenominations.Focus()
                ' Marks that at least one currency item is bound, so FillCurrency does not add the
                ' default currency again.
                ViewState("Added") = "Y"
            ElseIf e.Item.ItemType = ListItemType.Footer Then
                ' Both modes hide the footer and the .test elements here; LoadCashClose registers
                ' scripts later that show them again in entry mode.
                If hdnCashCloseSlNo.Value <> "" Then
                    RunScript("$('#trFooter').hide();")
                    RunScript("$('.test').hide();")
                Else
                    RunScript("$('#trFooter').hide();")
                    RunScript("$('.test').hide();")
                End If
            End If
        Catch ex As Exception
            Dim Gen As New GenFunction
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' Users whose CL menu data includes CL_EDIT_CASHCLOSE are sent to CashCloseView.aspx in edit
    ''' mode, keeping Module=CL when the request had it; all others get this page's read-only list.
    ''' </summary>
    Protected Sub btnView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnView.Click
        Try
            btnPrint.Visible = False
            Dim MenuPermittedDataTable As DataTable
            Dim MenuBll As New MenuBLL
            MenuPermittedDataTable = MenuBll.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CL", "S", "")

            If MenuPermittedDataTable.Select("CMENU_UNIQUEID='CL_EDIT_CASHCLOSE'").Length > 0 Then
                Dim moduleCode As String = Request("Module")
                If moduleCode = "CL" Then
                    Response.Redirect("CashCloseView.aspx?mode=E&Module=CL")
                Else
                    Response.Redirect("CashCloseView.aspx?mode=E")
                End If
            Else
                FillCashCloseList()
            End If

        Catch ex As Exception
            Dim Gen As New GenFunction
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The list is not kept between requests, so changing pages reloads it from the BLL for the new
    ''' page index.
    ''' </summary>
    Protected Sub grdCashClose_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdCashClose.PageIndexChanging
        grdCashClose.PageIndex = e.NewPageIndex
        FillCashCloseList()
    End Sub


    ''' <summary>
    ''' Opens a saved close read-only from the list. The row's CommandArgument is the close serial;
    ''' it is stored in hdnCashCloseSlNo before DataBind so ItemDataBound loads that close's saved
    ''' counts.
    ''' </summary>
    Protected Sub grdCashClose_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles grdCashClose.RowCommand
        Try
            divView.Visible = False
            divItemSelection.Visible = True
            Dim CashCloseBll As New CashCloseBLL
            Dim dt As DataTable
            lblStartDate.Visible = True
            If e.CommandName = "View" Then
                dt = CashCloseBll.LoadCashClose(e.CommandArgument)
                hdnCashCloseSlNo.Value = e.CommandArgument
                rptItemSelection.DataSource = dt
                rptItemSelection.DataBind()
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    btnPrint.Visible = True
                    ' The period is taken from the first row and formatted with the invariant
                    ' culture, so the AM/PM marker does not depend on the server's culture.
                    lblStartDate.Text = "Cash Close From <b>" & CType(dt.Rows(0)("CMD_STARTDATE"), Date).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture) & "</b>"
                    lblStartDate.Text = lblStartDate.Text & " To <b>" & CType(dt.Rows(0)("CMD_DATE"), Date).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture) & "</b>"
                    RunScript("$('.test').hide();")
                Else
                    btnPrint.Visible = False
                    RunScript("ShowError('Error','No Cash Close Data.');")
                End If
                btnView.Visible = True
                ' Kept for printing the close being viewed, as Save does for a new one.
                hdnPrintSerial.Value = e.CommandArgument
                ' Inputs are disabled only in the browser; server-side Enabled values stay as they
                ' are.
                DisableControls()
            End If
        Catch ex As Exception
            Dim Gen As New GenFunction
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Load Cash Close.');")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the footer currency dropdown, then adds the default currency if needed. The footer is
    ''' the repeater's last control, and FindControl starts from its first child.
    ''' </summary>
    Private Sub FillCurrency()
        Dim Dt As DataTable
        Dim CashCloseBll As New CashCloseBLL
        Dt = CashCloseBll.GetCurrency
        Dim ddlCurrency As DropDownList
        ddlCurrency = CType(rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0).FindControl("ddlCurrency"), DropDownList)
        ddlCurrency.DataSource = Dt
        ddlCurrency.DataValueField = "CR_CODE"
        ddlCurrency.DataTextField = "CR_NAME"
        ddlCurrency.DataBind()

        ' -------Binding Default-----
        If Dt.Select("DEFCURRENCY='Y'").Length = 1 And ViewState("Added") <> "Y" Then
            'To add the denominations for the default currency
            Dim btnAdd As Button
            ' Builds the same event arguments the Add button would raise, with the footer item as
            ' the source item, so the handler reads the dropdown as just bound.
            Dim FooterControl As Control = rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0)
            btnAdd = CType(FooterControl.FindControl("btnAdd"), Button)
            Dim CmdEv As New CommandEventArgs(btnAdd.CommandName, btnAdd.CommandArgument)
            Dim CmdRepEv As New RepeaterCommandEventArgs(rptItemSelection.Controls(rptItemSelection.Controls.Count - 1), btnAdd, CmdEv)
            rptItemSelection_ItemCommand(btnAdd, CmdRepEv)

        End If
    End Sub

    ''' <summary>
    ''' Switches to list mode by hiding the entry area and start date controls and showing the
    ''' session user's closes; returns True only when rows were found.
    ''' </summary>
    Public Function FillCashCloseList() As Boolean
        Try
            lblStartDate.Visible = False
            divItemSelection.Visible = False
            divView.Visible = True
            btnView.Visible = False
            spnStartDate.Visible = False
            Dim dt As DataTable
            Dim CashCloseBll As New CashCloseBLL
            dt = CashCloseBll.LoadCashCloseList(Session("UserCode"))
            If dt.Rows.Count > 0 Then
                grdCashClose.DataSource = dt
                grdCashClose.DataBind()
                Return True
            Else
                ' Binding Nothing clears rows left from an earlier page before the "No Data Found"
                ' warning.
                grdCashClose.DataSource = Nothing
                grdCashClose.DataBind()
                RunScript("ShowError('Warning','No Data Found.');")
                Return False
            End If
        Catch ex As Exception
            Dim Gen As New GenFunction
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Load Cash Close.');")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Registers a client script for this response; when addScriptTag is True the script is wrapped
    ''' in a jQuery document-ready callback, and the final True argument makes the ScriptManager add
    ''' the script tags.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' ScriptManager skips a second block with the same type and key, so the key combines the
        ' current time with Rnd to keep several scripts in one request apart.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Checks the input, collects every denomination row into a CashCloseDto and saves it through
    ''' the BLL; returns True when the save call finishes, even if no serial comes back.
    ''' </summary>
    Private Function Save() As Boolean
        Dim GenFun As New GenFunction
        Try
            Dim CashCloseDto As New CashCloseDto
            Dim DenominationDto As DenominationDto
            Dim DenominationList As New List(Of DenominationDto)
            Dim CashCloseBll As New CashCloseBLL
            Dim grdDenominations As GridView
            Dim CashcloseSerial As String
            Dim Shiftflag As String
            If rptItemSelection.Items.Count = 0 Then
                RunScript("ShowError('Warning','No Data to Save')")
                Return False
            End If
            ' The start date span is visible only when no earlier close exists, so only then must
            ' the user type a start date.
            If spnStartDate.Visible = True Then
                If txtStartDate.Value.Trim() = "" Then
                    RunScript("ShowError('Warning','Start date cannot be blank');")
                    txtStartDate.Focus()
                    Return False
                End If
                ' ConvertToDate fills dStartDate when the text matches dd/MM/yyyy; failing text is
                ' rejected before any save.
                If GenFun.ConvertToDate(txtStartDate.Value.Trim(), dStartDate, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Warning','Invalid start date');")
                    txtStartDate.Focus()
                    Return False
                End If
                ' Compared against Date.Today, so any date up to today is accepted, matching the
                ' datepicker's maxDate.
                If dStartDate > Date.Today Then
                    RunScript("ShowError('Warning','Start date should be less than current date');")
                    txtStartDate.Focus()
                    Return False
                End If
            ElseIf txtStartDate.Value.Trim() <> "" Then
            End If

            ' Reads each grid row of each currency; Val turns a blank or non-numeric box into 0
            ' and reads leading digits, so "12abc" counts as 12.
            For rptRowNo As Integer = 0 To rptItemSelection.Items.Count - 1
                grdDenominations = CType(rptItemSelection.Items(rptRowNo).FindControl("grdDenominations"), GridView)
                For grdRowNo As Integer = 0 To grdDenominations.Rows.Count - 1
                    DenominationDto = New DenominationDto
                    DenominationDto.DenominationSerial = CType(grdDenominations.Rows(grdRowNo).FindControl("hdnDemnSerial"), HtmlInputHidden).Value
                    DenominationDto.DenominationValue = Val(CType(grdDenominations.Rows(grdRowNo).FindControl("hdnDemnValue"), HtmlInputHidden).Value)
                    DenominationDto.DenominationType = CType(grdDenominations.Rows(grdRowNo).FindControl("hdnDemnType"), HtmlInputHidden).Value
                    DenominationDto.NoOfCoin = Val(CType(grdDenominations.Rows(grdRowNo).FindControl("txtNoOfCoin"), HtmlInputText).Value)
                    DenominationDto.NoOfCurrency = Val(CType(grdDenominations.Rows(grdRowNo).FindControl("txtNoOfCurrency"), HtmlInputText).Value)
                    DenominationList.Add(DenominationDto)
                Next
            Next
            Shiftflag = CashCloseBll.Shiftflagvalue()
            If Not Shiftflag Is Nothing Then
                If Shiftflag <> "" Then
                    If Shiftflag <> "Y" Then
                    End If

                End If
            End If



            CashCloseDto.DenominationList = DenominationList
            CashCloseDto.StartDate = dStartDate
            CashCloseDto.UserCode = Session("UserCode")
            CashCloseDto.MultiHospitalCode = Session("HoCode")
            ' The BLL returns the new close serial; an empty result leaves the print controls
            ' unchanged.
            CashcloseSerial = CashCloseBll.Save(CashCloseDto)
            ' With no denomination rows the print button is hidden, since there is nothing to
            ' print.
            If DenominationList.Count = 0 Then
                btnPrint.Visible = False
            Else
                If CashcloseSerial <> "" Then
                    hdnPrintSerial.Value = CashcloseSerial
                    RunScript("$('.test').hide();")
                    RunScript("ShowSuccess();")
                    hdnActionState.Value = "Print"
                    ' Asks whether to print through GenFunction's own RunScript, next to the
                    ' success message.
                    GenFun.RunScript(Me, "UserMsgBox('Do you want to print ?','Print Confirmation')", False)
                    RunScript("$('.test').show();")
                    btnPrint.Visible = True
                End If
            End If

            btnView.Visible = True
            ' Runs the shift check again after saving so Save reflects the shift status as it now
            ' stands.
            checkshift()
            Return True
        Catch ex As Exception
            GenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Save.');")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Disables every input, select and textarea in the browser except View and Print, inside a
    ''' document-ready callback so the elements exist when it runs.
    ''' </summary>
    Private Sub DisableControls()
        Try
            RunScript("$('input, select,  textarea').attr('disabled','disabled');$('#btnView,#btnPrint').removeAttr('disabled')", True)
        Catch ex As Exception
            Dim Gen As New GenFunction
            Gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the .TableData elements and keeps Save disabled until LoadCashClose enables it again,
    ''' for example on Cancel.
    ''' </summary>
    Protected Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        RunScript("$('.TableData').css('display', 'none');")
        btSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns to fresh entry mode; LoadCashClose clears the viewed serial and the Added flag, so
    ''' the default currency is added again.
    ''' </summary>
    Protected Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        LoadCashClose()
    End Sub
End Class
