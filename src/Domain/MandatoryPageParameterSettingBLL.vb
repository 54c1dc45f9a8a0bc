Imports System.Configuration
Imports Cylaza.Sysatro.CAS.Core
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' The mandatory check-list pages of a page for a department, on PostgreSQL. Database errors go
    ''' to the caller; the page catches and logs them.
    ''' </summary>
    Public Class MandatoryPageParameterSettingBLL

        ''' <summary>
        ''' One row per page that has at least one check-list page set for the department.
        ''' </summary>
        Public Function GetMandatoryPageListByDept(ByVal deptCode As String) As DataTable
            Return GetTable("SELECT w.page_label AS ""PageLabel"", s.module AS ""SModule"", s.sub_menu_name AS ""SubMenuName"", " &
                            "w.unique_id AS ""PageWebMenuUniqueIdMandSet"", m.ddc_dp_code AS ""DeptCode"", s.sub_menu_id AS ""SubMenuId"" " &
                            "FROM (SELECT DISTINCT ddc_type, ddc_dp_code FROM mandatory_page_lock WHERE ddc_dp_code = @p0) m " &
                            "JOIN web_menu w ON w.unique_id = m.ddc_type JOIN sub_menu s ON s.sub_menu_id = w.sub_menu_id " &
                            "ORDER BY s.module, s.sub_menu_name, w.page_label", deptCode)
        End Function

        ''' <summary>
        ''' The module's sub menus; a filter keeps the names that start with it.
        ''' </summary>
        Public Function GetSubMenuList(ByVal sModule As String, ByVal sFilter As String) As DataTable
            Return GetTable("SELECT sub_menu_id AS ""SubMenuId"", sub_menu_name AS ""SubMenuName"" FROM sub_menu " &
                            "WHERE module = @p0 AND starts_with(lower(sub_menu_name), lower(@p1)) ORDER BY sub_menu_name", sModule, sFilter)
        End Function

        ''' <summary>
        ''' The departments whose names start with the filter; "" is all.
        ''' </summary>
        Public Function GetDepartmentList(ByVal sFilter As String) As DataTable
            Return GetTable("SELECT dept_code AS ""DeptCode"", dept_name AS ""DeptName"" FROM department " &
                            "WHERE starts_with(lower(dept_name), lower(@p0)) ORDER BY dept_name", sFilter)
        End Function

        ''' <summary>
        ''' The check-list pages whose names start with the filter; "" is all.
        ''' </summary>
        Public Function GetCheckListPageList(ByVal sFilter As String) As DataTable
            Return GetTable("SELECT ck_code AS ""CkCode"", ck_name AS ""CkName"" FROM check_list_page " &
                            "WHERE starts_with(lower(ck_name), lower(@p0)) ORDER BY ck_name", sFilter)
        End Function

        ''' <summary>
        ''' The pages of a sub menu of the module; a filter keeps the labels that start with it.
        ''' </summary>
        Public Function GetWebMenuList(ByVal sModule As String, ByVal subMenuId As String, ByVal sFilter As String) As DataTable
            Return GetTable("SELECT w.web_menu_id AS ""WebMenuId"", w.page_label AS ""PageLabel"", w.unique_id AS ""MenuUniqueId"" " &
                            "FROM web_menu w JOIN sub_menu s ON s.sub_menu_id = w.sub_menu_id " &
                            "WHERE s.module = @p0 AND w.sub_menu_id = @p1::int AND starts_with(lower(w.page_label), lower(@p2)) " &
                            "ORDER BY w.page_label", sModule, subMenuId, sFilter)
        End Function

        ''' <summary>
        ''' Takes the raw web menu id and finds the rows stored under that page's unique id.
        ''' </summary>
        Public Function CheckIfMandatoryParameterSet(ByVal webMenuId As String, ByVal deptCode As String, ByVal ckCode As String) As Boolean
            Dim dtSet As DataTable = GetTable("SELECT m.ddn_slno FROM mandatory_page_lock m JOIN web_menu w ON w.unique_id = m.ddc_type " &
                                              "WHERE w.web_menu_id = @p0::int AND m.ddc_dp_code = @p1 AND m.ddc_ck_code = @p2", webMenuId, deptCode, ckCode)
            Return dtSet.Rows.Count > 0
        End Function

        ''' <summary>
        ''' The page's unique id, or Nothing when the page has none.
        ''' </summary>
        Public Function GetUniqueMenuId(ByVal webMenuId As String) As String
            Dim dtMenu As DataTable = GetTable("SELECT NULLIF(unique_id, '') FROM web_menu WHERE web_menu_id = @p0::int", webMenuId)
            If dtMenu.Rows.Count = 0 OrElse IsDBNull(dtMenu.Rows(0)(0)) Then Return Nothing
            Return dtMenu.Rows(0)(0)
        End Function

        Public Function InsertNewMandatoryPageLock(ByVal ParameterInfo As MandatoryPageParameterSettingDto) As Boolean
            Return Execute("INSERT INTO mandatory_page_lock (ddc_type, ddc_dp_code, ddc_ck_code, ddc_status) VALUES (@p0, @p1, @p2, 'Y')",
                           ParameterInfo.DdcType, ParameterInfo.DdcDpCode, ParameterInfo.DdcCkCode) = 1
        End Function

        ''' <summary>
        ''' Removes every check-list page set for the page (DdcType) and the department (DdcDpCode).
        ''' </summary>
        Public Function DelMandatoryPageLock(ByVal ParameterInfo As MandatoryPageParameterSettingDto) As Boolean
            Return Execute("DELETE FROM mandatory_page_lock WHERE ddc_type = @p0 AND ddc_dp_code = @p1",
                           ParameterInfo.DdcType, ParameterInfo.DdcDpCode) > 0
        End Function

        ''' <summary>
        ''' Each check-list page set for the page and department, whatever its status.
        ''' </summary>
        Public Function GetListOfPageSetAsMandatory(ByVal menuUniqueId As String, ByVal deptCode As String) As DataTable
            Return GetTable("SELECT m.ddc_type AS ""PageWebMenuUniqueIdMandSet"", m.ddc_dp_code AS ""DeptCode"", m.ddc_status AS ""MandatoryStatus"", " &
                            "m.ddn_slno AS ""ddnSlno"", c.ck_name AS ""ChkLstMenuName"" " &
                            "FROM mandatory_page_lock m JOIN check_list_page c ON c.ck_code = m.ddc_ck_code " &
                            "WHERE m.ddc_type = @p0 AND m.ddc_dp_code = @p1 ORDER BY m.ddn_slno", menuUniqueId, deptCode)
        End Function

        Public Function ChangeMandatoryPageLockstate(ByVal ParameterInfo As MandatoryPageParameterSettingDto) As Boolean
            Return Execute("UPDATE mandatory_page_lock SET ddc_status = @p0 WHERE ddn_slno = @p1::int",
                           ParameterInfo.DdcStatus, ParameterInfo.DdnSlNo) = 1
        End Function

        ' The values are passed as parameters @p0, @p1, ... in their order.
        Private Function NewCommand(ByVal con As NpgsqlConnection, ByVal sQuery As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sQuery, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Function GetTable(ByVal sQuery As String, ByVal ParamArray values() As Object) As DataTable
            Using con As New NpgsqlConnection(ConnectionString)
                Dim dtResult As New DataTable
                Dim adapter As New NpgsqlDataAdapter(NewCommand(con, sQuery, values))
                adapter.Fill(dtResult)
                Return dtResult
            End Using
        End Function

        Private Function Execute(ByVal sQuery As String, ByVal ParamArray values() As Object) As Integer
            Using con As New NpgsqlConnection(ConnectionString)
                con.Open()
                Return NewCommand(con, sQuery, values).ExecuteNonQuery()
            End Using
        End Function

        Private ReadOnly Property ConnectionString As String
            Get
                Return ConfigurationManager.ConnectionStrings(AppConstants.ConnectionStringName).ConnectionString
            End Get
        End Property
    End Class
End Namespace
