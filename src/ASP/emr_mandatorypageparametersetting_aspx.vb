Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
''' <summary>
''' Page class that builds the whole control tree for the mandatory page parameter setting screen on
''' top of EMR_MandatoryPageParameterSetting. FrameworkInitialize calls __BuildControlTree, which
''' nests head, form, update panel and repeater through the __BuildControl methods. Static markup
''' comes from the shared string resource through CreateResourceBasedLiteralControl(offset, length).
''' Data-bound parts of each repeater row are filled by the __DataBind and __DataBinding handlers at
''' bind time.
''' </summary>
<Global.System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class emr_mandatorypageparametersetting_aspx
    Inherits Global.EMR_MandatoryPageParameterSetting

    ''' <summary>
    ''' Set by the first constructed instance once it has loaded the shared resource and dependency
    ''' list; later instances skip that work.
    ''' </summary>
    Private Shared __initialized As Boolean

    ''' <summary>
    ''' Resource handle returned by ReadStringResource and handed to SetStringResourcePointer. Every
    ''' CreateResourceBasedLiteralControl call on this page reads its characters out of it.
    ''' </summary>
    Private Shared __stringResource As Object

    ''' <summary>
    ''' Wrapped list of the page's markup and code file, registered on each instance in
    ''' FrameworkInitialize.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        ' The base constructor runs first, so the code-behind's own initialisation is done before
        ' the path and shared state are set here.
        MyBase.New()
        ' The path is set before GetWrappedFileDependencies runs below. Relative URLs such as
        ' "../css/EMRStyle.css" resolve against this virtual location.
        Me.AppRelativeVirtualPath = "~/EMR/MandatoryPageParameterSetting.aspx"
        ' Runs only on the first construction of this type per application domain. The shared
        ' fields then serve all later requests.
        If Not __initialized Then
            ' The resource is read once and cached in a shared field. The literal offsets used
            ' below are all relative to its start.
            __stringResource = Me.ReadStringResource()
            ' A two-element array, indices 0 and 1, for the markup file and its code file.
            Dim dependencies(1) As String
            dependencies(0) = "~/EMR/MandatoryPageParameterSetting.aspx"
            dependencies(1) = "~/EMR/MandatoryPageParameterSetting.aspx.vb"
            ' The wrapped form is what AddWrappedFileDependencies expects later in
            ' FrameworkInitialize.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is in seconds, so 30000000 is about 347 days. Long-running requests on
        ' this page are effectively never cut off by the timeout.
        Me.Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' False turns off automatic wiring of handlers by name, such as Page_Load. Any page event the
    ''' base class needs must be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlTitle
        ' Empty title element; the head gets it so the page renders a title tag even with no text.
        Dim ctrl As New HtmlTitle()
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlLink
        Dim ctrl As New HtmlLink()
        ' HtmlLink resolves this relative href against the page path set in the constructor.
        ctrl.Href = "../css/EMRStyle.css"
        ' rel and type go through IAttributeAccessor because HtmlLink has no typed properties for
        ' them. They render verbatim on the link tag.
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "../css/EMRPatientRecord.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "../css/NSStyle.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As HtmlLink
        Dim ctrl As New HtmlLink()
        ctrl.Href = "../CSS/jquery.datetimepicker.css"
        CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlHead
        ' Builds the head in markup order: title, four stylesheet links, a 630-character literal,
        ' the date-time picker link, then a 14541-character literal.
        Dim ctrl As New HtmlHead("head")
        Dim title As HtmlTitle = Me.__BuildControl__control3()
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(title)
        Dim styleLink As HtmlLink = Me.__BuildControl__control4()
        parser.AddParsedSubObject(styleLink)
        Dim patientRecordLink As HtmlLink = Me.__BuildControl__control5()
        parser.AddParsedSubObject(patientRecordLink)
        Dim nursingStyleLink As HtmlLink = Me.__BuildControl__control6()
        parser.AddParsedSubObject(nursingStyleLink)
        Dim jqueryUiLink As HtmlLink = Me.__BuildControl__control7()
        parser.AddParsedSubObject(jqueryUiLink)
        ' Reads characters 0 through 629 of the shared resource. The final True tells the control
        ' that the text is plain ASCII, matching the Encoding.ASCII bytes PageResource writes.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 630, True))
        Dim dateTimePickerLink As HtmlLink = Me.__BuildControl__control8()
        parser.AddParsedSubObject(dateTimePickerLink)
        ' Starts at 630, right where the previous literal ended, and takes 14541 characters. The
        ' next resource literal therefore begins at 630 + 14541 = 15171.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(630, 14541, True))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' Content of the progress template, built into a container only when UpdateProgress
        ' instantiates the template during partial postbacks.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                Working...Please Wait...</div>" & vbCrLf & "        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdateProgress1() As UpdateProgress
        ' UpdateProgress shows its template while an asynchronous postback is pending.
        Dim ctrl As New UpdateProgress()
        Me.UpdateProgress1 = ctrl
        ' The template is kept as a delegate, so the progress markup is created lazily, not here.
        ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
        ctrl.ID = "UpdateProgress1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        ' ScriptManager enables partial rendering, which the UpdatePanel and UpdateProgress on
        ' this page rely on.
        Dim ctrl As New ScriptManager()
        Me.ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDeptName() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ' Assigning the control to the base class field lets code-behind read its posted value
        ' under the same name.
        Me.txtDeptName = ctrl
        ' TemplateControl links the control to this page, which resolves its relative paths and
        ' template-based lookups.
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDeptName"
        ' The class attribute is emitted as given; "Mandatory" and "clsDictList" are
        ' space-separated CSS classes.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDeptCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDeptCode = ctrl
        ' This page-level hdnDeptCode is separate from the repeater row's hdnDeptCode. Each
        ' RepeaterItem is its own naming container, so the IDs do not clash.
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDeptCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDocName() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtDocName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDocName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnFillDeptPageMandatoryList() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnFillDeptPageMandatoryList = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnFillDeptPageMandatoryList"
        ' Rendered but hidden with display: none, so it never shows on screen.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSetMandatory() As ImageButton
        Dim ctrl As New ImageButton()
        Me.btnSetMandatory = ctrl
        ctrl.TemplateControl = Me
        ' The stylesheet skin is applied before any property is set. Values assigned after it,
        ' such as ImageUrl, override the skin's.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnSetMandatory"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Save")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ctrl.ImageUrl = "../img/Tool-UnBlock.png"
        ' The attribute name "Style" is passed with capital S, and the style value keeps its
        ' embedded line break when rendered.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 16px; height: 16px; margin-left: 47%; position: absolute;" & vbCrLf & "                        margin-top: 2%;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As ListItem
        Dim item As New ListItem()
        ' An empty value means "-Select-" posts back an empty string, which lets an unchosen
        ' module be told apart from WE, WI or NS.
        item.Value = ""
        item.Text = "-Select-"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As ListItem
        Dim item As New ListItem()
        item.Value = "WE"
        item.Text = "Out Patient"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As ListItem
        Dim item As New ListItem()
        item.Value = "WI"
        item.Text = "In Patient"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As ListItem
        Dim item As New ListItem()
        item.Value = "NS"
        item.Text = "Nursing Station"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlSelModuleFor() As HtmlSelect
        ' The select gets its four options in a fixed order: "-Select-" first, then Out Patient,
        ' In Patient and Nursing Station. This order sets both display order and the default first
        ' selection.
        Dim ctrl As New HtmlSelect()
        Me.SelModuleFor = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "SelModuleFor"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        Dim selectItem As ListItem = Me.__BuildControl__control11()
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(selectItem)
        Dim outPatientItem As ListItem = Me.__BuildControl__control12()
        parser.AddParsedSubObject(outPatientItem)
        Dim inPatientItem As ListItem = Me.__BuildControl__control13()
        parser.AddParsedSubObject(inPatientItem)
        Dim nursingStationItem As ListItem = Me.__BuildControl__control14()
        parser.AddParsedSubObject(nursingStationItem)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSubMenuFrom() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtSubMenuFrom = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSubMenuFrom"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 98%")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnSubMenuIdFrom() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnSubMenuIdFrom = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnSubMenuIdFrom"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtWebMenuFrom() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtWebMenuFrom = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtWebMenuFrom"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 98%")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnWebMenuIdFrom() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnWebMenuIdFrom = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnWebMenuIdFrom"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtCheckListPageName() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtCheckListPageName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtCheckListPageName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 98%")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckListCkCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnCheckListCkCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnCheckListCkCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control15(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' Repeater header text: 1244 characters from offset 15171. The offsets need not follow
        ' where controls sit in the tree. This header lies inside the panel content, yet its text
        ' precedes the panel's first literal at 16415 = 15171 + 1244.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15171, 1244, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As DataBoundLiteralControl
        ' Two static strings and one bound string. They render as static 0, bound 0, static 1,
        ' which opens a row and its first cell.
        Dim ctrl As New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ' Static 0 opens the row and its first cell; the row number is written right after it.
        ctrl.SetStaticString(0, vbCrLf & "                                <tr class=""RowData"">" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                        ")
        ' The handler runs when the repeater binds each item, so the row number is computed per
        ' row.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control17
        Return ctrl
    End Function

    Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' The row number is one-based. For example, the third item has ItemIndex 2 and shows "3".
        ' It is converted with the current culture.
        target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMenuUniqueId"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
        Return ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' DataItem is indexed by column name through late binding, so the bound item must expose
        ' "PageWebMenuUniqueIdMandSet". Convert.ToString turns Nothing or DBNull into an empty
        ' string.
        target.Value = Convert.ToString(container.DataItem("PageWebMenuUniqueIdMandSet"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Same ID as the page-level hdnDeptCode, which is allowed because this one lives inside a
        ' RepeaterItem naming container.
        ctrl.ID = "hdnDeptCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Each row's hidden field carries that row's DeptCode, read late bound from the data item.
        target.Value = Convert.ToString(container.DataItem("DeptCode"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMenuName"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
        Return ctrl
    End Function

    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' PageLabel is bound twice per row: here into a hidden field, and in control22 as visible
        ' cell text.
        target.Value = Convert.ToString(container.DataItem("PageLabel"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnWebMenuId"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
        Return ctrl
    End Function

    Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' The hidden field named hdnWebMenuId is filled from the "SubMenuId" column, not from a
        ' column of the same name.
        target.Value = Convert.ToString(container.DataItem("SubMenuId"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As DataBoundLiteralControl
        ' Four static strings and three bound strings, interleaved as static 0, bound 0, static 1,
        ' bound 1, static 2, bound 2, static 3. That closes the first cell, writes three text
        ' cells, and opens the last cell for the delete button.
        Dim ctrl As New DataBoundLiteralControl(4, 3)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        ctrl.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control22
        Return ctrl
    End Function

    Public Sub __DataBind__control22(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' The three bound slots are SModule, SubMenuName and PageLabel, in that column order.
        ' Swapping indices would shift which column appears in which cell.
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("SModule"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(container.DataItem("SubMenuName"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, Convert.ToString(container.DataItem("PageLabel"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../img/Clear.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        ' CommandName and the bound CommandArgument travel together when the button is clicked.
        ' The repeater's ItemCommand receives "DelSetup" along with that row's unique id.
        ctrl.CommandName = "DelSetup"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-top: 1px; padding: 1px;")
        ctrl.ID = "btnDelSetup"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Delete")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
        Return ctrl
    End Function

    Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As ImageButton = CType(sender, ImageButton)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' The argument is the row's PageWebMenuUniqueIdMandSet, the same value stored in the row's
        ' hdnMenuUniqueId field.
        target.CommandArgument = Convert.ToString(container.DataItem("PageWebMenuUniqueIdMandSet"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As Control)
        ' Builds one repeater row in markup order: row-number literal, four hidden fields
        ' separated by whitespace literals, the three text cells, the delete button, then closing
        ' tags. The repeater calls this once per data item.
        Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control17()
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(rowStart)
        Dim menuUniqueId As HtmlInputHidden = Me.__BuildControl__control18()
        parser.AddParsedSubObject(menuUniqueId)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim deptCode As HtmlInputHidden = Me.__BuildControl__control19()
        parser.AddParsedSubObject(deptCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim menuName As HtmlInputHidden = Me.__BuildControl__control20()
        parser.AddParsedSubObject(menuName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim webMenuId As HtmlInputHidden = Me.__BuildControl__control21()
        parser.AddParsedSubObject(webMenuId)
        Dim rowCells As DataBoundLiteralControl = Me.__BuildControl__control22()
        parser.AddParsedSubObject(rowCells)
        Dim deleteButton As ImageButton = Me.__BuildControl__control23()
        parser.AddParsedSubObject(deleteButton)
        ' Closes the delete button's cell and the row opened by control17.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control24(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' The footer closes the tbody and table; their opening tags are in the header literal at
        ' offset 15171.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </tbody> </table>" & vbCrLf & "                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlrptDeptMandatoryPageSetList() As Repeater
        Dim ctrl As New Repeater()
        Me.rptDeptMandatoryPageSetList = ctrl
        ctrl.TemplateControl = Me
        ' The three templates are stored as delegates. Header, item and footer controls are
        ' created only when the repeater binds, with the item template run once per data row.
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control15))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16))
        ' Without the footer, the table opened in the header would be left unclosed in the output.
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control24))
        ctrl.ID = "rptDeptMandatoryPageSetList"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnToDelSetupDeptCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnToDelSetupDeptCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnToDelSetupDeptCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnToDelSetupMenuUniqueId() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnToDelSetupMenuUniqueId = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnToDelSetupMenuUniqueId"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnDelMandatorySet() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnDelMandatorySet = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnDelMandatorySet"
        ' Hidden like btnFillDeptPageMandatoryList, so it never appears on screen.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' Panel content starts at 16415 with 1420 characters. The panel's resource literals then
        ' run contiguously: 17835, 18370, 19514, 19884, 20191, 20499, 21047 and 23124, each
        ' starting where the previous ended.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16415, 1420, True))
        Dim deptName As HtmlInputText = Me.__BuildControltxtDeptName()
        parser.AddParsedSubObject(deptName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim deptCode As HtmlInputHidden = Me.__BuildControlhdnDeptCode()
        parser.AddParsedSubObject(deptCode)
        ' 16415 + 1420 = 17835; this literal takes the next 535 characters, up to 18370.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17835, 535, True))
        Dim docName As HtmlInputText = Me.__BuildControltxtDocName()
        parser.AddParsedSubObject(docName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim docCode As HtmlInputHidden = Me.__BuildControlhdnDocCode()
        parser.AddParsedSubObject(docCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim fillListButton As HtmlInputButton = Me.__BuildControlbtnFillDeptPageMandatoryList()
        parser.AddParsedSubObject(fillListButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18370, 1144, True))
        Dim setMandatoryButton As ImageButton = Me.__BuildControlbtnSetMandatory()
        parser.AddParsedSubObject(setMandatoryButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19514, 370, True))
        Dim moduleFor As HtmlSelect = Me.__BuildControlSelModuleFor()
        parser.AddParsedSubObject(moduleFor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19884, 307, True))
        Dim subMenuFrom As HtmlInputText = Me.__BuildControltxtSubMenuFrom()
        parser.AddParsedSubObject(subMenuFrom)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim subMenuIdFrom As HtmlInputHidden = Me.__BuildControlhdnSubMenuIdFrom()
        parser.AddParsedSubObject(subMenuIdFrom)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20191, 308, True))
        Dim webMenuFrom As HtmlInputText = Me.__BuildControltxtWebMenuFrom()
        parser.AddParsedSubObject(webMenuFrom)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim webMenuIdFrom As HtmlInputHidden = Me.__BuildControlhdnWebMenuIdFrom()
        parser.AddParsedSubObject(webMenuIdFrom)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20499, 548, True))
        Dim checkListPageName As HtmlInputText = Me.__BuildControltxtCheckListPageName()
        parser.AddParsedSubObject(checkListPageName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim checkListCkCode As HtmlInputHidden = Me.__BuildControlhdnCheckListCkCode()
        parser.AddParsedSubObject(checkListCkCode)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21047, 2077, True))
        Dim mandatoryPageSetList As Repeater = Me.__BuildControlrptDeptMandatoryPageSetList()
        parser.AddParsedSubObject(mandatoryPageSetList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div>" & vbCrLf & "                            "))
        Dim toDelSetupDeptCode As HtmlInputHidden = Me.__BuildControlhdnToDelSetupDeptCode()
        parser.AddParsedSubObject(toDelSetupDeptCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim toDelSetupMenuUniqueId As HtmlInputHidden = Me.__BuildControlhdnToDelSetupMenuUniqueId()
        parser.AddParsedSubObject(toDelSetupMenuUniqueId)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim delMandatorySetButton As HtmlInputButton = Me.__BuildControlbtnDelMandatorySet()
        parser.AddParsedSubObject(delMandatorySetButton)
        ' The last panel literal, 1828 characters from 23124. It ends at 24952, where the form's
        ' literal begins.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23124, 1828, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        Me.UpdatePanel1 = ctrl
        ' Everything in the panel, including the repeater, is built from this template. That lets
        ' the panel re-render on its own during an asynchronous postback.
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
        ctrl.ID = "UpdatePanel1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim ctrl As New HtmlForm()
        Me.form1 = ctrl
        ctrl.ID = "form1"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Dim progress As UpdateProgress = Me.__BuildControlUpdateProgress1()
        parser.AddParsedSubObject(progress)
        ' 633 characters from 24952, ending at 25585. This is the highest offset the page reads,
        ' so the resource must hold at least that many characters.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24952, 633, True))
        Dim scriptManager As ScriptManager = Me.__BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        ' The update panel sits inside the Summary div, after the ScriptManager in markup order.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""Summary"" style=""margin-left: 3%; margin-top: 40px; margin-right: 3%;"">" & vbCrLf & "        "))
        Dim panel As UpdatePanel = Me.__BuildControlUpdatePanel1()
        parser.AddParsedSubObject(panel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As emr_mandatorypageparametersetting_aspx)
        ' Culture is set before any control is built, so culture-dependent conversions in later
        ' binding use it.
        Me.InitializeCulture()
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' The doctype and opening html tag are added directly to the page as a literal, ahead of
        ' the head and body.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        Dim head As HtmlHead = Me.__BuildControl__control2()
        parser.AddParsedSubObject(head)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        Dim form As HtmlForm = Me.__BuildControlform1()
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' The base initialisation runs first, then the resource pointer is set and the tree built.
        MyBase.FrameworkInitialize()
        ' Must come before __BuildControlTree, because every CreateResourceBasedLiteralControl
        ' call reads through this pointer. Offset 0 means the stored offsets count from the
        ' resource's first character.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' The page passes itself as the root, so the top-level literals, head and form become its
        ' direct children.
        Me.__BuildControlTree(Me)
        ' Registers the two files cached in the constructor, so the framework can track them for
        ' this page.
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for form, query string and cookie values. Unsafe-looking
        ' input then raises an error when those collections are read.
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' A fixed constant, so all instances of this page type report the same hash to the
        ' framework.
        Return 675104731
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        ' Request handling is left entirely to the base page.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
