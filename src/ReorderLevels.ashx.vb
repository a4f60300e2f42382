''' <summary>
''' Serves /PharmacyStore/ReorderLevels.ashx: the re-order level report of one store counter as an
''' HTML table, for LoadReorderLevels in the page's script.
''' </summary>
Public Class PharmacyStore_ReorderLevels
    Implements IHttpHandler, IRequiresSessionState

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        ' CheckSession throws when the session holds no user name, so a visitor who has not signed
        ' in gets an error response instead of a table; IRequiresSessionState is what gives the
        ' handler the session to read.
        Call New GenFunction().CheckSession()
        Dim query = context.Request.QueryString
        Dim html As New StringBuilder("<table class=""report"">" & vbCrLf & "<tr><th>Item</th><th>Stock</th><th>Minimum Level</th><th>Maximum Level</th></tr>" & vbCrLf)
        ' Val turns a missing or non-numeric StoreCounter into 0, and Min and Max count only when
        ' exactly "true", so with both false the table holds just its header row.
        For Each item In New PharmacyStoreBLL().GetReorderLevels(CInt(Val(query("StoreCounter"))), query("Min") = "true", query("Max") = "true")
            html.Append("<tr><td>" & HttpUtility.HtmlEncode(item.@Name) & "</td><td>" & item.@Stock & "</td><td>" & item.@MinLevel & "</td><td>" & item.@MaxLevel & "</td></tr>" & vbCrLf)
        Next
        context.Response.ContentType = "text/html"
        context.Response.Write(html.Append("</table>").ToString())
    End Sub

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property
End Class
