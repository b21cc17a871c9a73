' Builds, in code, the control tree of the petty-cash search page: a form holding a script
' manager, a progress message and a conditionally updated panel that contains the search inputs
' and a paged result grid. FrameworkInitialize starts the build at __BuildControlTree, which
' descends through one builder per control. Each builder stores its control in the field of the
' same name in the base page, which is how IP_SearchPettyCash reaches it. Static markup comes from
' literal controls and from spans of a string resource that the first constructor reads once into
' shared fields. The grid's serial number, hidden serial id and cancel checkbox are filled by
' DataBinding handlers that run once per row whenever the grid is bound.
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' The class derives from IP_SearchPettyCash and fills that base page's control fields.
    ''' Implementing IRequiresSessionState makes ASP.NET load read/write session state for every
    ''' request to this page.
    ''' </summary>
    <CompilerGlobalScope()>
    Public Class ip_searchpettycash_aspx
        Inherits Global.IP_SearchPettyCash
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set by the first constructor once the string resource and dependency list are loaded.
        ''' While it is False, each new instance loads them again; after that, all instances share
        ''' the loaded objects.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page text that FrameworkInitialize points each instance at. Every
        ''' resource-based literal reads its span from it, so it must be set before the tree is
        ''' built.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup file and its code file. FrameworkInitialize adds it to each
        ''' instance's file dependencies.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Fixed app-relative path of the page, used when resolving ~ and relative URLs of
            ' controls on it.
            Me.AppRelativeVirtualPath = "~/IP/SearchPettyCash.aspx"
            ' Only the first construction loads the shared values. The flag is set last, so a
            ' failure before that point leaves the next instance to try again.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' New String(1) gives two slots, indexes 0 and 1: one for the markup file and one
                ' for its code file.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/IP/SearchPettyCash.aspx"
                dependencies(1) = "~/IP/SearchPettyCash.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers such as Page_Load are not wired up by name. Any page
        ''' events the base class handles must be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Script manager for the partial-page updates. The update panel and progress control need
        ''' one on the page, so the form adds this first.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManger1() As ScriptManager
            Dim manager As New ScriptManager()
            ' As in every builder below, the new control is assigned to the matching base-page
            ' field before being configured.
            ScriptManger1 = manager
            manager.ID = "ScriptManger1"
            Return manager
        End Function

        ''' <summary>
        ''' Fills the progress template with plain literal markup, created anew each time the
        ''' template is instantiated.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divLoadStatus"">" & vbCrLf & "                        Processing.. Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgess1() As UpdateProgress
            Dim progress As New UpdateProgress()
            UpdateProgess1 = progress
            ' The template is built lazily through __BuildControl__control2. No associated panel
            ' ID is set, so the message shows during an asynchronous postback from any panel on
            ' the page.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            progress.ID = "UpdateProgess1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtdate() As HtmlInputText
            Dim input As New HtmlInputText()
            txtdate = input
            ' Attributes set through IAttributeAccessor are written to the rendered tag exactly as
            ' given, so the browser receives the type, style and placeholder directly.
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.Name = "txtdate"
            input.ID = "txtdate"
            CType(input, IAttributeAccessor).SetAttribute("style", "color:black;")
            input.Value = ""
            CType(input, IAttributeAccessor).SetAttribute("placeholder", " Date")
            ' MaxLength 10 becomes the maxlength attribute, which caps typing in the browser at
            ' ten characters.
            input.MaxLength = 10
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtpettycash() As HtmlInputText
            Dim input As New HtmlInputText()
            txtpettycash = input
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.Name = "txtpettycash"
            input.ID = "txtpettycash"
            ' autofocus places the cursor in this box when the page loads.
            CType(input, IAttributeAccessor).SetAttribute("autofocus", "")
            input.Value = ""
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "Petty Cash#")
            input.MaxLength = 10
            ' Returning numOnly's result lets that client function cancel a key press by returning
            ' false, so only the keys it accepts reach the box.
            CType(input, IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event)")
            Return input
        End Function

        ''' <summary>
        ''' Placeholder entry with value 0. Because it is added first, a DropDownList with no other
        ''' selection has it selected.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Text = "--select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim item As New ListItem()
            item.Value = "1"
            item.Text = "Receipt"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim item As New ListItem()
            item.Value = "2"
            item.Text = "Payment"
            Return item
        End Function

        ''' <summary>
        ''' Adds the three entries in display order: 0 --select--, 1 Receipt, 2 Payment. The values,
        ''' not the texts, are what post back as the selection.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As ListItemCollection)
            Dim selectItem As ListItem = __BuildControl__control5()
            __ctrl.Add(selectItem)
            Dim receiptItem As ListItem = __BuildControl__control6()
            __ctrl.Add(receiptItem)
            Dim paymentItem As ListItem = __BuildControl__control7()
            __ctrl.Add(paymentItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlType() As DropDownList
            Dim list As New DropDownList()
            DdlType = list
            ' ApplyStyleSheetSkin applies any StyleSheetTheme skin before the explicit properties
            ' below, so the values set here override the skin.
            list.ApplyStyleSheetSkin(Me)
            list.ID = "DdlType"
            CType(list, IAttributeAccessor).SetAttribute("class", "chooseCombo ")
            ' 80.0R is a Double literal, so the list renders at 80 percent of its container's
            ' width.
            list.Width = New Unit(80.0R, UnitType.Percentage)
            __BuildControl__control4(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnpage() As HtmlInputHidden
            ' Hidden field with no initial value. Whatever the browser posts back in it becomes
            ' its Value on the server.
            Dim hidden As New HtmlInputHidden()
            hdnpage = hidden
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnpage"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPatientSearch() As Button
            Dim btn As New Button()
            btnPatientSearch = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnPatientSearch"
            btn.CssClass = "NewButton"
            btn.Text = "Search [Alt+R]"
            btn.AccessKey = "R"
            ' UseSubmitBehavior True renders a submit input. AccessKey R matches the Alt+R shown
            ' in its label.
            btn.UseSubmitBehavior = True
            btn.ToolTip = "Search "
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px;float:right;")
            Return btn
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As Button
            Dim btn As New Button()
            btnClear = btn
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "btnClear"
            btn.CssClass = "NewButton"
            btn.Text = " Clear [Alt+C]"
            ' AccessKey C matches the Alt+C in the label. Both buttons are async triggers of the
            ' update panel, so their clicks post back only the panel.
            btn.AccessKey = "C"
            btn.UseSubmitBehavior = True
            btn.ToolTip = "Search "
            CType(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px;height:30px;float:left; ")
            Return btn
        End Function

        ''' <summary>
        ''' The search bar's parts are added in order: a resource span, the date box, literal cells,
        ''' the petty-cash box, the type list, the hidden field, the two buttons and a closing span.
        ''' The order of the AddParsedSubObject calls is the order of the rendered HTML, so moving a
        ''' call moves that control within the table markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPatientSearch() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            PatientSearch = div
            div.ID = "PatientSearch"
            CType(div, IAttributeAccessor).SetAttribute("style", "width:100%;")
            Dim dateInput, pettyCashInput As HtmlInputText
            Dim typeList As DropDownList
            Dim pageHidden As HtmlInputHidden
            Dim searchButton, clearButton As Button
            Dim parser As IParserAccessor = div
            ' The opening table markup is a span of the shared string resource rather than an
            ' inline literal.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 464, True))
            dateInput = __BuildControltxtdate()
            parser.AddParsedSubObject(dateInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td >" & vbCrLf & "                                   Petty Cash" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                  "))
            pettyCashInput = __BuildControltxtpettycash()
            parser.AddParsedSubObject(pettyCashInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td >" & vbCrLf & "                                     Type" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                      "))
            typeList = __BuildControlDdlType()
            parser.AddParsedSubObject(typeList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                  <td>" & vbCrLf & "                                        "))
            pageHidden = __BuildControlhdnpage()
            parser.AddParsedSubObject(pageHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            searchButton = __BuildControlbtnPatientSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        " & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
            clearButton = __BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            ' This closing span starts where the opening span ended.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(464, 484, True))
            Return div
        End Function

        ''' <summary>
        ''' Rows and alternating rows are both 30 pixels high; the header, set by
        ''' __BuildControl__control10, is 47 pixels.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(30.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(47.0R, UnitType.Pixel)
        End Sub

        ''' <summary>
        ''' NumericFirstLast shows numbered page links plus First and Last links, labelled with the
        ''' texts set here.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        ''' <summary>
        ''' Serial-number literal with two static strings around one data-bound slot. It renders
        ''' static 0, then the computed number, then static 1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control16
            Return literal
        End Function

        ''' <summary>
        ''' Runs for each row as the grid binds, with BindingContainer being that row. PageIndex is
        ''' read at bind time, so the grid must be bound again after its page changes for the
        ''' numbers to follow. For example, on page index 2 with PageSize 10, the fifth row
        ''' (DisplayIndex 4) shows 2 * 10 + 4 + 1 = 25.
        ''' </summary>
        Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            ' DirectCast throws if the literal is bound outside a data-item container, so this
            ' template only works inside a grid row.
            container = DirectCast(literal.BindingContainer, IDataItemContainer)
            ' Numbering is 1-based and continues across pages. For example, with ten rows per
            ' page, the first row of page two shows 11. Mono's GridView counts DataItemIndex within
            ' the page only, so the row's place on the page is added to the rows of earlier pages.
            literal.SetDataBoundString(0, Convert.ToString(grdPatients.PageIndex * grdPatients.PageSize + container.DisplayIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template body for the Sl# column. It is called once per row, giving each row its
        ''' own literal and binding handler.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = __BuildControl__control16()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As TemplateField
            Dim field As New TemplateField()
            ' Passing Nothing as the extractor makes the template bind one way only; no values are
            ' read back out of it.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control15), Nothing)
            field.HeaderText = "Sl#"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        ''' <summary>
        ''' Each bound column prints its named field with no format string. Its DataField must name
        ''' a column of the bound data, or binding fails.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As BoundField
            Dim field As New BoundField()
            field.DataField = "PC_NO"
            field.HeaderText = "Petty Cash #"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As BoundField
            Dim field As New BoundField()
            ' With no DataFormatString, a DateTime value in PCD_DATE prints in the current
            ' culture's full date-and-time form.
            field.DataField = "PCD_DATE"
            field.HeaderText = "Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As BoundField
            Dim field As New BoundField()
            field.DataField = "PCC_TYPE"
            field.HeaderText = "Type"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As BoundField
            Dim field As New BoundField()
            field.DataField = "PCC_DESC"
            field.HeaderText = "Description"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As BoundField
            Dim field As New BoundField()
            field.DataField = "PCN_AMOUNT"
            field.HeaderText = "Amount"
            ' The Amount header and cells align right, and the header also takes the AlignClass
            ' CSS class.
            field.HeaderStyle.CssClass = "AlignClass"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            Return field
        End Function

        ''' <summary>
        ''' Hidden input that carries the row's PCC_SLNO in a data-pccslno attribute. The bound
        ''' value is written between the two static strings that open and close the attribute.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        <input id=""pccslno"" type=""hidden"" data-pccslno='")
            literal.SetStaticString(1, "' class=""noclass"" />" & vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control24
            Return literal
        End Function

        Public Sub __DataBind__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            ' Eval reads PCC_SLNO from the current row's data item. Convert.ToString turns Nothing
            ' or DBNull into an empty string, which leaves the attribute empty.
            literal.SetDataBoundString(0, Convert.ToString(Me.Eval("PCC_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Display-only cancel box. It is disabled, so the user cannot change it and browsers do
        ''' not post its state back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As CheckBox
            Dim check As New CheckBox()
            check.TemplateControl = Me
            check.ApplyStyleSheetSkin(Me)
            ' The same ID repeats in every row. Each GridViewRow is a naming container, so each
            ' checkbox still gets its own client ID.
            check.ID = "chkcancel"
            check.Enabled = False
            AddHandler check.DataBinding, AddressOf __DataBinding__control25
            Return check
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim check As CheckBox = DirectCast(sender, CheckBox)
            ' PCCANCEL must convert to Boolean: numeric 0 gives False and any other number True,
            ' while DBNull makes CBool throw and stops the binding.
            check.Checked = CBool(Me.Eval("PCCANCEL"))
        End Sub

        ''' <summary>
        ''' Cancel-column template: the hidden serial input, then the checkbox, then whitespace.
        ''' Both data controls bind once per row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = __BuildControl__control24()
            Dim check As CheckBox
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
            check = __BuildControl__control25()
            parser.AddParsedSubObject(check)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As TemplateField
            Dim field As New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control23), Nothing)
            field.HeaderText = "Cancel"
            ' Cancel cells are centred; the header takes the headStyle class but keeps default
            ' alignment.
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            field.HeaderStyle.CssClass = "headStyle"
            Return field
        End Function

        ''' <summary>
        ''' The order of the Add calls is the order of columns and cell indexes in each row: 0 Sl#,
        ''' 1 Petty Cash #, 2 Date, 3 Type, 4 Description, 5 Amount, 6 Cancel.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As DataControlFieldCollection)
            Dim serialField As TemplateField = __BuildControl__control14()
            __ctrl.Add(serialField)
            Dim numberField As BoundField = __BuildControl__control17()
            __ctrl.Add(numberField)
            Dim dateField As BoundField = __BuildControl__control18()
            __ctrl.Add(dateField)
            Dim typeField As BoundField = __BuildControl__control19()
            __ctrl.Add(typeField)
            Dim descriptionField As BoundField = __BuildControl__control20()
            __ctrl.Add(descriptionField)
            Dim amountField As BoundField = __BuildControl__control21()
            __ctrl.Add(amountField)
            Dim cancelField As TemplateField = __BuildControl__control22()
            __ctrl.Add(cancelField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdPatients() As GridView
            Dim grid As New GridView()
            grdPatients = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdPatients"
            grid.CssClass = "CommonTable grdPatient"
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 0
            ' Columns come only from the list built by __BuildControl__control13, never from the
            ' data source's fields.
            grid.AutoGenerateColumns = False
            ' Paging is on and no PageSize is set here, so the GridView default of ten rows per
            ' page applies.
            grid.AllowPaging = True
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            __BuildControl__control8(grid.RowStyle)
            __BuildControl__control9(grid.AlternatingRowStyle)
            __BuildControl__control10(grid.HeaderStyle)
            __BuildControl__control11(grid.PagerSettings)
            __BuildControl__control12(grid.PagerStyle)
            __BuildControl__control13(grid.Columns)
            Return grid
        End Function

        ''' <summary>
        ''' Results area that wraps the grid in a div taking 85% of its parent's height.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchListDiv() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            SearchListDiv = div
            div.ID = "SearchListDiv"
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-top:2px; height:85%;")
            Dim grid As GridView
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            grid = __BuildControlgrdPatients()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return div
        End Function

        ''' <summary>
        ''' Outer container holding the search bar followed by the result list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlSummaryDiv() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            SummaryDiv = div
            div.TemplateControl = Me
            div.ID = "SummaryDiv"
            CType(div, IAttributeAccessor).SetAttribute("style", "width:100%;height:100%;padding:5px; margin-top:40px; box-sizing:border-box;")
            Dim searchDiv, listDiv As HtmlGenericControl
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            searchDiv = __BuildControlPatientSearch()
            parser.AddParsedSubObject(searchDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <!--End of Search Div-->" & vbCrLf & "                    "))
            listDiv = __BuildControlSearchListDiv()
            parser.AddParsedSubObject(listDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              " & vbCrLf & "                  " & vbCrLf & "                    "))
            Return div
        End Function

        ''' <summary>
        ''' Content template of the update panel. Because the search bar and grid are built here,
        ''' they live inside the panel and are re-rendered with it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim summary As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                           "))
            summary = __BuildControlSummaryDiv()
            parser.AddParsedSubObject(summary)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' Triggers find their controls by ID. Renaming btnPatientSearch or btnClear means changing
        ''' these IDs too, or the panel cannot resolve its trigger.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnPatientSearch"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnClear"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control27()
            __ctrl.Add(searchTrigger)
            Dim clearTrigger As AsyncPostBackTrigger = __BuildControl__control28()
            __ctrl.Add(clearTrigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            panel.ID = "UpdatePanel1"
            ' In Conditional mode this panel is re-rendered during a partial postback only when
            ' one of its triggers or child controls caused it, or when Update is called on it.
            panel.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control26(panel.Triggers)
            Return panel
        End Function

        ''' <summary>
        ''' Builds the form in order: the script manager, a resource span, the progress control, the
        ''' update panel, then a closing div.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlfrmPatientSearch() As HtmlForm
            Dim form As New HtmlForm()
            frmPatientSearch = form
            form.ID = "frmPatientSearch"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            manager = __BuildControlScriptManger1()
            parser.AddParsedSubObject(manager)
            ' Each resource span starts where the previous one ended: 0 plus 464 gives 464, 464
            ' plus 484 gives 948, and 948 plus 955 gives 1903, the start used by
            ' __BuildControlTree.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(948, 955, True))
            progress = __BuildControlUpdateProgess1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    "))
            Return form
        End Function

        ''' <summary>
        ''' Root of the build: sets the culture, adds the page head from a resource span, then the
        ''' form, then the closing body and html tags.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ip_searchpettycash_aspx)
            ' InitializeCulture runs before any control is created, so any culture the base class
            ' sets is in force while the tree is built.
            Me.InitializeCulture()
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1903, 10611, True))
            form = __BuildControlfrmPatientSearch()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The order matters. The resource pointer must be set before the tree is built, because
        ''' resource-based literals read from it. The dependencies are then recorded and request
        ''' validation is turned on.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' ValidateInput makes ASP.NET check form, query-string and cookie values for
            ' markup-like content when they are first read, and raise an error if it finds any.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Fixed value for this page type, which the page framework mixes into its view state
        ''' checks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1322767490
        End Function

        ''' <summary>
        ''' Passes the request unchanged to the base page, which runs the full page life cycle,
        ''' FrameworkInitialize included.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
