' Builds the server control tree for the "Cash Close" page and binds its rows. The tree holds a
' search row (user name, from and to dates, search, clear and close buttons), a repeater of
' closings, a grid of denominations with count boxes and amounts, a total label, and save, back
' and print buttons. The constructor caches the page's string resource and file dependencies in
' shared fields the first time the type is used. FrameworkInitialize then points the page at that
' resource, calls nested builder methods that create each control and add its children in render
' order, and turns on request validation. Repeater and grid cells get their text later, when
' DataBinding handlers read columns from each bound row.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Class collection_cashcloseview_aspx
    Inherits Indent_CashCloseViewNew
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Set by the first instance built, so the resource read and dependency wrapping in the
    ''' constructor happen once for the type rather than once per request.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the page's string resource for the whole type; FrameworkInitialize hands it to every
    ''' instance before any resource slice is read.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped form of the two dependency paths listed in the constructor, reused by every instance
    ''' in FrameworkInitialize.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' A new instance is made for each request. Only the first one fills the shared fields; every
    ''' instance sets its own virtual path and script timeout.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' Sets the app-relative path of this page's markup so the page resolves relative URLs from
        ' ~/Collection/.
        Me.AppRelativeVirtualPath = "~/Collection/CashCloseView.aspx"
        ' No lock is taken here, so the shared fields are only read after this block has filled
        ' them.
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' VB array bounds are inclusive, so (1) gives two slots, 0 and 1: one for the markup
            ' file and one for its code file.
            Dim dependencies(1) As String
            dependencies(0) = "~/Collection/CashCloseView.aspx"
            dependencies(1) = "~/Collection/CashCloseView.aspx.vb"
            ' Wraps the two paths into the form that AddWrappedFileDependencies later attaches to
            ' each response.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is measured in seconds and is set again on each new instance, so the value
        ' applies to every request for this page.
        Me.Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False means handlers named like Page_Load are not wired up by name; only handlers
    ''' that are attached explicitly run.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Builds the head's meta tag; the charset attribute goes through IAttributeAccessor because
    ''' HtmlMeta has no property for it, and Content stays empty.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlMeta
        Dim ctrl As New HtmlMeta()
        ctrl.Content = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("charset", "utf-8")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the title element with the fixed text "Cash Close" as its only child.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlTitle
        Dim ctrl As New HtmlTitle()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Cash Close"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Stylesheet link with a path relative to the page's own folder, so it points inside
    ''' ~/Collection/ while the later "../" paths climb out of it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "Css/CollectionStyle.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    ''' <summary>
    ''' Favicon link; "rel" is set before Href, but attribute order makes no difference to what the
    ''' link does.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As HtmlLink
        Dim ctrl As New HtmlLink()
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
        ctrl.Href = "../Img/favicon.ico"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "../css/EMRStyle.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    ''' <summary>
    ''' Links the jQuery UI theme stylesheet from a folder one level above the page.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        Return ctrl
    End Function

    ''' <summary>
    ''' Assembles the head from the six controls above. The order of the AddParsedSubObject calls
    ''' fixes the child indexes that __Render__control2 reads.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlHead
        Dim ctrl As New HtmlHead("head")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control3())
        parser.AddParsedSubObject(Me.__BuildControl__control4())
        parser.AddParsedSubObject(Me.__BuildControl__control5())
        parser.AddParsedSubObject(Me.__BuildControl__control6())
        parser.AddParsedSubObject(Me.__BuildControl__control7())
        parser.AddParsedSubObject(Me.__BuildControl__control8())
        ' Once a render delegate is set, the head no longer renders its children by itself;
        ' __Render__control2 has to write each one plus the text around them.
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
        Return ctrl
    End Function

    ''' <summary>
    ''' The head's children are rendered here by position, not by walking the collection. Index 0 to
    ''' 5 must match the order they are added in __BuildControl__control2; reordering either side
    ''' changes which tag lands where.
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        parameterContainer.Controls(4).RenderControl(__w)
        parameterContainer.Controls(5).RenderControl(__w)
        ' Writes the resource bytes from offset 0, length 3273. The next slice starts at 3273,
        ' exactly where this one ends, so the encoded Module value is dropped between two
        ' back-to-back slices.
        Me.WriteUTF8ResourceString(__w, 0, 3273, True)
        ' Request("Module") searches query string, form, cookies and server variables in that
        ' order. HtmlEncode escapes markup characters before writing, and an absent value writes
        ' nothing.
        __w.Write(System.Web.HttpUtility.HtmlEncode(Request("Module")))
        ' Second slice, 3273 + 12465 = 15738 bytes in total. The search row's resource literal
        ' starts at offset 15738, so the resource is read as one run of adjoining slices.
        Me.WriteUTF8ResourceString(__w, 3273, 12465, True)
    End Sub

    ''' <summary>
    ''' The update panels further down need this ScriptManager, and it is added to the form before
    ''' updPanel1 so it exists when they initialize.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As New ScriptManager()
        ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Free-text user name filter in the search row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtUserName() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtUserName = ctrl
        ctrl.ID = "txtUserName"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "User Name")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' Rendered as the maxlength attribute, so the browser stops typing after 10 characters.
        ctrl.MaxLength = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:95%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden companion to the user name box; it posts its value with the form and nothing in this
    ''' class reads or writes it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidUserName() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidUserName = ctrl
        ctrl.ID = "hidUserName"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Start-date box. Clicking it runs the client script NewCal with this box's id and a
    ''' day-month-year format.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtStartDate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtStartDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtStartDate"
        ' The id in the script string is typed out by hand and must stay equal to ctrl.ID. It
        ' matches the rendered id only while no naming container wraps this box and changes its
        ' client id.
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtStartDate', 'ddmmyyyy')")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Start Date")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:90%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field next to the start date, posted with the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnStartDate() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnStartDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnStartDate"
        Return ctrl
    End Function

    ''' <summary>
    ''' End-date box, built the same way as the start date. Its onclick passes 'txtEndDate', which
    ''' must stay in step with its ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEndDate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtEndDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtEndDate"
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtEndDate', 'ddmmyyyy')")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "End Date")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:90%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnEndDate() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnEndDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnEndDate"
        Return ctrl
    End Function

    ''' <summary>
    ''' Search button rendered as an input of type submit; its caption shows the Alt+R shortcut that
    ''' the accesskey attribute provides.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnView() As HtmlInputSubmit
        Dim ctrl As New HtmlInputSubmit()
        btnView = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        ctrl.Name = "btnView"
        ctrl.Value = "Search [Alt+R]"
        ctrl.ID = "btnView"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ' accesskey "R" is what makes the Alt+R in the caption work in browsers that use Alt for
        ' access keys.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;height:30px;margin-top:0px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    ''' <summary>
    ''' Clear button rendered as a button element of type submit, so pressing it posts the form like
    ''' the search button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnClear() As HtmlButton
        Dim ctrl As New HtmlButton()
        btnClear = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        ctrl.ID = "btnClear"
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "C")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to Clear")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;height:30px;margin-top:0px;")
        Dim parser As IParserAccessor = ctrl
        ' The caption is a child literal rather than a Value; the leading line break and spaces
        ' collapse to one space when the browser shows it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Clear [Alt+C]"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Close submit button hidden by inline display:none, so it is on the page but not visible
    ''' until script or a style change shows it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnClose() As HtmlInputSubmit
        Dim ctrl As New HtmlInputSubmit()
        btnClose = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        ctrl.Name = "btnClose"
        ctrl.Value = "Close"
        ctrl.ID = "btnClose"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px; display: none")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the one server-side cell of the criteria row. Its literals close that cell and open
    ''' further td elements in plain text, so the browser sees several columns while the server tree
    ''' holds a single cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        ' Resource literal at offset 15738, 332 bytes long, which begins the cell's content before
        ' the user name box; 15738 + 332 = 16070, where the repeater header's slice starts.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15738, 332, True))
        parser.AddParsedSubObject(Me.__BuildControltxtUserName())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlhidUserName())
        ' Closes the user name column and writes the "From Date" caption cell, then opens the cell
        ' that the start-date box lands in.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                       <td>" & vbCrLf & "                        From Date " & vbCrLf & "                       </td>" & vbCrLf & "                       <td>" & vbCrLf & "                       "))
        parser.AddParsedSubObject(Me.__BuildControltxtStartDate())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlhdnStartDate())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                       <td>" & vbCrLf & "                        To Date" & vbCrLf & "                       </td>" & vbCrLf & "                       <td>" & vbCrLf & "                       "))
        parser.AddParsedSubObject(Me.__BuildControltxtEndDate())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlhdnEndDate())
        ' Opens a right-aligned cell that the search button lands in; every button gets its own
        ' cell made the same way.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                       <td style=""text-align:right;"">" & vbCrLf & "                         "))
        parser.AddParsedSubObject(Me.__BuildControlbtnView())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                       <td>" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlbtnClear())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                       <td>" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControlbtnClose())
        ' Ends the last button cell and then closes tr and table in plain text, before the server
        ' row renders its own closing tags.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                       </td>" & vbCrLf & "                       </tr>" & vbCrLf & "                       </table>" & vbCrLf & "                          " & vbCrLf & "                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Puts the criteria cell into the row's Cells collection; the row renders exactly the cells
    ''' held there.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control11()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Criteria row. Keeping it as a server control lets page code reach it through trCriteria, for
    ''' example to hide the whole search bar.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltrCriteria() As HtmlTableRow
        Dim ctrl As New HtmlTableRow()
        trCriteria = ctrl
        ' TemplateControl = Me lets the row resolve relative paths and templates against this
        ' page.
        ctrl.TemplateControl = Me
        ctrl.ID = "trCriteria"
        Me.__BuildControl__control10(ctrl.Cells)
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field inside divView, posted with the form; nothing in this class sets it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidSelectedSlNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidSelectedSlNo = ctrl
        ctrl.ID = "hidSelectedSlNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field holding a value for client script or postback; it is empty when built and only
    ''' changes if set later.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnRights() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnRights = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnRights"
        Return ctrl
    End Function

    ''' <summary>
    ''' Repeater header template, built once each time the repeater binds. Its content is the
    ''' resource slice at 16070, 2177 bytes long, which ends at 18247 where the footer cell's slice
    ''' starts.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16070, 2177, True))
    End Sub

    ''' <summary>
    ''' Row markup for a repeater item, made of 11 fixed strings and 10 bound strings.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As DataBoundLiteralControl
        ' Renders as static 0, bound 0, static 1, bound 1, and so on up to bound 9, then static
        ' 10, so each fixed string ends where a bound value must go.
        Dim ctrl As New DataBoundLiteralControl(11, 10)
        ctrl.TemplateControl = Me
        ' Static strings with an even index end with title=' and the odd ones start with '>, so in
        ' each column the first bound value fills the title and the second fills the cell text.
        ctrl.SetStaticString(0, vbCrLf & "                                                        <body>" & vbCrLf & "                                                            <tr>" & vbCrLf & "                                                                <td style=""width: 2%;"" title='")
        ctrl.SetStaticString(1, "'>" & vbCrLf & "                                                                    ")
        ctrl.SetStaticString(2, vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td style=""width: 15%;"" title='")
        ctrl.SetStaticString(3, "'>" & vbCrLf & "                                                                    ")
        ctrl.SetStaticString(4, vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td style=""width: 15%;"" title='")
        ctrl.SetStaticString(5, "'>" & vbCrLf & "                                                                    ")
        ctrl.SetStaticString(6, vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td style=""width: 15%;"" title='")
        ctrl.SetStaticString(7, "'>" & vbCrLf & "                                                                    ")
        ctrl.SetStaticString(8, vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td style=""width: 15%; text-align: right; font-size: 13px;"" title='")
        ctrl.SetStaticString(9, "'>" & vbCrLf & "                                                                    ")
        ' The last fixed string opens a narrow td and leaves it open; the view button added next
        ' in __BuildControl__control14 renders inside it.
        ctrl.SetStaticString(10, vbCrLf & "                                                                </td>" & vbCrLf & "                                                                <td style=""width: 1%;"">" & vbCrLf & "                                                                    ")
        ' The bound strings are filled in the handler below when the repeater item data-binds.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control15
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the ten bound slots in pairs: slot 2k is a column's title and slot 2k+1 its visible
    ''' text. Example: the first item gets ItemIndex 0, so slots 0 and 1 both read "1".
    ''' </summary>
    Public Sub __DataBind__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        ' The cast works only because this literal lives in the repeater's item template; put it
        ' anywhere else and the cast to RepeaterItem throws.
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' ItemIndex starts at 0, so adding 1 gives a row number starting at 1.
        target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        ' DataItem is read late-bound by column name. A database null turns into an empty string
        ' through Convert.ToString, which leaves the cell and its title blank.
        target.SetDataBoundString(2, Convert.ToString(container.DataItem("CMD_STARTDATE"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, Convert.ToString(container.DataItem("CMD_STARTDATE"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, Convert.ToString(container.DataItem("CMD_DATE"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(5, Convert.ToString(container.DataItem("CMD_DATE"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(6, Convert.ToString(container.DataItem("us_name"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(7, Convert.ToString(container.DataItem("us_name"), CultureInfo.CurrentCulture))
        ' The amount title gets the raw value through Convert.ToString, while slot 9 gets the
        ' "{0:f}" form.
        target.SetDataBoundString(8, Convert.ToString(container.DataItem("TOTALAMT"), CultureInfo.CurrentCulture))
        ' Page.Eval reads the repeater's current item. "f" is fixed-point with the culture's
        ' default number of decimals, so 1234.5 shows as "1234.50" under a two-decimal culture
        ' while the title keeps "1234.5".
        target.SetDataBoundString(9, Convert.ToString(Me.Eval("TOTALAMT", "{0:f}"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Per-row view button. RepeaterItem is a naming container, so the fixed ID "ImageButton1" is
    ''' still unique on each row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/view.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
        ' Clicking raises a command that bubbles up to the repeater's ItemCommand with name
        ' "ViewRow" and the row's CMC_SLNO as argument.
        ctrl.CommandName = "ViewRow"
        ' The "hide" CSS class is applied to the button from the start.
        ctrl.CssClass = "NewButton hide"
        ctrl.ID = "ImageButton1"
        ctrl.ToolTip = "View Item"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
        Return ctrl
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As ImageButton = CType(sender, ImageButton)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' The row key is stored as text; a handler has to turn it back into a number before using
        ' it as one.
        target.CommandArgument = Convert.ToString(container.DataItem("CMC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Per-row edit button. It sends "EditRow" with the same CMC_SLNO argument as the view button,
    ''' so a handler tells the two apart by command name only.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/Edit.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
        ctrl.CommandName = "EditRow"
        ' CausesValidation False lets an edit click post back even when validators on the page are
        ' failing.
        ctrl.CausesValidation = False
        ctrl.CssClass = "NewButton hide"
        ctrl.ID = "DietListingimgEdit"
        ctrl.ToolTip = "Edit Item"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
        Return ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As ImageButton = CType(sender, ImageButton)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.CommandArgument = Convert.ToString(container.DataItem("CMC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Last cell of a repeater row, a server-side td with id "tdId" that holds only the edit
    ''' button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 1%;")
        ctrl.ID = "tdId"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        parser.AddParsedSubObject(Me.__BuildControl__control18())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds one repeater item. Order matters: the literal leaves a td open, the view button fills
    ''' it, a literal closes it, and the server cell with the edit button follows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control14(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = Me.__BuildControl__control15()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(literal)
        parser.AddParsedSubObject(Me.__BuildControl__control16())
        ' Closes the td that static string 10 opened around the view button.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                </td>" & vbCrLf & "                                                                "))
        parser.AddParsedSubObject(Me.__BuildControl__control17())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </tr>" & vbCrLf & "                                                        </body>" & vbCrLf & "                                                    "))
    End Sub

    ''' <summary>
    ''' Repeater with header and item templates only. Each bound row calls __BuildControl__control14
    ''' once and then runs the DataBinding handlers above.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptCollection() As Repeater
        Dim ctrl As New Repeater()
        rptCollection = ctrl
        ' Templates are only stored here; the builder methods run when the repeater binds and
        ' creates the header and each item.
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control14))
        ctrl.ID = "rptCollection"
        Return ctrl
    End Function

    ''' <summary>
    ''' Scroll box around the repeater: the fixed 392px height plus overflow:auto keeps long lists
    ''' inside a scrolling area.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivItemSelection() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divItemSelection = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divItemSelection"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px; overflow: auto;" & vbCrLf & "                                                height: 392px; width: 100%; border:none; padding-top: 0%;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        parser.AddParsedSubObject(Me.__BuildControlrptCollection())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Content of UpdatePanel2: the scroll box with the repeater, padded with whitespace literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        parser.AddParsedSubObject(Me.__BuildControldivItemSelection())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    ''' <summary>
    ''' Inner update panel around the repeater. With no UpdateMode or triggers set, it keeps the
    ''' default Always mode and refreshes on every partial postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        UpdatePanel2 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
        ctrl.ID = "UpdatePanel2"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field holding a value for client script or postback, inside divView and outside
    ''' UpdatePanel2.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDecimal() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnDecimal = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDecimal"
        Return ctrl
    End Function

    ''' <summary>
    ''' Status label rendered as a label element. Setting InnerText or InnerHtml later replaces the
    ''' single whitespace child added here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlStatusMessage() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        StatusMessage = ctrl
        ctrl.ID = "StatusMessage"
        CType(ctrl, IAttributeAccessor).SetAttribute("align", "center")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-family: Verdana;" & vbCrLf & "                                        font-size: 10pt; font-weight: bold; color: Red; margin-left: 45%;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Section holding the listing: hidden fields, the repeater's update panel and the status
    ''' label, in that render order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivView() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divView = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divView"
        ' Visible is set to True in markup so page code can hide the whole listing through
        ' divView; a hidden server control renders nothing.
        ctrl.Visible = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow: auto;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhidSelectedSlNo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnRights())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlUpdatePanel2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnDecimal())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlStatusMessage())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Row height of 35 pixels for normal rows. The two methods that follow set the same height on
    ''' alternating rows and on the header.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(35.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(35.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(35.0R, UnitType.Pixel)
    End Sub

    ''' <summary>
    ''' Pager look for the denomination grid. AllowPaging is not set here, so these settings only
    ''' take effect once paging is turned on.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control25(ByVal __ctrl As PagerSettings)
        ' NumericFirstLast shows page numbers together with first and last links using the texts
        ' set here.
        __ctrl.Mode = PagerButtons.NumericFirstLast
        __ctrl.FirstPageText = "First"
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
        __ctrl.LastPageText = "Last"
    End Sub

    ''' <summary>
    ''' The CSS class "pgr" is applied to the pager row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    ''' <summary>
    ''' Label for the denomination description in the first grid column; its text is filled at bind
    ''' time.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblDenomination"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding-left: 10px; font-weight: bold; font-size: 14px !important;")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the label from CDC_DESC. The container is reached through IDataItemContainer, which a
    ''' GridViewRow implements.
    ''' </summary>
    Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        target.Text = Convert.ToString(container.DataItem("CDC_DESC"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden copy of the row's denomination type code. The browser posts it, and client script can
    ''' read it next to the count boxes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control31() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDemnType"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the type code from CDC_DENOTYPE, the same column the count boxes compare with "P" and
    ''' "C".
    ''' </summary>
    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("CDC_DENOTYPE"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden copy of the denomination value (CDN_DENOMINATION) for the row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDemnValue"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
        Return ctrl
    End Function

    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("CDN_DENOMINATION"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden copy of the row's serial number (CDN_SLNO), which identifies the denomination row
    ''' when the form is posted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDemnSerial"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
        Return ctrl
    End Function

    Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("CDN_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template of the first grid column: the description label followed by the three hidden
    ''' fields, so every row carries its type, value and serial next to the visible text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control29(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control30())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control31())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control32())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control33())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
    End Sub

    ''' <summary>
    ''' Denomination column, left-aligned, with the header taking 30% of the width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As TemplateField
        Dim field As New TemplateField()
        ' The second argument is Nothing, so no two-way extraction is set up; the template binds
        ' one way, and posted values have to be read from the controls.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control29), Nothing)
        field.HeaderText = "Denomination"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        field.HeaderStyle.Width = New Unit(30.0R, UnitType.Percentage)
        Return field
    End Function

    ''' <summary>
    ''' Box for the number of currency notes; MaxLength 6 lets the browser take at most six digits.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtNoOfCurrency"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: Right;")
        ' Class "catchVals" marks these boxes, which lets client script select every currency
        ' count together.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "catchVals")
        ctrl.MaxLength = 6
        ' NumbersOnly runs on each keypress in the browser; returning false cancels the key.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
        Return ctrl
    End Function

    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        ' The currency count box is disabled for rows whose type code is "P". The coin box
        ' (__DataBinding__control39) is disabled for "C". A row with either code therefore has
        ' exactly one editable count, and any other code leaves both boxes open.
        target.Disabled = CBool(IIf(container.DataItem("CDC_DENOTYPE") = "P", True, False))
        ' NCURRENCY is filled in even for "P" rows, so the stored count still shows. Browsers
        ' leave disabled inputs out of a submitted form, though, so a disabled box posts nothing.
        target.Value = Convert.ToString(container.DataItem("NCURRENCY"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template of the currency count column, holding just the one box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control35(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control36())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
    End Sub

    ''' <summary>
    ''' Currency count column. The header is right-aligned both by property and through the
    ''' "RightAlign" class, and takes 15% of the width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35), Nothing)
        field.HeaderText = "No of Currencies"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
        field.HeaderStyle.CssClass = "RightAlign"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
        Return field
    End Function

    ''' <summary>
    ''' Box for the number of coins, set up like the currency box but with class "catchVals2" so
    ''' script can tell the two columns apart.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtNoOfCoin"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: Right;")
        ctrl.MaxLength = 6
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "catchVals2")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        Return ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        ' IIf evaluates both of its arguments, but here they are the constants True and False, so
        ' only the comparison with "C" matters.
        target.Disabled = CBool(IIf(container.DataItem("CDC_DENOTYPE") = "C", True, False))
        ' NCOIN from the row; a null value gives an empty box.
        target.Value = Convert.ToString(container.DataItem("NCOIN"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control38(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control39())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control37() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control38), Nothing)
        field.HeaderText = "No of Coins"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
        field.HeaderStyle.CssClass = "RightAlign"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
        Return field
    End Function

    ''' <summary>
    ''' Bold amount label in the last grid column, filled at bind time.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAmount"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "text-align: right; padding-left: 10px; font-weight: bold;" & vbCrLf & "                                                            font-size: 14px !important;")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
        Return ctrl
    End Function

    Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        ' Positive amounts show with two decimals under the current culture, for example 250 as
        ' "250.00". Zero or negative amounts show blank. IIf evaluates both arguments, so Format
        ' runs for every row.
        target.Text = Convert.ToString(IIf(container.DataItem("CDN_TOTALAMOUNT") > 0, Format(container.DataItem("CDN_TOTALAMOUNT"), "0.00"), ""), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnValue"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden copy of the same amount text the label shows, so the value is posted and readable by
    ''' script.
    ''' </summary>
    Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
        ' This must match the expression in __DataBinding__control42 exactly, or the posted amount
        ' and the shown amount would drift apart.
        target.Value = Convert.ToString(IIf(container.DataItem("CDN_TOTALAMOUNT") > 0, Format(container.DataItem("CDN_TOTALAMOUNT"), "0.00"), ""), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control41(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control42())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        parser.AddParsedSubObject(Me.__BuildControl__control43())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
    End Sub

    ''' <summary>
    ''' Amount column. The four header widths add up to 30 + 15 + 15 + 20 = 80% of the grid's full
    ''' width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control40() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control41), Nothing)
        field.HeaderText = "Amount"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.HeaderStyle.CssClass = "RightAlign"
        ' The header gets the 20% width; item cells follow the header's column width.
        field.HeaderStyle.Width = New Unit(20.0R, UnitType.Percentage)
        Return field
    End Function

    ''' <summary>
    ''' The order of these Add calls sets the column indexes: 0 Denomination, 1 currency count, 2
    ''' coin count, 3 Amount.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control27(ByVal __ctrl As DataControlFieldCollection)
        __ctrl.Add(Me.__BuildControl__control28())
        __ctrl.Add(Me.__BuildControl__control34())
        __ctrl.Add(Me.__BuildControl__control37())
        __ctrl.Add(Me.__BuildControl__control40())
    End Sub

    ''' <summary>
    ''' Denomination grid bound elsewhere, styled as a borderless full-width table with fixed-height
    ''' rows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlgrdDenominations() As GridView
        Dim ctrl As New GridView()
        grdDenominations = ctrl
        ' The theme skin is applied before any property below is set, so the explicit settings
        ' here win over the skin's.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "grdDenominations"
        ' On an empty data source the header still renders, followed by one centred row with the
        ' "No Denomination Found!" text.
        ctrl.ShowHeaderWhenEmpty = True
        ctrl.EmptyDataText = "No Denomination Found!"
        ctrl.EmptyDataRowStyle.HorizontalAlign = HorizontalAlign.Center
        ' With AutoGenerateColumns False, only the four template columns added through Columns
        ' appear.
        ctrl.AutoGenerateColumns = False
        ctrl.CssClass = "CommonTable dataTable"
        ctrl.BorderStyle = BorderStyle.None
        ctrl.CellSpacing = 0
        ctrl.CellPadding = 0
        ctrl.GridLines = GridLines.None
        ctrl.Width = New Unit(100.0R, UnitType.Percentage)
        Me.__BuildControl__control22(ctrl.RowStyle)
        Me.__BuildControl__control23(ctrl.AlternatingRowStyle)
        Me.__BuildControl__control24(ctrl.HeaderStyle)
        Me.__BuildControl__control25(ctrl.PagerSettings)
        Me.__BuildControl__control26(ctrl.PagerStyle)
        ' Columns last: the styles and pager settings above are set first, and fields added
        ' through Columns take on the grid's row styles when they render.
        Me.__BuildControl__control27(ctrl.Columns)
        Return ctrl
    End Function

    ''' <summary>
    ''' Scroll box around the grid; overflow:auto with a 65% height keeps tall grids scrolling
    ''' inside the panel.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldiv22() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        div22 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "div22"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px; overflow: auto;" & vbCrLf & "                                        height: 65%; width: 100%; border:none; padding-top: 0%;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        parser.AddParsedSubObject(Me.__BuildControlgrdDenominations())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Content of UpdatePanel1: the grid box followed by an empty div.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control21(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControldiv22())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <div>" & vbCrLf & "                                    </div>" & vbCrLf & "                                "))
    End Sub

    ''' <summary>
    ''' Update panel around the denomination grid. In the default Always mode it re-renders on every
    ''' partial postback, as UpdatePanel2 does.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        UpdatePanel1 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21))
        ctrl.ID = "UpdatePanel1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field set next to the grid panel, outside UpdatePanel1 but inside updPanel1, so it
    ''' refreshes only when the outer panel does.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHidden3() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Hidden3 = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "Hidden3"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field holding a selected closing's serial, named after the CMC_SLNO key the repeater
    ''' buttons carry.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnCmcSlno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnCmcSlno = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnCmcSlno"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field posted with the form; nothing in this class assigns it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnViewS() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnViewS = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnViewS"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field posted with the form; nothing in this class assigns it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnAUsCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnAUsCode = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAUsCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field holding a serial used for printing; it starts empty and is posted with the
    ''' form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPrintSerial() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnPrintSerial = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPrintSerial"
        Return ctrl
    End Function

    ''' <summary>
    ''' Second red message label, styled like StatusMessage, with one whitespace child that setting
    ''' its text would replace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        Label1 = ctrl
        ctrl.ID = "Label1"
        CType(ctrl, IAttributeAccessor).SetAttribute("align", "center")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-family: Verdana; font-size: 10pt;" & vbCrLf & "                                font-weight: bold; color: Red; margin-left: 45%;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Single cell of tr1: the grid's update panel followed by five hidden fields and the message
    ''' label.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlUpdatePanel1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlHidden3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnCmcSlno())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnViewS())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnAUsCode())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlhdnPrintSerial())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControlLabel1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control20()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Server-side row so page code can show or hide the whole denomination block through tr1.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltr1() As HtmlTableRow
        Dim ctrl As New HtmlTableRow()
        tr1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "tr1"
        Me.__BuildControl__control19(ctrl.Cells)
        Return ctrl
    End Function

    ''' <summary>
    ''' Total label styled large and pushed to the right by an 83% left padding; the text comes from
    ''' page code.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblTotalAmount() As Label
        Dim ctrl As New Label()
        lblTotalAmount = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTotalAmount"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 21px; padding-left: 83%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControllblTotalAmount())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control44(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control45()
        __ctrl.Add(cell)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControltr2() As HtmlTableRow
        Dim ctrl As New HtmlTableRow()
        tr2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "tr2"
        Me.__BuildControl__control44(ctrl.Cells)
        Return ctrl
    End Function

    ''' <summary>
    ''' Save button; Alt+S comes from AccessKey "s".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Button
        Dim ctrl As New Button()
        btSave = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btSave"
        ctrl.Text = "Save[Alt+S]"
        ctrl.AccessKey = "s"
        ctrl.CssClass = "NewButton"
        ' With UseSubmitBehavior False the button renders as type="button" and posts back through
        ' script, so pressing Enter in a text box does not trigger Save.
        ctrl.UseSubmitBehavior = False
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Back button with the default submit behaviour, so it posts the form directly.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtback() As Button
        Dim ctrl As New Button()
        btback = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btback"
        ctrl.Text = "Back"
        ctrl.CssClass = "NewButton"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Print button, a normal submit with Alt+P as its access key.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnPrint() As Button
        Dim ctrl As New Button()
        btnPrint = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnPrint"
        ctrl.Text = "Print[Alt+P]"
        ctrl.CssClass = "NewButton"
        ctrl.AccessKey = "p"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Centred footer cell. It starts with the resource slice at 18247, 271 bytes long, which
    ''' continues straight on from the header's 16070 + 2177, followed by the three buttons.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control47() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18247, 271, True))
        parser.AddParsedSubObject(Me.__BuildControlbtSave())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlbtback())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlbtnPrint())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control46(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control47()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Server-side footer row holding the save, back and print buttons.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltr3() As HtmlTableRow
        Dim ctrl As New HtmlTableRow()
        tr3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "tr3"
        Me.__BuildControl__control46(ctrl.Cells)
        Return ctrl
    End Function

    ''' <summary>
    ''' Content of updPanel1: a summary div with one table whose rows are, in order, the criteria
    ''' row, the listing, the grid row, the total row and the button row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 <div id=""SummaryDiv"" style=""padding:0px;  width:100%; margin-top:2px; overflow:hidden; box-sizing:border-box; ""> " & vbCrLf & "                <table style=""width: 100%; color:black;"">" & vbCrLf & "              " & vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControltrCriteria())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                    <tr>" & vbCrLf & "                        <td>" & vbCrLf & "                            <div>" & vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControldivView())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControltr1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControltr2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControltr3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </table>" & vbCrLf & "                     </div>" & vbCrLf & "            "))
    End Sub

    ''' <summary>
    ''' Outer update panel around nearly the whole form. Refreshing it re-renders every panel nested
    ''' inside, including UpdatePanel1 and UpdatePanel2.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlupdPanel1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        updPanel1 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
        ctrl.ID = "updPanel1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Server form holding the ScriptManager and then the main div with updPanel1. Every posted
    ''' control has to sit inside it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim ctrl As New HtmlForm()
        form1 = ctrl
        ctrl.ID = "form1"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        ' The ScriptManager is the first child of the form, ahead of every update panel.
        parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divMainPage"">" & vbCrLf & "        <div class=""mdl_right_hading"" style=""display: none; width: 96%;"">" & vbCrLf & "            <h1 style=""margin-top: 0px;"">" & vbCrLf & "                Details</h1>" & vbCrLf & "        </div>" & vbCrLf & "        "))
        parser.AddParsedSubObject(Me.__BuildControlupdPanel1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Root of the tree: doctype and html opening text, the head, the body with the form, and
    ''' closing text, added in the order they render.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As collection_cashcloseview_aspx)
        ' Runs culture setup before any control exists, so later formatting that uses
        ' CultureInfo.CurrentCulture sees the chosen culture.
        Me.InitializeCulture()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControl__control2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlform1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' The base setup runs first, before this page's resource pointer and tree are put in
        ' place.
        MyBase.FrameworkInitialize()
        ' The resource pointer must be set before the tree is built. The builders
        ' __BuildControl__control11, __BuildControl__control13 and __BuildControl__control47, and
        ' the render method __Render__control2, all read through this pointer.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' Builds the fixed part of the tree on each instance. Template contents are built later,
        ' when the panels, repeater and grid create them.
        Me.__BuildControlTree(Me)
        ' Attaches the two files listed in the constructor as dependencies of the response.
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation. The first read of the form, query string or cookies throws
        ' if any posted value looks like markup, such as a count box containing "<b". This covers
        ' the Request("Module") read in __Render__control2.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Fixed number for this page type; the framework uses it when checking posted view state, so
    ''' view state made by a different type is rejected.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1196413664
    End Function

    ''' <summary>
    ''' Hands the request straight to the page pipeline, which calls FrameworkInitialize and then
    ''' runs the page life cycle.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
