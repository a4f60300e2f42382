Namespace Cylaza.Sysatro.CAS.Domain
    Public Class GenFunction

        ''' <summary>
        ''' Throws when the request's session holds no signed-in user.
        ''' </summary>
        Public Sub CheckSession()
            If String.IsNullOrEmpty(CStr(HttpContext.Current.Session("UserName"))) Then
                Throw New Exception("No user is signed in.")
            End If
        End Sub

        ''' <summary>
        ''' Appends an entry to the site's log file, App_Data/ErrorLog.txt: the time, the message
        ''' and the exception, then each of the two notes that is not empty.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal note1 As String, ByVal note2 As String)
            Dim entry As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & vbCrLf & ex.ToString() & vbCrLf
            If note1 <> "" Then entry &= note1 & vbCrLf
            If note2 <> "" Then entry &= note2 & vbCrLf
            File.AppendAllText(HttpContext.Current.Server.MapPath("~/App_Data/ErrorLog.txt"), entry & vbCrLf)
        End Sub

        ''' <summary>
        ''' Has the browser run the script once the page has loaded, as a startup script of the
        ''' page; the script is wrapped in script tags unless it already has them.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal hasScriptTags As Boolean)
            page.ClientScript.RegisterStartupScript(page.GetType(), "RunScript", script, Not hasScriptTags)
        End Sub

    End Class
End Namespace
