Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class Indent_CashCloseViewNew
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' crcode and crname are filled from the first row of a cash-close record in
    ''' rptCollection_ItemCommand. As plain page fields they keep their values only for the current
    ''' request. crcode is passed on to FillCurrency when a row is edited.
    ''' </summary>
    Dim crcode As String
    Dim crname As String
    ''' <summary>
    ''' Helper used for the session check, date parsing and formatting, registering client scripts
    ''' and error logging.
    ''' </summary>
    Dim _genFun As New GenFunction

    ''' <summary>
    ''' On the first load the date range is set to its defaults and the list is filled. On later
    ''' postbacks only Datepicker() is re-run on the client, and the list is reloaded only by the
    ''' button handlers.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' CheckSession runs before any other step of the load.
            _genFun.CheckSession()
            If Not Page.IsPostBack Then
                ' The start date is today minus three days, so the default range covers four
                ' calendar days including today. Invariant culture keeps the '/' separator
                ' whatever the server culture is, which matches the dd/MM/yyyy pattern that
                ' LoadRepeater parses.
                txtStartDate.Value = Date.Now.Date.AddDays(-3).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                txtEndDate.Value = Date.Now.Date.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                LoadRepeater()
            Else
                RunScript("Datepicker();", False)
            End If
        Catch ex As Exception


            ' The message goes to the browser through ShowError, and the full exception is logged
            ' with the method name and the raw URL. Every handler below repeats this pattern.
            Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    Protected Sub btnView_ServerClick(sender As Object, e As EventArgs) Handles btnView.ServerClick
        LoadRepeater()
    End Sub

    ''' <summary>
    ''' LoadRepeater checks both date boxes, fetches the cash-close list for the hospital in
    ''' Session("HoCode") and the user filter, and puts the page in list mode. It is the refresh
    ''' path used by the first load, the View and Clear buttons, and Back.
    ''' </summary>
    Public Function LoadRepeater() As Boolean
        Try
            Dim _coll As DataTable

            Dim _dat As Date
            Dim _Enddate As Date


            ' Each date is checked for empty text first and then parsed as dd/MM/yyyy. On either
            ' failure a warning is shown, focus moves to that box, and the function leaves before
            ' any query, so the repeater keeps its previous rows.
            If txtStartDate.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Enter from date');", False)
                txtStartDate.Focus()
                Exit Function
            Else
                If _genFun.ConvertToDate(txtStartDate.Value, _dat, "dd/MM/yyyy") = False Then
                    _genFun.RunScript(Me, "ShowError('Warning','Error in From Date')", False)
                    txtStartDate.Focus()
                    Exit Function
                End If
            End If

            If txtEndDate.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Enter to date');", False)
                txtEndDate.Focus()
                Exit Function
            Else
                If _genFun.ConvertToDate(txtEndDate.Value, _Enddate, "dd/MM/yyyy") = False Then
                    _genFun.RunScript(Me, "ShowError('Warning','Error in to Date')", False)
                    txtEndDate.Focus()
                    Exit Function
                End If
            End If


            Dim _BLL As New CashCloseBLL


            ' When the user name box is empty, hidUserName is also cleared. The box text itself is
            ' passed as the filter below either way, including when it is empty.
            If txtUserName.Value = "" Then
                hidUserName.Value = ""
            Else
                lblTotalAmount.Visible = False

            End If

            ' The two dates go in as parsed Date values and the hospital code is read from the
            ' session.
            _coll = _BLL.LoadCashCloseListView(_dat, _Enddate, Session("HoCode"), txtUserName.Value)

            ' Both branches hide the edit and view controls (Back, Save, the denomination panel
            ' and rows tr1 to tr3) and show View. They differ only in what the repeater is bound
            ' to and in the warning.
            If _coll.Rows.Count > 0 Then
                btback.Visible = False
                btSave.Visible = False
                UpdatePanel1.Visible = False
                btnView.Visible = True
                tr1.Visible = False
                tr2.Visible = False
                tr3.Visible = False
                rptCollection.DataSource = _coll
                rptCollection.DataBind()

            Else
                btback.Visible = False
                btSave.Visible = False
                UpdatePanel1.Visible = False
                btnView.Visible = True
                tr1.Visible = False
                tr2.Visible = False
                tr3.Visible = False
                _genFun.RunScript(Me, "ShowError('Warning','No Data found')", False)
                ' Binding Nothing removes rows left over from an earlier search, so an empty
                ' result shows no stale records.
                rptCollection.DataSource = Nothing
                rptCollection.DataBind()
            End If
        Catch ex As Exception

            Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Function

    ''' <summary>
    ''' RunScript registers the script through ScriptManager, so it runs after both full and
    ''' UpdatePanel postbacks. With addScriptTag set, the script is wrapped in a jQuery
    ''' document-ready handler.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)

        If addScriptTag Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' The key mixes the current time, to the second, with a Rnd value, because only one block
        ' is emitted per type and key.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), (DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500))), Script, True)


    End Sub

    ''' <summary>
    ''' The command argument is the cash-close serial of the clicked row. It is kept in
    ''' hdnPrintSerial and hdnCmcSlno so that later postbacks, such as btSave_Click, can still read
    ''' it.
    ''' </summary>
    Protected Sub rptCollection_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptCollection.ItemCommand
        Dim cmcSl As String = e.CommandArgument
        hdnPrintSerial.Value = e.CommandArgument
        hdnCmcSlno.Value = cmcSl

        Dim BLL As New CashCloseBLL
        ' ViewRow shows the stored denominations read-only. EditRow first checks the edit right
        ' and then builds an editable grid through FillCurrency.
        If e.CommandName = "ViewRow" Then
            btnView.Visible = False
            Try
                Dim _dty As DataTable
                Dim _dtcur As DataTable


                _dtcur = BLL.GetCurrency()
                If cmcSl <> "" Then
                    rptCollection.Visible = False
                    hdnViewS.Value = "Viewing"
                    _dty = BLL.CashClosePrintDup(cmcSl)
                    If _dty.Rows.Count > 0 Then
                        grdDenominations.DataSource = _dty
                        lblTotalAmount.Visible = True
                        ' The total is the column sum of CDN_TOTALAMOUNT, shown as 0.00 when
                        ' Compute returns DBNull. For example, row amounts of 500 and 120.5
                        ' display "Total 620.50".
                        lblTotalAmount.Text = "Total " & Format(IIf(IsDBNull(_dty.Compute("SUM(CDN_TOTALAMOUNT)", "")), 0, _dty.Compute("SUM(CDN_TOTALAMOUNT)", "")), "0.00")
                        crcode = _dty.Rows(0)("cr_code")
                        crname = _dty.Rows(0)("cr_name")

                        ' The same sum is computed again to decide about printing: only a total
                        ' above zero shows Print.
                        Dim amount1 As Object = IIf(IsDBNull(_dty.Compute("SUM(CDN_TOTALAMOUNT)", "")), 0, _dty.Compute("SUM(CDN_TOTALAMOUNT)", ""))
                        If amount1 > 0 Then
                            btnPrint.Visible = True
                        Else
                            btnPrint.Visible = False
                        End If
                        grdDenominations.DataBind()
                        grdDenominations.Focus()
                        ' The coin and note boxes of every row are disabled so the view cannot be
                        ' edited. This has to come after DataBind, because the rows only exist
                        ' once the grid is bound.
                        For r As Integer = 0 To grdDenominations.Rows.Count - 1
                            CType(grdDenominations.Rows(r).FindControl("txtNoOfCoin"), HtmlInputText).Attributes.Add("disabled", True)
                            CType(grdDenominations.Rows(r).FindControl("txtNoOfCurrency"), HtmlInputText).Attributes.Add("disabled", True)
                        Next
                    Else
                        btnPrint.Visible = False
                        lblTotalAmount.Visible = False
                        lblTotalAmount.Text = ""
                        grdDenominations.DataSource = Nothing
                        grdDenominations.DataBind()
                    End If


                    ' View mode hides the list, its container and the criteria row. It shows Back,
                    ' the denomination panel and rows tr1 to tr3, and keeps Save hidden.
                    divView.Visible = False
                    btback.Visible = True
                    btSave.Visible = False
                    trCriteria.Visible = False
                    tr1.Visible = True
                    UpdatePanel1.Visible = True
                    tr3.Visible = True
                    tr2.Visible = True
                Else
                    ' An empty serial raises an exception, which the catch below turns into an
                    ' on-screen error and a log entry.
                    Throw New Exception("CMCSLNO IS NOT GETTING")
                End If
            Catch ex As Exception
                Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message
                _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        ElseIf e.CommandName = "EditRow" Then
            btnView.Visible = False
            Try

                Dim menuBll As New MenuBLL

                Dim dt1 As DataTable
                ' The user's menu rights for module "CL" are loaded, and the edit right is the
                ' presence of a row with CMENU_UNIQUEID CL_EDIT_CASHCLOSE.
                ' rptCollection_ItemDataBound uses the same test to hide the edit button, and here
                ' it is checked again on the server before anything is loaded.
                dt1 = menuBll.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CL", "S", "")
                If dt1.Select("CMENU_UNIQUEID='CL_EDIT_CASHCLOSE'").Length > 0 Then

                    If cmcSl <> "" Then
                        Dim _dty As DataTable
                        ' Here the record is read only to confirm that it exists and to take its
                        ' currency code for FillCurrency.
                        _dty = BLL.CashClosePrintDup(cmcSl)
                        If _dty.Rows.Count > 0 Then
                            crcode = _dty.Rows(0)("cr_code")
                            crname = _dty.Rows(0)("cr_name")
                            rptCollection.Visible = False
                            trCriteria.Visible = False
                            tr3.Visible = True
                            btnPrint.Visible = True
                            hdnPrintSerial.Value = cmcSl
                            ' hdnCmcSlno was set from the command argument at the top of this
                            ' handler, so it holds the same serial as cmcSl.
                            FillCurrency(hdnCmcSlno.Value, crcode)

                        Else
                            Me.RunScript("ShowError('Warning','Cash Close Details Not Found.');", False)
                            grdDenominations.DataSource = Nothing
                            grdDenominations.DataBind()
                        End If

                    Else
                        Throw New Exception("CMCSLNO IS NOT GETTING")
                    End If

                Else
                    Me.RunScript("ShowError('Warning','Have no rights to Edit');", False)

                    Exit Sub

                End If


            Catch ex As Exception
                Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message
                _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' FillCurrency loads the editable denomination rows for one cash close and currency, switches
    ''' to edit mode with Save and Back shown, and displays the total. It stores the serial in
    ''' hdnCmcSlno for btSave_Click to use.
    ''' </summary>
    Private Sub FillCurrency(cmcSlno As String, Optional CrCode As String = "")

        Try
            Dim _BLL As New CashCloseBLL
            Dim _dset As DataTable
            hdnCmcSlno.Value = cmcSlno
            _dset = _BLL.LoadCashCloseEditView(cmcSlno, CrCode)


            btSave.Enabled = True
            UpdatePanel1.Visible = True

            divView.Visible = False

            btSave.Visible = True
            btback.Visible = True


            tr1.Visible = True
            tr2.Visible = True

            grdDenominations.DataSource = _dset
            grdDenominations.DataBind()
            ' The us_code of the first row is kept in hdnAUsCode and later copied into every saved
            ' DenominationDto as adUserCode, with a null stored as an empty string. If the table
            ' has no rows, Rows(0) raises an exception; the grid has already been bound empty by
            ' then, and the catch below reports the error.
            hdnAUsCode.Value = CType(IIf(IsDBNull(_dset.Rows(0)("us_code")) = True, "", _dset.Rows(0)("us_code")), String)


            lblTotalAmount.Visible = True
            lblTotalAmount.Text = "Total " & Format(_dset.Compute("SUM(CDN_TOTALAMOUNT)", ""), "0.00")

            ' Print is decided by reading the label back. For example, "Total 620.50" with "Total"
            ' removed and trimmed gives 620.5 through Val, so Print is shown only when the total
            ' is above zero.
            If Val(lblTotalAmount.Text.Replace("Total", "").Trim) > 0 Then
                btnPrint.Visible = True
            Else
                btnPrint.Visible = False
            End If


        Catch ex As Exception
            Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Save turns each grid row with a positive note or coin count into a DenominationDto. It
    ''' attaches the list to a CashCloseDto together with the session user and hospital, and updates
    ''' the cash close whose serial is held in hdnCmcSlno.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click

        Try
            Dim _cashCloseDto As New CashCloseDto
            Dim _DenominationDto As DenominationDto
            Dim _DenominationDtoList As New List(Of DenominationDto)
            Dim _cashCloseBll As New CashCloseBLL
            Dim ShiftFlag As String


            Dim Total_Cash As Integer
            Dim DenominationAmount As Integer

            For i As Integer = 0 To grdDenominations.Rows.Count - 1

                ' Rows where both counts are blank or zero are skipped, so only denominations the
                ' user entered are sent. Val turns blank or non-numeric text into 0.
                If Val(CType(grdDenominations.Rows(i).FindControl("txtNoOfCurrency"), HtmlInputText).Value) > 0 Or _
                    Val(CType(grdDenominations.Rows(i).FindControl("txtNoOfCoin"), HtmlInputText).Value) > 0 Then
                    _DenominationDto = New DenominationDto

                    ' The serial, value and type come from hidden fields bound into each grid row.
                    _DenominationDto.DenominationSerial = Val(CType(grdDenominations.Rows(i).FindControl("hdnDemnSerial"), HtmlInputHidden).Value)
                    _DenominationDto.DenominationValue = CType(Val(CType(grdDenominations.Rows(i).FindControl("hdnDemnValue"), HtmlInputHidden).Value), Decimal)
                    ' Converting to Char keeps only the first character of the hidden type value.
                    _DenominationDto.DenominationType = CType(CType(grdDenominations.Rows(i).FindControl("hdnDemnType"), HtmlInputHidden).Value, Char)
                    _DenominationDto.NoOfCoin = Val(CType(grdDenominations.Rows(i).FindControl("txtNoOfCoin"), HtmlInputText).Value)
                    _DenominationDto.NoOfCurrency = Val(CType(grdDenominations.Rows(i).FindControl("txtNoOfCurrency"), HtmlInputText).Value)
                    _DenominationDto.adUserCode = hdnAUsCode.Value

                    _DenominationDtoList.Add(_DenominationDto)

                    DenominationAmount = _DenominationDto.NoOfCurrency * _DenominationDto.DenominationValue
                End If

                Total_Cash += DenominationAmount
            Next


            _cashCloseDto.DenominationList = _DenominationDtoList
            _cashCloseDto.UserCode = Session("UserCode")
            _cashCloseDto.MultiHospitalCode = Session("HoCode")
            ' When the shift flag is a non-empty value other than "Y" and no row has been entered,
            ' the save is refused with a warning, and the boxes and the total are cleared. When
            ' the flag is "Y", empty or Nothing, an empty list still goes on to the update.
            ShiftFlag = _cashCloseBll.Shiftflagvalue()

            If ShiftFlag IsNot Nothing AndAlso ShiftFlag <> "" AndAlso ShiftFlag <> "Y" AndAlso _DenominationDtoList.Count = 0 Then
                RunScript("ShowError('Warning','No Entry Found...');", False)

                ClearDenominationEntries()
                lblTotalAmount.Visible = False
                Exit Sub
            End If

            ' Only a True result shows the success message and returns to the list through Back. A
            ' False result leaves the edit screen as it is, with no message.
            If _cashCloseBll.UpdateCloseDenominationView(_cashCloseDto, hdnCmcSlno.Value) Then

                RunScript("ShowSuccess();", False)
                Back()
            End If


        Catch ex As Exception

            Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the coin box, note box and amount label of every grid row without rebinding, so the
    ''' hidden denomination fields stay in place.
    ''' </summary>
    Protected Sub ClearDenominationEntries()

        Try

            For i As Integer = 0 To grdDenominations.Rows.Count - 1

                CType(grdDenominations.Rows(i).FindControl("txtNoOfCoin"), HtmlInputText).Value = ""
                CType(grdDenominations.Rows(i).FindControl("txtNoOfCurrency"), HtmlInputText).Value = ""
                CType(grdDenominations.Rows(i).FindControl("lblAmount"), Label).Text = ""
            Next
        Catch ex As Exception
            Me.RunScript("ShowError('Error','" & ex.Message & "');", False) 'Displaying Message

            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Back leaves view or edit mode without saving anything.
    ''' </summary>
    Protected Sub btback_Click(sender As Object, e As EventArgs) Handles btback.Click


        Back()


    End Sub
    ''' <summary>
    ''' Header, footer and separator items are skipped. For data rows the edit image is shown only
    ''' to users who hold the CL_EDIT_CASHCLOSE right, and the menu data is fetched again for each
    ''' row.
    ''' </summary>
    Protected Sub rptCollection_ItemDataBound(sender As Object, e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptCollection.ItemDataBound
        If (e.Item.ItemType <> ListItemType.AlternatingItem) AndAlso (e.Item.ItemType <> ListItemType.Item) Then
            Return
        End If
        Dim item As RepeaterItem = e.Item

        Dim menuBll As New MenuBLL
        Dim dt As DataTable
        dt = menuBll.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CL", "S", "")

        Dim _Elimgbtn As ImageButton
        _Elimgbtn = item.FindControl("DietListingimgEdit")
        If dt.Select("CMENU_UNIQUEID='CL_EDIT_CASHCLOSE'").Length > 0 Then
            _Elimgbtn.Visible = True
        Else
            _Elimgbtn.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The header row is right-aligned only when the text of its last cell is exactly "Amount".
    ''' </summary>
    Protected Sub grdDenominations_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles grdDenominations.RowDataBound

        If e.Row.RowType = DataControlRowType.Header Then
            If e.Row.Cells(e.Row.Cells.Count - 1).Text = "Amount" Then
                e.Row.HorizontalAlign = HorizontalAlign.Right
            End If

        End If


    End Sub

    ''' <summary>
    ''' Back shows the list container, the criteria row and the repeater, hides the denomination
    ''' panel, and reloads through LoadRepeater, which also hides the edit controls. Errors here are
    ''' only logged, not shown to the user.
    ''' </summary>
    Protected Sub Back()
        Try

            divView.Visible = True
            UpdatePanel1.Visible = False
            divItemSelection.Visible = True
            UpdatePanel2.Visible = True
            rptCollection.Visible = True
            trCriteria.Visible = True


            LoadRepeater()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Clear resets the user filter to empty and the dates to the default three-day range,
    ''' formatted through GetDateString, and then reloads the list.
    ''' </summary>
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick
        txtUserName.Value = ""
        txtStartDate.Value = _genFun.GetDateString(Date.Today.Date.AddDays(-3), "dd/MM/yyyy")
        txtEndDate.Value = _genFun.GetDateString(Date.Today.Date, "dd/MM/yyyy")
        LoadRepeater()
    End Sub
End Class
