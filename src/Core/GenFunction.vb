Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction

        ''' <summary>
        ''' Registers the script on the page as the page's own RunScript does: True delays it until
        ''' jQuery's document ready. Every call gets its own key, so no block is dropped.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal Script As String, ByVal addScriptTag As Boolean)
            If addScriptTag = True Then
                Script = "$(document).ready(function() {   " + Script + "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), Script, True)
        End Sub

        ''' <summary>
        ''' Appends one entry to App_Data/ErrorLog.txt under the site's root. It never throws.
        ''' </summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception, ByVal sInfo1 As String, ByVal sInfo2 As String)
            Try
                Dim sFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
                Directory.CreateDirectory(sFolder)
                File.AppendAllText(Path.Combine(sFolder, "ErrorLog.txt"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage & " | " & sInfo1 & " | " & sInfo2 & Environment.NewLine & Convert.ToString(ex) & Environment.NewLine)
            Catch
            End Try
        End Sub
    End Class
End Namespace
