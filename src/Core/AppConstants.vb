Namespace Cylaza.Sysatro.CAS.Core
    Public NotInheritable Class AppConstants
        ' The connectionStrings entry of web.config (App.config for the tests) that the BLL opens.
        Public Const ConnectionStringName As String = "CASConnection"
    End Class
End Namespace
