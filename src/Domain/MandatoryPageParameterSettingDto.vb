Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' One mandatory check-list page of a page (DdcType, the page's unique id) for a department.
    ''' </summary>
    Public Class MandatoryPageParameterSettingDto
        Public Property DdnSlNo As String
        Public Property DdcType As String
        Public Property DdcDpCode As String
        Public Property DdcCkCode As String
        Public Property DdcStatus As String
    End Class
End Namespace
