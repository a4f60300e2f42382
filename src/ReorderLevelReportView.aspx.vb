' Handles the reorder-level report page on the server. Each page instance creates its own helper
' and business-layer objects. On the first, non-postback load it shows today's date and checks the
' session. If either step throws, it logs the failure and shows an error in the browser.
Imports System.Web.SessionState
Imports Cylaza.Sysatro.CAS.Domain

Partial Class PharmacyStore_ReorderLevelReportView
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Private _genFun As GenFunction
    Private _storeBLL As PharmacyStoreBLL

    Public Sub New()
        _genFun = New GenFunction()
        _storeBLL = New PharmacyStoreBLL
    End Sub

#Region " Web Form Designer Generated Code "

    Protected Shadows ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected Shadows ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return DirectCast(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property
#End Region

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Try
                ' The date uses the named "Long Date" format for the server's current culture.
                lblDate.InnerText = Format(Now, "Long Date")
                _genFun.CheckSession()
            Catch ex As Exception
                ' The log entry includes the method name, the exception message and the raw
                ' request URL, and the exception is passed on as well.
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
                _genFun.RunScript(Me, "ShowError('Error','Error On Page Load');", False)
            End Try
        End If
    End Sub

End Class
