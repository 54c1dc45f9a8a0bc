Imports Cylaza.Sysatro.CAS.Domain
Imports Xunit

''' <summary>
''' The rules of the BLL against the seeded database. Each test uses department PED or GEN, which the
''' seed leaves without rows, and removes what it adds.
''' </summary>
Public Class MandatoryPageParameterSettingBLLTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own BLL and
    ''' Dispose runs once after each test.
    ''' </summary>
    Private ReadOnly BLLMain As New MandatoryPageParameterSettingBLL

    Private Sub SetMandatory(ByVal sUniqueId As String, ByVal sDeptCode As String, ByVal sCkCode As String)
        ' InsertNewMandatoryPageLock is True only when exactly one row went in, so a failed insert
        ' stops the test here and not at a later row count.
        Assert.True(BLLMain.InsertNewMandatoryPageLock(New MandatoryPageParameterSettingDto With {.DdcType = sUniqueId, .DdcDpCode = sDeptCode, .DdcCkCode = sCkCode}))
    End Sub

    ''' <summary>
    ''' Dispose runs after each test, even a failed one. It deletes every row of both pages in both
    ''' departments, which covers each combination the tests add. The False that
    ''' DelMandatoryPageLock returns when nothing matched is ignored here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each sDept In {"PED", "GEN"}
            For Each sPage In {"WE-PRESC", "WE-LAB"}
                BLLMain.DelMandatoryPageLock(New MandatoryPageParameterSettingDto With {.DdcType = sPage, .DdcDpCode = sDept})
            Next
        Next
    End Sub

    <Fact>
    Public Sub DuplicateCheckTakesTheRawWebMenuId()
        ' Page 2 is Prescription, unique id WE-PRESC.
        Assert.False(BLLMain.CheckIfMandatoryParameterSet("2", "PED", "CK01"))
        ' The row is stored under the page's unique id, not its web menu id. The check joins back
        ' through web_menu, so it finds the row by the raw id "2".
        SetMandatory(BLLMain.GetUniqueMenuId("2"), "PED", "CK01")
        Assert.True(BLLMain.CheckIfMandatoryParameterSet("2", "PED", "CK01"))
        ' The check matches page, department and check-list page together, so a change to any one
        ' of them gives False.
        Assert.False(BLLMain.CheckIfMandatoryParameterSet("2", "PED", "CK02"))
        Assert.False(BLLMain.CheckIfMandatoryParameterSet("2", "GEN", "CK01"))
    End Sub

    <Fact>
    Public Sub PageWithoutUniqueIdGivesNothing()
        Assert.Equal("WE-CASE", BLLMain.GetUniqueMenuId("1"))
        ' Page 3 has none, page 8 an empty one.
        Assert.Null(BLLMain.GetUniqueMenuId("3"))
        ' The query's NULLIF turns an empty unique id into NULL, so an empty id and a missing id
        ' both come back as Nothing.
        Assert.Null(BLLMain.GetUniqueMenuId("8"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesOnePageForOneDepartmentOnly()
        SetMandatory("WE-PRESC", "PED", "CK01")
        SetMandatory("WE-PRESC", "PED", "CK02")
        SetMandatory("WE-LAB", "PED", "CK01")
        SetMandatory("WE-PRESC", "GEN", "CK01")
        ' Four rows are set. The delete matches page and department only, so it removes the two
        ' WE-PRESC/PED rows and returns True because the count is above 0.
        Assert.True(BLLMain.DelMandatoryPageLock(New MandatoryPageParameterSettingDto With {.DdcType = "WE-PRESC", .DdcDpCode = "PED"}))
        Assert.Equal(0, BLLMain.GetListOfPageSetAsMandatory("WE-PRESC", "PED").Rows.Count)
        Assert.Equal(1, BLLMain.GetListOfPageSetAsMandatory("WE-LAB", "PED").Rows.Count)
        Assert.Equal(1, BLLMain.GetListOfPageSetAsMandatory("WE-PRESC", "GEN").Rows.Count)
        ' The rows are already gone, so this delete affects 0 rows and returns False.
        Assert.False(BLLMain.DelMandatoryPageLock(New MandatoryPageParameterSettingDto With {.DdcType = "WE-PRESC", .DdcDpCode = "PED"}))
    End Sub

    <Fact>
    Public Sub StatusChangeSetsOneRow()
        SetMandatory("WE-LAB", "GEN", "CK03")
        Dim drSet As DataRow = BLLMain.GetListOfPageSetAsMandatory("WE-LAB", "GEN").Rows(0)
        ' Inserts always store status 'Y'.
        Assert.Equal("Y", drSet("MandatoryStatus"))
        Assert.Equal("Fall Risk", drSet("ChkLstMenuName"))
        Assert.True(BLLMain.ChangeMandatoryPageLockstate(New MandatoryPageParameterSettingDto With {.DdnSlNo = drSet("ddnSlno").ToString(), .DdcStatus = "N"}))
        Assert.Equal("N", BLLMain.GetListOfPageSetAsMandatory("WE-LAB", "GEN").Rows(0)("MandatoryStatus"))
        ' The update matches by serial number only. No row has this one, so 0 rows change and the
        ' result is False.
        Assert.False(BLLMain.ChangeMandatoryPageLockstate(New MandatoryPageParameterSettingDto With {.DdnSlNo = "999999", .DdcStatus = "Y"}))
    End Sub

    <Fact>
    Public Sub ListByDepartmentHasOneRowPerPage()
        ' The seed sets two check-list pages of Case Sheet and one of Discharge Summary for CAR.
        Dim dtList As DataTable = BLLMain.GetMandatoryPageListByDept("CAR")
        ' The inner DISTINCT on page and department folds CAR's two Case Sheet check-list pages
        ' into one row. Rows come ordered by module, sub menu and then label.
        Assert.Equal({"Case Sheet", "Discharge Summary"}, dtList.Rows.Cast(Of DataRow)().Select(Function(dr) dr("PageLabel").ToString()))
        Assert.Equal({"WE", "Consultation", "WE-CASE", "CAR"}, {"SModule", "SubMenuName", "PageWebMenuUniqueIdMandSet", "DeptCode"}.Select(Function(c) dtList.Rows(0)(c).ToString()))
        Assert.Equal(0, BLLMain.GetMandatoryPageListByDept("PED").Rows.Count)
    End Sub
End Class
