' Lets a user choose, for each department, which checklist pages are mandatory for a web menu
' page, and then list, toggle and delete those settings. Server postbacks validate values that
' client script has placed in text boxes and hidden fields, call MandatoryPageParameterSettingBLL,
' and rebind the department repeater through LoadMenuList. Static page methods give client script
' the department, sub menu, page and checklist lookups as lists of column-to-text dictionaries, an
' HTML table of a page's mandatory checklist entries, and a status toggle. Deleting takes two
' requests: the repeater command stores the row's ids in hidden fields and asks for confirmation,
' and btnDelMandatorySet then deletes using those fields. Exceptions are logged through
' GenFunction.AddToLogFile and are not rethrown.
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Core.AppConstants
Imports System.Reflection
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Services

Partial Class EMR_MandatoryPageParameterSetting
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' When addScriptTag is True, the script is wrapped in a jQuery document-ready handler. The
    ''' registration key is built from the current second plus a random fraction. ScriptManager
    ''' ignores a second block registered with the same type and key, so the random part keeps
    ''' blocks from the same second apart.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, [GetType](), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' With no department, binds an empty table that has the six expected columns, so the repeater
    ''' shows no rows. Otherwise, the BLL's table replaces it entirely. scrolltbl() is registered
    ''' after either bind. If anything throws, the error is logged and the repeater keeps whatever
    ''' it last held.
    ''' </summary>
    Private Sub LoadMenuList(Optional ByVal _deptCode As String = Nothing)
        Try
            Dim Gen As New GenFunction
            Dim dtMenuList As New DataTable
            dtMenuList.Columns.Add("PageLabel")
            dtMenuList.Columns.Add("SModule")
            dtMenuList.Columns.Add("SubMenuName")
            dtMenuList.Columns.Add("PageWebMenuUniqueIdMandSet")
            dtMenuList.Columns.Add("DeptCode")
            dtMenuList.Columns.Add("SubMenuId")
            If IsNothing(_deptCode) Then
                rptDeptMandatoryPageSetList.DataSource = dtMenuList
                rptDeptMandatoryPageSetList.DataBind()
            Else
                Dim BLLMain As New MandatoryPageParameterSettingBLL
                dtMenuList = BLLMain.GetMandatoryPageListByDept(_deptCode)
                rptDeptMandatoryPageSetList.DataSource = dtMenuList
                rptDeptMandatoryPageSetList.DataBind()
            End If
            Gen.RunScript(Me, "scrolltbl();", True)


        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes an empty string as the BLL's second argument. On failure it returns an empty table,
    ''' so SubMenuList returns an empty list instead of a fault.
    ''' </summary>
    Private Shared Function GetSubMenuList(ByVal _Module As String) As DataTable
        Try
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            Return BLLMain.GetSubMenuList(_Module, "")
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' Passes an empty string as the BLL's third argument. Failure is handled the same way as in
    ''' GetSubMenuList and yields zero rows.
    ''' </summary>
    Private Shared Function GetWebMenuList(ByVal _Module As String, ByVal _SubMenuId As String) As DataTable
        Try
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            Return BLLMain.GetWebMenuList(_Module, _SubMenuId, "")
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' The rows of a list for the page's script, each a dictionary of column name and text.
    ''' </summary>
    Private Shared Function ListRows(ByVal dtList As DataTable) As List(Of Dictionary(Of String, String))
        ' Builds one dictionary per row, keyed by column name. For example, a table with columns
        ' Code and Name and two rows gives two dictionaries, each with the keys Code and Name.
        ' Convert.ToString turns DBNull values into empty strings, so the client never receives
        ' null text.
        Dim lstRows As New List(Of Dictionary(Of String, String))
        For Each dr As DataRow In dtList.Rows
            Dim dicRow As New Dictionary(Of String, String)
            For Each dc As DataColumn In dtList.Columns
                dicRow(dc.ColumnName) = Convert.ToString(dr(dc))
            Next
            lstRows.Add(dicRow)
        Next
        Return lstRows
    End Function

    ''' <summary>
    ''' As an ASP.NET page method, it can be called from client script, and the result is serialized
    ''' as a JSON array of objects. BLL errors reach the client as an empty array.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function SubMenuList(ByVal ModuleId As String) As List(Of Dictionary(Of String, String))
        Return ListRows(GetSubMenuList(ModuleId))
    End Function

    <WebMethod()> _
    Public Shared Function WebMenuList(ByVal ModuleId As String, ByVal SubMenuId As String) As List(Of Dictionary(Of String, String))
        Return ListRows(GetWebMenuList(ModuleId, SubMenuId))
    End Function

    ''' <summary>
    ''' On failure this logs and returns an empty list, as the sub menu and page lists do.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function DepartmentList(ByVal Filter As String) As List(Of Dictionary(Of String, String))
        Try
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            Return ListRows(BLLMain.GetDepartmentList(Filter))
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return New List(Of Dictionary(Of String, String))
        End Try
    End Function

    ''' <summary>
    ''' Handles failure like DepartmentList: the error is logged and an empty list is returned.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function CheckListPageList(ByVal Filter As String) As List(Of Dictionary(Of String, String))
        Try
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            Return ListRows(BLLMain.GetCheckListPageList(Filter))
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return New List(Of Dictionary(Of String, String))
        End Try
    End Function

    ''' <summary>
    ''' An empty message clears and hides divMessage. Any other message is written into it as HTML
    ''' and shown, and with bAutoHide it fades out after 6000 ms. The key uses its own random suffix
    ''' so it can sit beside RunScript blocks in the same response.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sM As String = ""
        If sMessage = "" Then
            sM = "$('#divMessage').html('').hide();"
        Else
            sM = "$('#divMessage').html('" & sMessage & "');" & _
                    "$('#divMessage').show();"
            If bAutoHide Then
                sM = sM & "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ScriptManager.RegisterClientScriptBlock(Me, [GetType](), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sM, True)
    End Sub

    ''' <summary>
    ''' This is the second step of a delete. The two hidden fields were filled by
    ''' rptDeptMandatoryPageSetList_ItemCommand when the user picked a row. The list is reloaded for
    ''' hdnDeptCode, not for the department stored with the deleted row.
    ''' </summary>
    Protected Sub btnDelMandatorySet_ServerClick(sender As Object, e As EventArgs) Handles btnDelMandatorySet.ServerClick
        Try
            Dim ParameterInfo As New MandatoryPageParameterSettingDto
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            ParameterInfo.DdcType = hdnToDelSetupMenuUniqueId.Value
            ParameterInfo.DdcDpCode = hdnToDelSetupDeptCode.Value
            If BLLMain.DelMandatoryPageLock(ParameterInfo) Then
                RunScript("ShowMessage('Mandatory Parameter Deleted')", True)
                LoadMenuList(hdnDeptCode.Value)
            Else
                RunScript("ShowError('Error','Error On Mandatory Parameter Removel')", True)
            End If
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Only the first request binds the list, and always as empty. Postbacks leave the repeater to
    ''' its saved state unless a handler rebinds it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not IsPostBack Then
                LoadMenuList(Nothing)
            End If
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the repeater for the department code that client script has put in hdnDeptCode.
    ''' </summary>
    Protected Sub btnFillDeptPageMandatoryList_ServerClick(sender As Object, e As EventArgs) Handles btnFillDeptPageMandatoryList.ServerClick
        Try
            LoadMenuList(hdnDeptCode.Value)
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: department, module, sub menu, page, checklist page. The
    ''' first one that fails shows an error and exits. For each lookup, both the visible text and
    ''' its hidden id must be non-empty. Because the Finally block runs even on Exit Sub,
    ''' SelectListForMandatoryMarking() is registered on every path out of this handler.
    ''' </summary>
    Protected Sub btnSetMandatory_Click(sender As Object, e As ImageClickEventArgs) Handles btnSetMandatory.Click
        Dim objG As New GenFunction
        Try
            Dim ParameterInfo As New MandatoryPageParameterSettingDto
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            If String.IsNullOrEmpty(txtDeptName.Value) Or String.IsNullOrEmpty(hdnDeptCode.Value) Then
                objG.RunScript(Me, "ShowError('Error','Invalid Department Name')", False)
                txtDeptName.Value = ""
                txtDeptName.Focus()
                Exit Sub
            End If
            If String.IsNullOrEmpty(SelModuleFor.Value) Then
                objG.RunScript(Me, "ShowError('Error','Select Module')", False)
                SelModuleFor.Focus()
                Exit Sub
            End If
            If String.IsNullOrEmpty(hdnSubMenuIdFrom.Value) Or String.IsNullOrEmpty(txtSubMenuFrom.Value) Then
                objG.RunScript(Me, "ShowError('Error','Invalid Sub Menu Name')", False)
                txtSubMenuFrom.Value = ""
                txtSubMenuFrom.Focus()
                Exit Sub
            End If
            If String.IsNullOrEmpty(txtWebMenuFrom.Value) Or String.IsNullOrEmpty(hdnWebMenuIdFrom.Value) Then
                objG.RunScript(Me, "ShowError('Error','Invalid Menu Name')", False)
                txtWebMenuFrom.Value = ""
                txtWebMenuFrom.Focus()
                Exit Sub
            End If
            If String.IsNullOrEmpty(txtCheckListPageName.Value) Or String.IsNullOrEmpty(hdnCheckListCkCode.Value) Then
                objG.RunScript(Me, "ShowError('Error','Select Check List Page')", False)
                txtCheckListPageName.Focus()
                Exit Sub
            End If

            ' Stops if this web menu, department and checklist code combination is already stored.
            If BLLMain.CheckIfMandatoryParameterSet(hdnWebMenuIdFrom.Value, hdnDeptCode.Value, hdnCheckListCkCode.Value) Then
                objG.RunScript(Me, "ShowError('Error','Mandatory Parameter Already Set')", False)
                Exit Sub
            End If
            ' The record is keyed by the page's unique menu id, not by the web menu id the user
            ' picked. A result of Nothing means the page has none, so nothing is saved.
            ParameterInfo.DdcType = BLLMain.GetUniqueMenuId(hdnWebMenuIdFrom.Value)
            If IsNothing(ParameterInfo.DdcType) Then
                ' The page name is JavaScript-encoded because it is placed inside a single-quoted
                ' script string.
                objG.RunScript(Me, "ShowError('Error','Unque-Id for Page " + HttpUtility.JavaScriptStringEncode(txtWebMenuFrom.Value) + " is not set')", False)
                Exit Sub
            End If
            ParameterInfo.DdcCkCode = hdnCheckListCkCode.Value
            ParameterInfo.DdcDpCode = hdnDeptCode.Value
            ' After a save, only the checklist selection is cleared. Department, module, sub menu
            ' and page stay filled, so several checklist pages can be added in a row.
            If BLLMain.InsertNewMandatoryPageLock(ParameterInfo) Then
                ShowMessage("Mandatory Parameter Set")
                txtCheckListPageName.Value = ""
                hdnCheckListCkCode.Value = ""
                LoadMenuList(hdnDeptCode.Value)
            Else
                objG.RunScript(Me, "ShowError('Error','Error While Setting Mandatory Parameter')", False)
                Exit Sub
            End If
        Catch ex As Exception
            ' Exit Sub here still runs the Finally block below.
            objG.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Exit Sub
        Finally
            objG.RunScript(Me, "SelectListForMandatoryMarking()", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns markup, not data. With rows, it builds a table with the id tblMandatoryPagesList and
    ''' one numbered row per entry. With no rows, it returns a header-only table holding a red
    ''' notice. Any failure returns an empty string.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function MandatorySetPageList(ByVal MenuId As String, ByVal DeptId As String) As String
        Try
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            Dim dtMandSetPageList As DataTable = BLLMain.GetListOfPageSetAsMandatory(MenuId, DeptId)

            If dtMandSetPageList.Rows.Count > 0 Then
                Dim TableCode As String = "<table class='CommonTable datatable' style='width: 100%; padding:0px;margin-top:0px' id='tblMandatoryPagesList'>"
                TableCode &= "<thead>"
                TableCode &= "<tr>"
                TableCode &= "<th style='width: 5px'>"
                TableCode &= "Sl#"
                TableCode &= "</th>"
                TableCode &= "<th>"
                TableCode &= "Page"
                TableCode &= "</th>"
                TableCode &= "<th style='width: 5px'>"
                TableCode &= ""
                TableCode &= "</th>"
                TableCode &= "</tr>"
                TableCode &= "</thead>"
                TableCode &= "<tbody>"
                Dim i As Integer = 1
                For Each dr As DataRow In dtMandSetPageList.Rows
                    ' The data attributes carry each row's unique menu id, department, current
                    ' status and ddnSlno for client script to read back. ChangeStatus takes a
                    ' serial number and a present state. Each value is attribute-encoded so quotes
                    ' in the data cannot break the markup.
                    TableCode &= "<tr data-mansetpage='" & HttpUtility.HtmlAttributeEncode(Convert.ToString(dr("PageWebMenuUniqueIdMandSet"))) & "' data-deptid='" & HttpUtility.HtmlAttributeEncode(Convert.ToString(dr("DeptCode"))) & "' data-status='" & HttpUtility.HtmlAttributeEncode(Convert.ToString(dr("MandatoryStatus"))) & "' data-ddnslno='" & HttpUtility.HtmlAttributeEncode(Convert.ToString(dr("ddnSlno"))) & "'>"
                    TableCode &= "<td style='widtd: 5px'>"
                    ' i starts at 1 and is appended as the serial number, so the first row shows
                    ' 1.
                    TableCode &= i
                    TableCode &= "</td>"

                    TableCode &= "<td>"
                    ' The page name is HTML-encoded before it goes into the cell.
                    TableCode &= HttpUtility.HtmlEncode(Convert.ToString(dr("ChkLstMenuName")))
                    TableCode &= "</td>"

                    TableCode &= "<td style='widtd: 5px'>"
                    ' A status of "Y" shows the plus icon. Any other value shows the minus icon.
                    ' Both icons carry the btnChangeStatPageMandatory class.
                    If dr("MandatoryStatus") = "Y" Then
                        TableCode &= "<img src='../img/Plus.png' class='btnChangeStatPageMandatory NewButton' style='width:16px;height:16px;  margin-top: 1px;  padding: 1px;' title='Change Status'>"
                    Else
                        TableCode &= "<img src='../img/minus.png' class='btnChangeStatPageMandatory NewButton' style='width:16px;height:16px;  margin-top: 1px;  padding: 1px;' title='Change Status'>"
                    End If

                    TableCode &= "</td>"
                    TableCode &= "</tr>"
                    i = i + 1
                Next
                TableCode &= "</tbody>"
                TableCode &= " </table>"
                Return TableCode
            Else
                Dim TableCode As String = "<table class='CommonTable' style='width: 100%; padding-left: 0px; padding-right: 0px;'>"
                TableCode &= "<tr>"
                TableCode &= "<th style='width: 5px'>"
                TableCode &= "Sl#"
                TableCode &= "</th>"
                TableCode &= "<th>"
                TableCode &= "Page"
                TableCode &= "</th>"
                TableCode &= "<th style='width: 5px'>"
                TableCode &= ""
                TableCode &= "</th>"
                TableCode &= "</tr>"
                TableCode &= "<tr>"
                TableCode &= "<td colspan='3' style='color: red'>"
                TableCode &= "No Items Added for Menu"
                TableCode &= "</td>"
                TableCode &= "</tr>"
                TableCode &= " </table>"
                Return TableCode

            End If
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Stores the opposite of PresState: "Y" becomes "N", and every other value, including empty,
    ''' becomes "Y". The result is whatever the BLL update reports, or False if an exception was
    ''' logged.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function ChangeStatus(ByVal DdnSlno As String, ByVal PresState As String) As Boolean
        Try

            Dim ParameterInfo As New MandatoryPageParameterSettingDto
            Dim BLLMain As New MandatoryPageParameterSettingBLL
            ParameterInfo.DdnSlNo = DdnSlno
            If PresState = "Y" Then
                ParameterInfo.DdcStatus = "N"
            Else
                ParameterInfo.DdcStatus = "Y"
            End If
            Return BLLMain.ChangeMandatoryPageLockstate(ParameterInfo)
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only the DelSetup command is handled. It scans every repeater item for a hidden menu unique
    ''' id equal to the command argument and copies that item's ids into the page-level hidden
    ''' fields that btnDelMandatorySet_ServerClick reads. If several items match, the last one wins.
    ''' If none match, the fields keep their earlier values and the prompt has no name.
    ''' </summary>
    Protected Sub rptDeptMandatoryPageSetList_ItemCommand(ByVal source As Object, ByVal e As RepeaterCommandEventArgs) Handles rptDeptMandatoryPageSetList.ItemCommand
        Try
            Select Case e.CommandName
                Case "DelSetup"
                    Dim StrDelDeclarationSetup As String = "Delete mandatory parameter set for "
                    With Me.rptDeptMandatoryPageSetList
                        For i As Integer = 0 To rptDeptMandatoryPageSetList.Items.Count - 1
                            If e.CommandArgument = CType(.Items(i).FindControl("hdnMenuUniqueId"), HtmlControls.HtmlInputHidden).Value Then
                                hdnToDelSetupMenuUniqueId.Value = CType(Me.rptDeptMandatoryPageSetList.Items(i).FindControl("hdnMenuUniqueId"), HtmlControls.HtmlInputHidden).Value
                                hdnToDelSetupDeptCode.Value = CType(Me.rptDeptMandatoryPageSetList.Items(i).FindControl("hdnDeptCode"), HtmlControls.HtmlInputHidden).Value
                                StrDelDeclarationSetup = StrDelDeclarationSetup & CType(Me.rptDeptMandatoryPageSetList.Items(i).FindControl("hdnMenuName"), HtmlControls.HtmlInputHidden).Value
                            End If
                        Next
                    End With
                    StrDelDeclarationSetup = StrDelDeclarationSetup & "?"
                    ' The prompt text is JavaScript-encoded because it sits inside a single-quoted
                    ' string. It is registered without the document-ready wrapper.
                    RunScript("Confirmation('" & HttpUtility.JavaScriptStringEncode(StrDelDeclarationSetup) & "')")
            End Select
        Catch ex As Exception
            Dim objGen = New GenFunction()
            objGen.AddToLogFile("Method : " + MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
