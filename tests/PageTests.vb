Imports System.Collections.Specialized
Imports System.Configuration
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization
Imports Cylaza.Sysatro.CAS.Domain
Imports Xunit

''' <summary>
''' One test a job, through HTTP against the site that start.sh serves. CAR is read as the seed
''' left it; ORT gets what a test sets, and loses it again.
''' </summary>
Public Class PageTests
    ''' <summary>
    ''' SiteUrl comes from the test config's appSettings. Page methods are posted to this URL
    ''' followed by "/" and the method name.
    ''' </summary>
    Private ReadOnly PageUrl As String = ConfigurationManager.AppSettings("SiteUrl") & "/EMR/MandatoryPageParameterSetting.aspx"
    Private ReadOnly BLLMain As New MandatoryPageParameterSettingBLL

    ' Posts the form of the page as a browser would: its inputs, with some set or added.
    Private Function PostBack(ByVal sPage As String, ByVal ParamArray fields() As String) As String
        ' Only hidden and text inputs are copied. The hidden ones include the page's view state,
        ' which the server needs to accept the postback. Buttons and other inputs are sent only
        ' when passed in fields.
        Dim values As New NameValueCollection
        For Each m As Match In Regex.Matches(sPage, "<input[^>]*>")
            Dim sType = Regex.Match(m.Value, "type=""(\w+)""").Groups(1).Value
            If sType = "hidden" OrElse sType = "text" Then
                ' Attribute values in the markup are HTML-encoded, so they are decoded before
                ' being posted back.
                values(Regex.Match(m.Value, "name=""([^""]+)""").Groups(1).Value) = WebUtility.HtmlDecode(Regex.Match(m.Value, "value=""([^""]*)""").Groups(1).Value)
            End If
        Next
        ' Fields come as name/value pairs at even and odd positions. A later pair with the same
        ' name overwrites an earlier one or a scraped value.
        For i As Integer = 0 To fields.Length - 1 Step 2
            values(fields(i)) = fields(i + 1)
        Next
        Using client As New WebClient
            ' UploadValues posts the collection as a form; the response bytes are read as UTF-8.
            Return Text.Encoding.UTF8.GetString(client.UploadValues(PageUrl, values))
        End Using
    End Function

    Private Function CallPageMethod(ByVal sMethod As String, ByVal args As Object) As Object
        Dim serializer As New JavaScriptSerializer
        Using client As New WebClient
            client.Headers(HttpRequestHeader.ContentType) = "application/json; charset=utf-8"
            ' ASP.NET page methods take a JSON object whose properties are the parameter names,
            ' and they wrap the return value in "d".
            Return serializer.Deserialize(Of Dictionary(Of String, Object))(client.UploadString(PageUrl & "/" & sMethod, serializer.Serialize(args)))("d")
        End Using
    End Function

    Private Function OpenPage() As String
        Using client As New WebClient
            Return client.DownloadString(PageUrl)
        End Using
    End Function

    Private Function LoadDepartment(ByVal sDeptCode As String) As String
        ' __EVENTTARGET names the control whose postback event the server raises, the way the
        ' page's script would trigger it. The department code goes into both the text box and the
        ' hidden field.
        Return PostBack(OpenPage(), "__EVENTTARGET", "btnFillDeptPageMandatoryList", "txtDeptName", sDeptCode, "hdnDeptCode", sDeptCode)
    End Function

    <Fact>
    Public Sub PageOpensWithNoRows()
        Dim sPage = OpenPage()
        Assert.Contains("tblDeptMandatoryList", sPage)
        ' RowData marks rows of the department list. A fresh GET has no department, so there are
        ' none.
        Assert.DoesNotContain("class=""RowData""", sPage)
    End Sub

    <Fact>
    Public Sub DepartmentListLoads()
        Dim sPage = LoadDepartment("CAR")
        ' CAR's seed covers two pages, and the list has one row per page, giving 2.
        Assert.Equal(2, Regex.Matches(sPage, "class=""RowData""").Count)
        Assert.Contains("Case Sheet", sPage)
        Assert.Contains("Discharge Summary", sPage)
    End Sub

    <Fact>
    Public Sub SetMandatoryListsThePage()
        Dim sPage = OpenPage()
        ' Lab Orders is page 4 of sub menu 2 (WE), unique id WE-LAB; Referral Letter, page 3, has none.
        Dim form = {"txtDeptName", "Orthopaedics", "hdnDeptCode", "ORT", "SelModuleFor", "WE", "txtSubMenuFrom", "Orders", "hdnSubMenuIdFrom", "2",
                    "txtWebMenuFrom", "Lab Orders", "hdnWebMenuIdFrom", "4", "txtCheckListPageName", "Pain Score", "hdnCheckListCkCode", "CK02",
                    "btnSetMandatory.x", "5", "btnSetMandatory.y", "5"}
        Try
            Dim sSet = PostBack(sPage, form)
            Assert.Contains("Mandatory Parameter Set", sSet)
            Assert.Contains("Lab Orders", Regex.Match(sSet, "<tbody>.*</tbody>", RegexOptions.Singleline).Value)
            Assert.Contains("SelectListForMandatoryMarking()", sSet)
            ' The same form is posted again from the original page, so the duplicate check now
            ' finds the row the first post added.
            Assert.Contains("Mandatory Parameter Already Set", PostBack(sPage, form))
            ' The appended pair overwrites hdnDeptCode with "", as if the typed name matched no
            ' department.
            Assert.Contains("Invalid Department Name", PostBack(sPage, form.Concat({"hdnDeptCode", ""}).ToArray()))
            Assert.Contains("Unque-Id for Page Referral Letter is not set", PostBack(sPage, form.Concat({"txtWebMenuFrom", "Referral Letter", "hdnWebMenuIdFrom", "3"}).ToArray()))
        Finally
            ' This cleanup runs even when an assert fails, so ORT is left with its seed rows only.
            BLLMain.DelMandatoryPageLock(New MandatoryPageParameterSettingDto With {.DdcType = "WE-LAB", .DdcDpCode = "ORT"})
        End Try
    End Sub

    <Fact>
    Public Sub DeleteAsksThenRemovesThePage()
        ' The row is added straight through the BLL; ORT then lists it after the seed's Case
        ' Sheet.
        BLLMain.InsertNewMandatoryPageLock(New MandatoryPageParameterSettingDto With {.DdcType = "WI-ADM", .DdcDpCode = "ORT", .DdcCkCode = "CK03"})
        Dim sPage = LoadDepartment("ORT")
        ' ORT's list: Case Sheet (seed) and Admission Notes, in module order WE, WI.
        Dim sDelButton = Regex.Matches(sPage, "name=""([^""]*btnDelSetup)""")(1).Groups(1).Value
        Dim sAsked = PostBack(sPage, "hdnDeptCode", "ORT", sDelButton & ".x", "3", sDelButton & ".y", "3")
        Assert.Contains("Confirmation('Delete mandatory parameter set for Admission Notes?')", sAsked)
        ' The first click only asks for confirmation, so the row is still there.
        Assert.Equal(1, BLLMain.GetListOfPageSetAsMandatory("WI-ADM", "ORT").Rows.Count)
        ' Posting the asked page carries its view state. Raising btnDelMandatorySet is the
        ' confirmed answer, and only then is the row deleted.
        Dim sDeleted = PostBack(sAsked, "__EVENTTARGET", "btnDelMandatorySet")
        Assert.Contains("Mandatory Parameter Deleted", sDeleted)
        Assert.DoesNotContain("Admission Notes", sDeleted)
        Assert.Contains("Case Sheet", sDeleted)
        Assert.Equal(0, BLLMain.GetListOfPageSetAsMandatory("WI-ADM", "ORT").Rows.Count)
    End Sub

    <Fact>
    Public Sub MandatorySetPageListShowsThePagesSet()
        ' The method returns the table's HTML as a string, built from the pages set for the given
        ' unique id and department.
        Dim sTable As String = CallPageMethod("MandatorySetPageList", New With {.MenuId = "WE-CASE", .DeptId = "CAR"})
        Assert.Contains("id='tblMandatoryPagesList'", sTable)
        Assert.Contains("Allergy Assessment", sTable)
        Assert.Contains("Pain Score", sTable)
        ' CAR has nothing set for WE-PRESC, so the method returns a message instead of a table.
        Assert.Contains("No Items Added for Menu", CallPageMethod("MandatorySetPageList", New With {.MenuId = "WE-PRESC", .DeptId = "CAR"}))
    End Sub

    <Fact>
    Public Sub ChangeStatusFlipsTheStatus()
        Dim drSet As DataRow = BLLMain.GetListOfPageSetAsMandatory("WI-DIS", "CAR").Rows(0)
        Assert.Equal("Y", drSet("MandatoryStatus"))
        ' PresState is the current status, and the method stores the opposite. Y gives N here, and
        ' the second call turns it back to the seed's Y for the other tests that read CAR.
        Assert.True(CallPageMethod("ChangeStatus", New With {.DdnSlno = drSet("ddnSlno").ToString(), .PresState = "Y"}))
        Assert.Equal("N", BLLMain.GetListOfPageSetAsMandatory("WI-DIS", "CAR").Rows(0)("MandatoryStatus"))
        Assert.True(CallPageMethod("ChangeStatus", New With {.DdnSlno = drSet("ddnSlno").ToString(), .PresState = "N"}))
        Assert.Equal("Y", BLLMain.GetListOfPageSetAsMandatory("WI-DIS", "CAR").Rows(0)("MandatoryStatus"))
    End Sub

    <Fact>
    Public Sub ListsGiveTheEntriesToChooseFrom()
        ' Each row of the method's result deserializes as a dictionary keyed by column name; this
        ' collects one column of every row as text.
        Dim Names = Function(sMethod As String, args As Object, sColumn As String) CType(CallPageMethod(sMethod, args), IEnumerable).Cast(Of Dictionary(Of String, Object))().Select(Function(r) r(sColumn).ToString())
        Assert.Equal({"Consultation", "Orders"}, Names("SubMenuList", New With {.ModuleId = "WE"}, "SubMenuName"))
        Assert.Equal({"1", "2", "3"}, Names("WebMenuList", New With {.ModuleId = "WE", .SubMenuId = "1"}, "WebMenuId"))
        ' Page 3 has no unique id and comes back as an empty string.
        Assert.Equal({"WE-CASE", "WE-PRESC", ""}, Names("WebMenuList", New With {.ModuleId = "WE", .SubMenuId = "1"}, "MenuUniqueId"))
        ' Sub menu 1 is not in module WI, so the module filter leaves no pages.
        Assert.Empty(Names("WebMenuList", New With {.ModuleId = "WI", .SubMenuId = "1"}, "WebMenuId"))
        ' The filter is compared in lower case as a prefix, so "orth" finds Orthopaedics.
        Assert.Equal({"ORT"}, Names("DepartmentList", New With {.Filter = "orth"}, "DeptCode"))
        ' An empty filter is a prefix of every name, so all four departments come back.
        Assert.Equal(4, Names("DepartmentList", New With {.Filter = ""}, "DeptCode").Count())
        Assert.Equal({"CK02"}, Names("CheckListPageList", New With {.Filter = "Pain"}, "CkCode"))
    End Sub
End Class
