' Builds the server-side control tree for the reorder-level report page and hands request
' processing to the inherited page class. The first constructed instance reads a shared string
' resource and the two-file dependency list into shared fields. Every instance reuses them. During
' FrameworkInitialize the page points at that resource and assembles markup slices and HTML
' controls in render order. It then registers the file dependencies and validates request input.
' Each builder stores its new control in the inherited field of the same name, so the code-behind
' can use controls such as lblDate.
Namespace ASP
    Public Class pharmacystore_reorderlevelreportview_aspx
        Inherits Global.PharmacyStore_ReorderLevelReportView

        ''' <summary>
        ''' Shared across all instances and set only after the resource and dependencies are loaded,
        ''' so later constructions skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' Assigned on every instance because the path is per-page, unlike the shared fields
            ' below.
            Me.AppRelativeVirtualPath = "~/PharmacyStore/ReorderLevelReportView.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives two slots: the markup file and its code-behind.
                Dim dependencies(1) As String
                dependencies(0) = "~/PharmacyStore/ReorderLevelReportView.aspx"
                dependencies(1) = "~/PharmacyStore/ReorderLevelReportView.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' False means handlers are not wired by method name, which is why the code-behind
                ' attaches Page_Load with Handles Me.Load.
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblDate() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' The page's label is rendered as a generic element with tag "label", and assigning
            ' lblDate lets Page_Load fill its InnerText.
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")
            lblDate = ctrl
            ctrl.ID = "lblDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkMinLevel() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox()
            chkMinLevel = ctrl
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkMinLevel"
            ' Both level checkboxes start checked, and clicking one runs the browser-side
            ' LoadReorderLevels function.
            ctrl.Checked = True
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "LoadReorderLevels();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkMaxLevel() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox()
            chkMaxLevel = ctrl
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkMaxLevel"
            ctrl.Checked = True
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "LoadReorderLevels();")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidStorecounter() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            hidStorecounter = ctrl
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidStorecounter"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton()
            btnPrint = ctrl
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnPrint"
            ' The print button is emitted but hidden by inline style until client script shows it.
            DirectCast(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' The order of these calls is the render order: resource slice at offset 0 with length
            ' 425, the date label, inline markup and the checkboxes, then the slice at 425 with
            ' length 159, which ends at 584.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 425, True))
            parser.AddParsedSubObject(__BuildControllblDate())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                    <td align=""right"" style=""font-weight: bold"">" & vbCrLf & "                        Re-order Level" & vbCrLf & "                    </td>" & vbCrLf & "                    <td align=""left"" style=""font-weight: bold"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(__BuildControlchkMinLevel())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<label" & vbCrLf & "                            id=""lblMin"" for=""chkMinLevel"">Minimum</label>" & vbCrLf & "                        &nbsp;" & vbCrLf & "                        "))
            parser.AddParsedSubObject(__BuildControlchkMaxLevel())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<label" & vbCrLf & "                            id=""lblMax"" for=""chkMaxLevel"">Maximum</label>" & vbCrLf & "                            "))
            parser.AddParsedSubObject(__BuildControlhidStorecounter())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(__BuildControlbtnPrint())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(425, 159, True))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pharmacystore_reorderlevelreportview_aspx)
            InitializeCulture()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' The markup before the form starts at offset 584, exactly where the form's last slice
            ' ends, and spans 2064 characters.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(584, 2064, True))
            parser.AddParsedSubObject(__BuildControlform1())
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' This must run before the tree is built, because every resource-based literal reads
            ' its text through this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' Requests input validation for this page's request data.
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed value rather than one computed at runtime.
            Return 1401097779
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
