Namespace ASP

    ''' <summary>
    ''' This is the page class for ~/EMR/PackageApprovalStatusView.aspx. It builds the search panel,
    ''' the patient result grid and the package and insurance status panels in code. It inherits
    ''' EMR_PackageApprovalStatusView, whose fields the build methods fill so that class can reach
    ''' the controls.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_packageapprovalstatusview_aspx
        Inherits Global.EMR_PackageApprovalStatusView
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' These shared fields hold the page resource and file dependencies for all instances once
        ''' the first instance has run.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the string resource read by the first instance. FrameworkInitialize hands it to
        ''' SetStringResourcePointer, and every resource-based literal and every
        ''' WriteUTF8ResourceString call in this class reads its markup from it by offset and
        ''' length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the wrapped dependency list for the markup and code-behind files. It is built once
        ''' in the constructor and attached to each instance in FrameworkInitialize through
        ''' AddWrappedFileDependencies.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' The constructor runs for every request to this page type. The guarded block fills the
        ''' two shared fields the first time, and the script timeout is set each time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' The base page constructor runs before the virtual path below is assigned, so code in
            ' that constructor sees no path for this page yet.
            MyBase.New()
            ' This is the path the page reports as its own. Relative paths that the page and its
            ' controls resolve, such as the "../img/..." image sources, are taken from the EMR
            ' folder it names.
            Me.AppRelativeVirtualPath = "~/EMR/PackageApprovalStatusView.aspx"
            ' The shared fields are filled by the first instance and reused by every later request
            ' for this page type. The resource and the dependency list are therefore read once per
            ' application domain.
            If Not __initialized Then
                ' ReadStringResource returns the static markup for this page type. Storing it in a
                ' shared field means later instances reuse the same object instead of reading it
                ' again.
                __stringResource = Me.ReadStringResource()
                ' In Visual Basic, (1) is the upper bound, so this array has two slots: the markup
                ' file at index 0 and the code-behind at index 1. A change to either file
                ' invalidates the page.
                Dim dependencies(1) As String
                dependencies(0) = "~/EMR/PackageApprovalStatusView.aspx"
                dependencies(1) = "~/EMR/PackageApprovalStatusView.aspx.vb"
                ' GetWrappedFileDependencies turns the two virtual paths into the form that
                ' AddWrappedFileDependencies expects later, so the wrapping happens only once.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is raised only after both shared fields hold their values, so an
                ' instance that sees True on the same thread finds both fields filled.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so 30000000 allows roughly 347 days (30000000
            ' / 86400). ASP.NET applies this limit only when compilation debug is false. It is set
            ' on every construction, while the static setup above runs only once.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means Page_Load, Page_Init and similar methods are not hooked up by
        ''' name. A page event handler only runs if it is attached explicitly, for example with
        ''' Handles.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates the page's one ScriptManager. The form builder adds it before any control that
        ''' needs it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As System.Web.UI.ScriptManager
            Dim ctrl As New System.Web.UI.ScriptManager()
            ' The page field is set before the control is configured or added, so code-behind sees
            ' this exact instance. Build methods for controls that repeat per row set no page
            ' field and have to be reached through their row.
            ScriptManager1 = ctrl
            ' Only the ID is set. EnablePartialRendering therefore keeps its default of True,
            ' which the three UpdatePanels on this page rely on to refresh their content without a
            ' full page reload.
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Template method for the progress box. The UpdateProgress calls it with the container it
        ''' creates, and the method fills that container with one literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As System.Web.UI.Control)
            ' AddParsedSubObject adds the child as though it had been parsed from markup, which is
            ' how every builder in this class attaches literals and controls.
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' This markup is created again each time the UpdateProgress instantiates its template.
            ' It is not shared between requests.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' Builds the progress indicator shown during partial postbacks. Its content comes from the
        ''' template method above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As System.Web.UI.UpdateProgress
            Dim ctrl As New System.Web.UI.UpdateProgress()
            ' The page field is assigned before the template and ID are set, so the base class
            ' sees this exact instance.
            updateProgress1 = ctrl
            ' The UpdateProgress is not tied to a panel, so the "Working...Please Wait..." box
            ' shows during an async postback from any UpdatePanel on the page.
            ctrl.ProgressTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control2))
            ' DisplayAfter is not set, so the default 500 millisecond delay applies and a postback
            ' that finishes sooner shows no box.
            ctrl.ID = "updateProgress1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the Insurance selector inside the search panel template. It differs from the
        ''' Package selector only in its text and its darker background, rgb(156,156,156) against
        ''' rgb(180,180,180).
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivInsurSel() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            ' This field is filled only when UpdatePanel1 instantiates its content template, so it
            ' stays Nothing until then.
            divInsurSel = ctrl
            ' TemplateControl ties the control to this page for resolving relative URLs and
            ' data-binding expressions, even though it is created inside a template.
            ctrl.TemplateControl = Me
            ctrl.ID = "divInsurSel"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "display: inline-block; margin-left: 1px; margin-top: 0px; border-radius: 15px; padding: 5px; background: rgb(156, 156, 156)")
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' The div's only content is the text "Insurance" with the surrounding whitespace from
            ' the markup.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            Insurance" & vbCrLf & "                                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the Package selector, placed right after the Insurance selector in the same
        ''' strip. Its lighter grey matches the header colour of the two status panels.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPackageSel() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            ' Like divInsurSel, this field is set only when the search panel template runs.
            divPackageSel = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divPackageSel"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "display: inline-block; margin-left: 1px; margin-top: 0px; border-radius: 15px; padding: 5px; background: rgb(180,180,180)")
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' The text "Package" is the div's only child. Markup added here would render inside
            ' the rounded grey box.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            Package" & vbCrLf & "                                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a small image button that is hidden with display:none and titled "Insurance
        ''' Status". It is sized at 10 by 10 pixels.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlimgPackInsFilter() As System.Web.UI.HtmlControls.HtmlImage
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlImage()
            ' Set from inside the search panel template, so the field is Nothing until
            ' UpdatePanel1 builds its content.
            imgPackInsFilter = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "NewButton")
            attrs.SetAttribute("style", "width: 10px; height: 10px; display: none")
            ctrl.ID = "imgPackInsFilter"
            attrs.SetAttribute("title", "Insurance Status")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a checkbox that is hidden from view but still part of the form. It sits in the
        ''' selector strip next to the filter image.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlChkPackageInsurSearch() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox()
            ' The field is filled when the search panel template runs, like the other controls in
            ' that strip.
            ChkPackageInsurSearch = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            ' A checkbox is posted only while it is ticked. On postback the control reads a
            ' missing value as unchecked, whether the box is hidden or not.
            attrs.SetAttribute("type", "checkbox")
            ctrl.ID = "ChkPackageInsurSearch"
            attrs.SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the patient ID box, the first input in the search row. It sits in the first table
        ''' cell that the resource slice at offset 0 opens.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            ' Set inside the search panel template, so the field is Nothing until UpdatePanel1
            ' instantiates its content.
            txtPatientID = ctrl
            ctrl.Name = "txtPatientID"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtPatientID"
            ' The maximum length is enforced only in the browser. Server code still gets whatever
            ' length was posted.
            ctrl.MaxLength = 10
            ' The width is a percentage of its table cell, so the box scales with the cell that
            ' the surrounding markup defines.
            attrs.SetAttribute("style", "width: 45%")
            attrs.SetAttribute("placeholder", "Patient ID")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the patient name box, which sits in the 15% wide cell opened by the literal just
        ''' before it in divPatSearch.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            txtPatientName = ctrl
            ctrl.Name = "txtPatientName"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.ID = "txtPatientName"
            attrs.SetAttribute("style", "width: 86%;")
            ' As with the patient ID, this limit of 60 characters is enforced by the browser only.
            ctrl.MaxLength = 60
            attrs.SetAttribute("placeholder", "Patient Name")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the date-range checkbox, which divPatSearch renders right before the From and To
        ''' boxes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkDate() As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputCheckBox()
            chkDate = ctrl
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            ' Its checked state reaches the server only when the box is ticked. An unticked box
            ' posts nothing.
            attrs.SetAttribute("type", "checkbox")
            ctrl.ID = "chkDate"
            attrs.SetAttribute("style", "margin-bottom: 5px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the From date box. It starts disabled and shows a DD/MM/YYYY placeholder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDateFrom() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            txtDateFrom = ctrl
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.Name = "txtDateFrom"
            ctrl.ID = "txtDateFrom"
            ' The placeholder is only a hint. Nothing here parses or checks the text typed into
            ' the box.
            attrs.SetAttribute("placeholder", "DD/MM/YYYY")
            attrs.SetAttribute("style", "width: 70px;")
            ' A disabled input is left out of the form post by browsers. While this box stays
            ' disabled, the server receives no value from it, and any date it holds reaches the
            ' server only through another posted field.
            ctrl.Disabled = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the To date box with the same settings as the From box: disabled, 70 pixels wide,
        ''' DD/MM/YYYY placeholder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDateTo() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            txtDateTo = ctrl
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "text")
            ctrl.Name = "txtDateTo"
            ctrl.ID = "txtDateTo"
            ' Like the From box, this box is left out of the form post while it stays disabled.
            ctrl.Disabled = True
            attrs.SetAttribute("placeholder", "DD/MM/YYYY")
            attrs.SetAttribute("style", "width: 70px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the hidden From date field. A hidden input loads its Value from the posted form,
        ''' so whatever client script stores here is what the server reads after the next postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidFromDate() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            hidFromDate = ctrl
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidFromDate"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the hidden To date field, the counterpart of hidFromDate, placed right after it
        ''' in the search row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidToDate() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            hidToDate = ctrl
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidToDate"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a label element with class FB whose only content is the text "DoctorName". It is
        ''' followed by a comma separator and the speciality label.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblDoctorName() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")
            lblDoctorName = ctrl
            ctrl.ID = "lblDoctorName"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "FB")
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            DoctorName"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the speciality label. Unlike lblDoctorName it has no class attribute, and its
        ''' only content is the text "Speciality".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblSpeciality() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("label")
            lblSpeciality = ctrl
            ctrl.ID = "lblSpeciality"
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        Speciality"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the Search button. It is named by ID in the async triggers of both UpdatePanel1
        ''' and updPanel1, so its Click refreshes both panels.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As System.Web.UI.WebControls.Button
            Dim ctrl As New System.Web.UI.WebControls.Button()
            btnSearch = ctrl
            ' The skin is applied before the properties below, so ID, class, style and Text set
            ' here win over any values from the theme.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnSearch"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "NewButton")
            attrs.SetAttribute("Style", "width: 100px; margin-left: 5px;float: right;")
            ' This sets only the caption. The Alt+R in it is plain text on the button.
            ctrl.Text = "Search[Alt+R]"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the search row container. Static table markup from three resource slices is
        ''' interleaved with the input controls to form one table row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPatSearch() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            divPatSearch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divPatSearch"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "display: block; width:100%;height:10%;box-sizing:border-box;background-color:rgb(221,221,221);")
            ' These locals hold each new control only long enough to add it to the container. The
            ' page fields set by the individual builders are what later code uses.
            Dim patientIdBox As System.Web.UI.HtmlControls.HtmlInputText
            Dim searchButton As System.Web.UI.WebControls.Button
            Dim patientNameBox As System.Web.UI.HtmlControls.HtmlInputText
            Dim dateCheck As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim dateFromBox, dateToBox As System.Web.UI.HtmlControls.HtmlInputText
            Dim fromDateHidden, toDateHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim doctorNameLabel, specialityLabel As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' This slice and the ones at 642 and 1014 cover the static table markup around the
            ' search inputs. They must stay in this order between the controls so the literal text
            ' and the inputs interleave as the page expects.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 642, True))
            patientIdBox = __BuildControltxtPatientID()
            parser.AddParsedSubObject(patientIdBox)
            ' This literal closes the patient ID cell and opens the 15% wide cell that holds the
            ' patient name box.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 15%;"">" & vbCrLf & "                                                        "))
            patientNameBox = __BuildControltxtPatientName()
            parser.AddParsedSubObject(patientNameBox)
            ' This slice starts at 642, where the first slice ends (0 + 642), and covers 372
            ' characters of markup between the name box and the date checkbox.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(642, 372, True))
            dateCheck = __BuildControlchkDate()
            parser.AddParsedSubObject(dateCheck)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        From&nbsp&nbsp &nbsp;"))
            dateFromBox = __BuildControltxtDateFrom()
            parser.AddParsedSubObject(dateFromBox)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        To&nbsp&nbsp &nbsp;"))
            dateToBox = __BuildControltxtDateTo()
            parser.AddParsedSubObject(dateToBox)
            ' Whitespace between the To box and the hidden date fields. It has no effect on
            ' layout.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            ' The hidden from and to date fields sit next to the disabled date boxes. Unlike those
            ' boxes, they are always included in the post.
            fromDateHidden = __BuildControlhidFromDate()
            parser.AddParsedSubObject(fromDateHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            toDateHidden = __BuildControlhidToDate()
            parser.AddParsedSubObject(toDateHidden)
            ' This slice at 1014 (642 + 372) leads up to the doctor name label.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1014, 400, True))
            doctorNameLabel = __BuildControllblDoctorName()
            parser.AddParsedSubObject(doctorNameLabel)
            ' The comma and non-breaking space separate the doctor name from the speciality on
            ' screen.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(", &nbsp;" & vbCrLf & "                                                    "))
            specialityLabel = __BuildControllblSpeciality()
            parser.AddParsedSubObject(specialityLabel)
            ' This closes the doctor and speciality cell and opens the 5% wide cell that holds the
            ' Search button.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 5%;"">" & vbCrLf & "                                                        "))
            searchButton = __BuildControlbtnSearch()
            parser.AddParsedSubObject(searchButton)
            ' The final slice runs from 1414 to 2054 (1414 + 640). That end point is exactly where
            ' the next template's slice begins, so these slices read the resource in one unbroken
            ' run.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1414, 640, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of UpdatePanel1. It builds the selector strip, then the search row
        ''' below it, and refreshes as one unit when the panel updates.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As System.Web.UI.Control)
            Dim insurSelDiv, packageSelDiv As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim filterImage As System.Web.UI.HtmlControls.HtmlImage
            Dim insurSearchCheck As System.Web.UI.HtmlControls.HtmlInputCheckBox
            Dim patSearchDiv As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' The markup up to the first selector div comes from one resource slice. The Insurance
            ' and Package selectors, the hidden filter image and the hidden checkbox follow it
            ' inside the same container.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2054, 349, True))
            insurSelDiv = __BuildControldivInsurSel()
            parser.AddParsedSubObject(insurSelDiv)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            packageSelDiv = __BuildControldivPackageSel()
            parser.AddParsedSubObject(packageSelDiv)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            filterImage = __BuildControlimgPackInsFilter()
            parser.AddParsedSubObject(filterImage)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            insurSearchCheck = __BuildControlChkPackageInsurSearch()
            parser.AddParsedSubObject(insurSearchCheck)
            ' This closing div has no matching opening tag among this method's literals, so it
            ' closes an element opened in the resource slice at 2054. That slice and this literal
            ' have to change together.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                    "))
            patSearchDiv = __BuildControldivPatSearch()
            ' The search row is placed after the selector container has closed, so it renders
            ' beneath the strip.
            parser.AddParsedSubObject(patSearchDiv)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Builds UpdatePanel1's single async trigger, which ties the panel to the Search button's
        ''' Click.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As System.Web.UI.AsyncPostBackTrigger
            Dim trigger As New System.Web.UI.AsyncPostBackTrigger()
            ' Triggers name their control by ID string. If btnSearch is renamed, this trigger and
            ' the one in updPanel1 must both change, or the panel throws when it resolves the
            ' trigger.
            trigger.ControlID = "btnSearch"
            ' EventName has to name an event that the target control exposes. Click is the server
            ' event of the WebControls Button built for btnSearch.
            trigger.EventName = "Click"
            Return trigger
        End Function

        ''' <summary>
        ''' Fills UpdatePanel1's trigger collection. This panel has exactly one entry.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As System.Web.UI.UpdatePanelTriggerCollection)
            Dim trigger As System.Web.UI.AsyncPostBackTrigger = __BuildControl__control5()
            __ctrl.Add(trigger)
        End Sub

        ''' <summary>
        ''' Builds the search panel. Its content comes from the template method
        ''' __BuildControl__control3, and one trigger ties it to the Search button.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As System.Web.UI.UpdatePanel
            Dim ctrl As New System.Web.UI.UpdatePanel()
            UpdatePanel1 = ctrl
            ' Controls in this template are created only when the panel instantiates it during
            ' initialization. Until then, btnSearch, txtPatientID and the other fields set inside
            ' stay Nothing.
            ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control3))
            ctrl.ID = "UpdatePanel1"
            ' Triggers are added after the ID is set. The trigger refers to btnSearch by its ID
            ' string only, and that ID is resolved later.
            __BuildControl__control4(ctrl.Triggers)
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a hidden field at the top of the results area. Its Value round-trips through the
        ''' form post, so client script can record a selection there for the server to read.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSelIndex() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            hdnSelIndex = ctrl
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnSelIndex"
            Return ctrl
        End Function

        ''' <summary>
        ''' Style method for AlternatingRowStyle. It sets only a CSS class and leaves the look to
        ''' the stylesheet.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
            __ctrl.CssClass = "even"
        End Sub

        ''' <summary>
        ''' Style method for RowStyle, the style for rows that do not alternate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
            __ctrl.CssClass = "odd"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
            __ctrl.CssClass = ""
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As System.Web.UI.WebControls.PagerSettings)
            ' These pager texts and positions take effect only while paging is enabled on the
            ' grid. The pager then appears both above and below the rows.
            __ctrl.Mode = System.Web.UI.WebControls.PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
            __ctrl.Position = System.Web.UI.WebControls.PagerPosition.TopAndBottom
        End Sub

        ''' <summary>
        ''' The pager rows get class "pgr", which is the only styling they receive from this class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
            ' Because the pager is at TopAndBottom, this class applies to both pager rows.
            __ctrl.CssClass = "pgr"
        End Sub

        ''' <summary>
        ''' Builds the serial number label that appears in each grid row. Every row reuses the ID
        ''' "lblSlno", and the GridViewRow naming container keeps each row's UniqueID distinct.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As System.Web.UI.WebControls.Label
            Dim ctrl As New System.Web.UI.WebControls.Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSlno"
            ' The fixed width of 39 pixels keeps the serial column narrow whatever the skin sets,
            ' since the width is assigned after ApplyStyleSheetSkin.
            ctrl.Width = New System.Web.UI.WebControls.Unit(39.0R, System.Web.UI.WebControls.UnitType.Pixel)
            ' The handler runs only when the grid data-binds its rows. On a postback that rebuilds
            ' the rows from view state, it does not run and the label keeps the text saved in view
            ' state.
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
            ' BindingContainer is the GridViewRow that holds the label, and the cast to
            ' IDataItemContainer is what gives access to DataItemIndex.
            Dim container As System.Web.UI.IDataItemContainer = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
            ' DataItemIndex counts rows across the whole data source, not the rows on the current
            ' page. With paging at 10 rows per page, the first row of page 2 has DataItemIndex 10
            ' and shows "11". The +1 makes the numbering start at 1.
            target.Text = System.Convert.ToString(container.DataItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds a hidden field in each row that carries the row's indx value from the data
        ''' source.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnRowIndex"
            ' The value is set only during data binding. After that it comes back from the posted
            ' form value on postbacks.
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control16
            Return ctrl
        End Function

        ''' <summary>
        ''' This handler fills the row's hidden index from the current data item.
        ''' </summary>
        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim container As System.Web.UI.IDataItemContainer = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
            ' Me.Eval reads from the data item currently being bound, so it only works while the
            ' grid is data-binding a row. If the row has no such field, Eval throws.
            target.Value = System.Convert.ToString(Me.Eval("indx"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden patient number field for each row. It sits next to the serial label in
        ''' the first column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnPatientNo"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control17
            Return ctrl
        End Function

        ''' <summary>
        ''' This handler copies pt_no into the row's hidden patient number.
        ''' </summary>
        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim container As System.Web.UI.IDataItemContainer = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
            ' Eval finds the field without regard to case, so "pt_no" here and "PT_NO" in the
            ' bound column read the same field.
            target.Value = System.Convert.ToString(Me.Eval("pt_no"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden patient name field for each row. The same PatientName value is also
        ''' shown in the Patient Name column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnPatName"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control18
            Return ctrl
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim container As System.Web.UI.IDataItemContainer = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
            ' A DBNull or missing value becomes an empty string through Convert.ToString, so the
            ' hidden field posts an empty value for that row.
            target.Value = System.Convert.ToString(Me.Eval("PatientName"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden age field for each row, which duplicates the visible Age column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnAge"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim container As System.Web.UI.IDataItemContainer = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
            ' Age is formatted with CurrentCulture. A numeric age is written with the culture's
            ' digits and separators.
            target.Value = System.Convert.ToString(Me.Eval("Age"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden gender field for each row, the last of the five hidden inputs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnGender"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control20
            Return ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim container As System.Web.UI.IDataItemContainer = CType(target.BindingContainer, System.Web.UI.IDataItemContainer)
            ' The field takes the Gender column exactly as the data source provides it.
            target.Value = System.Convert.ToString(Me.Eval("Gender"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template of the serial number column. It holds the label and five hidden inputs in
        ''' a fixed order, so one cell carries every per-row value that client script or server code
        ''' can read.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As System.Web.UI.Control)
            Dim slnoLabel As System.Web.UI.WebControls.Label
            Dim rowIndexHidden, patientNoHidden, patNameHidden, ageHidden, genderHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            slnoLabel = __BuildControl__control15()
            parser.AddParsedSubObject(slnoLabel)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            rowIndexHidden = __BuildControl__control16()
            parser.AddParsedSubObject(rowIndexHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            patientNoHidden = __BuildControl__control17()
            parser.AddParsedSubObject(patientNoHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            patNameHidden = __BuildControl__control18()
            parser.AddParsedSubObject(patNameHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        " & vbCrLf & "                                                        "))
            ageHidden = __BuildControl__control19()
            parser.AddParsedSubObject(ageHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))
            genderHidden = __BuildControl__control20()
            parser.AddParsedSubObject(genderHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))
        End Sub

        ''' <summary>
        ''' Builds the first grid column. It is a template column because it holds several controls
        ''' per row instead of one bound value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As System.Web.UI.WebControls.TemplateField
            Dim field As New System.Web.UI.WebControls.TemplateField()
            ' No extract method is passed, so values in this template are not read back through
            ' two-way binding. The hidden patient fields in a row must be found in that row and
            ' read directly.
            field.ItemTemplate = New System.Web.UI.CompiledBindableTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control14), Nothing)
            field.HeaderText = "Sl#"
            ' Header alignment is set on each column here. The data cells keep whatever alignment
            ' the row styles and CSS give them.
            field.HeaderStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
            Return field
        End Function

        ''' <summary>
        ''' Builds the Patient No column bound to PT_NO. BoundField encodes HTML by default, so
        ''' markup in the data shows as text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As System.Web.UI.WebControls.BoundField
            Dim field As New System.Web.UI.WebControls.BoundField()
            field.DataField = "PT_NO"
            field.HeaderText = "Patient No"
            field.HeaderStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
            Return field
        End Function

        ''' <summary>
        ''' Builds the Patient Name column. Its DataField must match a column name in the bound
        ''' data, or binding throws.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As System.Web.UI.WebControls.BoundField
            Dim field As New System.Web.UI.WebControls.BoundField()
            field.DataField = "PatientName"
            field.HeaderText = "Patient Name"
            field.HeaderStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
            Return field
        End Function

        ''' <summary>
        ''' Builds the Age column. Since no DataFormatString is set, the value is shown through its
        ''' default string form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As System.Web.UI.WebControls.BoundField
            Dim field As New System.Web.UI.WebControls.BoundField()
            field.DataField = "Age"
            field.HeaderText = "Age"
            field.HeaderStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
            Return field
        End Function

        ''' <summary>
        ''' Builds the Gender column, the last of the five columns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As System.Web.UI.WebControls.BoundField
            Dim field As New System.Web.UI.WebControls.BoundField()
            field.DataField = "Gender"
            field.HeaderText = "Gender"
            field.HeaderStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As System.Web.UI.WebControls.DataControlFieldCollection)
            ' Columns are added in display order, with the serial number first. With
            ' AutoGenerateColumns off, only these five columns appear, whatever else the data
            ' source holds.
            Dim slnoField As System.Web.UI.WebControls.TemplateField = __BuildControl__control13()
            __ctrl.Add(slnoField)
            Dim patientNoField As System.Web.UI.WebControls.BoundField = __BuildControl__control21()
            __ctrl.Add(patientNoField)
            Dim patientNameField As System.Web.UI.WebControls.BoundField = __BuildControl__control22()
            __ctrl.Add(patientNameField)
            Dim ageField As System.Web.UI.WebControls.BoundField = __BuildControl__control23()
            __ctrl.Add(ageField)
            Dim genderField As System.Web.UI.WebControls.BoundField = __BuildControl__control24()
            __ctrl.Add(genderField)
        End Sub

        ''' <summary>
        ''' Builds the results grid. It has five fixed columns, paging, and CSS classes in place of
        ''' inline table styling.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdResults() As System.Web.UI.WebControls.GridView
            Dim ctrl As New System.Web.UI.WebControls.GridView()
            grdResults = ctrl
            ' The skin is applied before the properties below are set, so every value set here
            ' overrides the theme's value for the same property. Setting a property before this
            ' call would let the skin replace it.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "grdResults"
            ' PageSize is not set, so the GridView default of 10 rows per page applies. That
            ' figure is the one the serial number example relies on.
            ctrl.AllowPaging = True
            ' These three CSS classes carry the grid's look. Removing them leaves the bare table,
            ' because borders, spacing and grid lines are all switched off below.
            ctrl.CssClass = "CommonTable dataTable CommonResult"
            ctrl.AutoGenerateColumns = False
            ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None
            ctrl.CellSpacing = 0
            ' Zero spacing and padding, together with no border and no grid lines, remove the
            ' table's own spacing so the CSS classes control it.
            ctrl.CellPadding = 0
            ctrl.GridLines = System.Web.UI.WebControls.GridLines.None
            ' The grid fills the full width of divItemSelection.
            ctrl.Width = New System.Web.UI.WebControls.Unit(100.0R, System.Web.UI.WebControls.UnitType.Percentage)
            ' The alternating style applies to the second, fourth and later rows (index 1, 3,
            ' ...). RowStyle covers the others. So the first data row is styled "odd" and the
            ' second "even".
            __BuildControl__control7(ctrl.AlternatingRowStyle)
            __BuildControl__control8(ctrl.RowStyle)
            ' The empty class clears any header class that the skin supplies.
            __BuildControl__control9(ctrl.HeaderStyle)
            __BuildControl__control10(ctrl.PagerSettings)
            __BuildControl__control11(ctrl.PagerStyle)
            ' Columns are added last, once styling is in place. The column builders add them in
            ' display order.
            __BuildControl__control12(ctrl.Columns)
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the bordered container for the results. It holds the hidden selection index first
        ''' and then the grid.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivItemSelection() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            divItemSelection = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divItemSelection"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("class", "LGBorder")
            ' The 1px top padding and zero top margin keep the grid flush under the search area.
            attrs.SetAttribute("style", "margin-top: 0px;  width: 100%; padding-top: 1px;")
            Dim selIndexHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim resultsGrid As System.Web.UI.WebControls.GridView
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            selIndexHidden = __BuildControlhdnSelIndex()
            parser.AddParsedSubObject(selIndexHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            resultsGrid = __BuildControlgrdResults()
            parser.AddParsedSubObject(resultsGrid)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a hidden patient number field in the results panel, outside the grid. It posts
        ''' with the form on each postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidpatNo() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            hidpatNo = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hidpatNo"
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of updPanel1. It holds the results container and then the page-level
        ''' hidden patient number.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As System.Web.UI.Control)
            Dim itemSelectionDiv As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim patNoHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            itemSelectionDiv = __BuildControldivItemSelection()
            parser.AddParsedSubObject(itemSelectionDiv)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            patNoHidden = __BuildControlhidpatNo()
            parser.AddParsedSubObject(patNoHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As System.Web.UI.AsyncPostBackTrigger
            Dim trigger As New System.Web.UI.AsyncPostBackTrigger()
            trigger.ControlID = "btnSearch"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As System.Web.UI.AsyncPostBackTrigger
            Dim trigger As New System.Web.UI.AsyncPostBackTrigger()
            ' btnFillGrid sits inside UpdatePanel2, not updPanel1. This trigger is what lets its
            ' ServerClick postback also refresh the results grid panel.
            trigger.ControlID = "btnFillGrid"
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        ''' <summary>
        ''' Fills updPanel1's triggers: Search Click first, then btnFillGrid ServerClick. Either
        ''' event refreshes the results panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As System.Web.UI.UpdatePanelTriggerCollection)
            Dim searchTrigger As System.Web.UI.AsyncPostBackTrigger = __BuildControl__control26()
            __ctrl.Add(searchTrigger)
            Dim fillGridTrigger As System.Web.UI.AsyncPostBackTrigger = __BuildControl__control27()
            __ctrl.Add(fillGridTrigger)
        End Sub

        ''' <summary>
        ''' Builds the results panel. Its content comes from __BuildControl__control6 and its
        ''' triggers from __BuildControl__control25.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdPanel1() As System.Web.UI.UpdatePanel
            Dim ctrl As New System.Web.UI.UpdatePanel()
            updPanel1 = ctrl
            ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control6))
            ctrl.ID = "updPanel1"
            ' Mono's UpdatePanel takes no attributes, so the style is set only where it does.
            Dim attrs As System.Web.UI.IAttributeAccessor = TryCast(CObj(ctrl), System.Web.UI.IAttributeAccessor)
            If attrs IsNot Nothing Then attrs.SetAttribute("style", "height:44%;")
            __BuildControl__control25(ctrl.Triggers)
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template of rptrPackages. It is a single resource slice starting at 2403, which
        ''' is where the search strip slice ends (2054 + 349), and running to 3209.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2403, 806, True))
        End Sub

        ''' <summary>
        ''' Builds the hidden package code field in each package row. Each RepeaterItem is a naming
        ''' container, so the repeated ID "hdnPKCode" stays unique per row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnPKCode"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' DataItem is typed as Object, so ("pkcode") is resolved at run time through the
            ' item's default indexer. It works for row types such as DataRowView that index by
            ' column name. A column missing from the row throws when bound. A DBNull or Nothing
            ' value becomes an empty string through Convert.ToString.
            target.Value = System.Convert.ToString(item.DataItem("pkcode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden bill number field in each package row. Its value comes from the
        ''' bmc_slno column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnBillNo"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' The hidden field holds the bill serial, which is not shown in any visible cell of
            ' the row.
            target.Value = System.Convert.ToString(item.DataItem("bmc_slno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the hidden bill date field. The same billdate value is also written into the
        ''' row's visible date cell by the literal's third bound string.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnBillDate"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control33
            Return ctrl
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' A package row's hidden and visible bill dates come from the same column, so both
            ' show the same text.
            target.Value = System.Convert.ToString(item.DataItem("billdate"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As System.Web.UI.DataBoundLiteralControl
            ' A DataBoundLiteralControl(4, 3) holds 4 static strings and 3 bound strings. They
            ' render alternately: static 0, bound 0, static 1, bound 1, static 2, bound 2, static
            ' 3. The bound index in the DataBinding handler decides which gap a value fills.
            ' Adding a column means raising both counts and keeping that alternation.
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(4, 3)
            ctrl.TemplateControl = Me
            ' Static string 0 is only whitespace inside the first cell, which is opened by the
            ' literal before the hidden fields. Bound string 0, the row number, follows it.
            ctrl.SetStaticString(0, vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 50%;text-align:left;"" align=""center"">" & vbCrLf & "                                                            <label style=""padding-right: 52%;"">" & vbCrLf & "                                                                ")
            ctrl.SetStaticString(2, "</label>" & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 45%;padding-right: 35%;"" align=""center"">" & vbCrLf & "                                                            <label>" & vbCrLf & "                                                                ")
            ' Static string 3 ends the visible row and opens a detail row with display:none and
            ' the div that holds the procedures repeater. The literal after that repeater closes
            ' them.
            ctrl.SetStaticString(3, "</label>" & vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    <tr class='MarkingRow' style=""display: none"" id=""tdSub"">" & vbCrLf & "                                                        <td colspan=""10"">" & vbCrLf & "                                                            <div id=""divMarkingTable"" class=""ClassDivMarkingTable"" style=""width: 100%"">" & vbCrLf & "                                                                ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control34
            Return ctrl
        End Function

        Public Sub __DataBind__control34(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' The row label starts at 1 for the first package (ItemIndex 0). Header and footer
            ' items never reach this handler because it is only in the item template.
            target.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
            ' The package description fills the gap after static string 1, inside the 50% wide
            ' label cell.
            target.SetDataBoundString(1, System.Convert.ToString(item.DataItem("pkgdesc"), System.Globalization.CultureInfo.CurrentCulture))
            ' The bill date fills the last gap, inside the 45% wide cell.
            target.SetDataBoundString(2, System.Convert.ToString(item.DataItem("billdate"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Header template of the procedures repeater. The slice runs from 3209 to 4687 (3209 +
        ''' 1478), and 4687 is exactly where the insurance list header begins.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3209, 1478, True))
        End Sub

        ''' <summary>
        ''' Builds one procedure row of four cells. Five static strings wrap four bound values:
        ''' number, procedure name, approved date and status.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(5, 4)
            ctrl.TemplateControl = Me
            ' Static string 0 opens the row and its 10% wide number cell.
            ctrl.SetStaticString(0, vbCrLf & "                                                                        <tr>" & vbCrLf & "                                                                            <td style=""width: 10%;"" align=""center"">" & vbCrLf & "                                                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                            <td style=""width: 50%"" align=""center"">" & vbCrLf & "                                                                                <label>" & vbCrLf & "                                                                                    ")
            ctrl.SetStaticString(2, "</label>" & vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                            <td style=""width: 20%"" align=""center"">" & vbCrLf & "                                                                                <label>" & vbCrLf & "                                                                                    ")
            ctrl.SetStaticString(3, "</label>" & vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                            <td style=""width: 10%"" align=""center"">" & vbCrLf & "                                                                                <label>" & vbCrLf & "                                                                                    ")
            ' Static string 4 closes the row. Every procedure row is self-contained between the
            ' repeater's header and footer.
            ctrl.SetStaticString(4, "</label>" & vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                        </tr>" & vbCrLf & "                                                                    ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control38
            Return ctrl
        End Function

        Public Sub __DataBind__control38(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' The procedure number comes from the SlNo column of the data, not from the row
            ' position. Gaps or ordering in the data show up as they are.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("SlNo"), System.Globalization.CultureInfo.CurrentCulture))
            ' ProcName goes into the 50% wide cell. A missing column throws when the row is bound.
            target.SetDataBoundString(1, System.Convert.ToString(item.DataItem("ProcName"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(item.DataItem("ApprovedDate"), System.Globalization.CultureInfo.CurrentCulture))
            ' Status goes into the last, 10% wide cell.
            target.SetDataBoundString(3, System.Convert.ToString(item.DataItem("Status"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template of the procedures repeater. Each item holds only the data-bound literal,
        ''' so it contains no server inputs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As System.Web.UI.Control)
            Dim literal As System.Web.UI.DataBoundLiteralControl = __BuildControl__control38()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        ''' <summary>
        ''' Footer template of the procedures repeater. It closes the table whose opening is in the
        ''' header slice.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                                        </table>" & vbCrLf & "                                                                    "))
        End Sub

        ''' <summary>
        ''' Builds the nested procedures repeater. No page field is set because a new instance is
        ''' created in each package row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As System.Web.UI.WebControls.Repeater
            Dim ctrl As New System.Web.UI.WebControls.Repeater()
            ctrl.TemplateControl = Me
            ' The header and footer hold the opening and closing table markup for the procedure
            ' rows. Each needs the other, because an item row on its own renders without a table
            ' around it.
            ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control36))
            ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control37))
            ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control39))
            ' The ID "rptrPkgProcedures" repeats in every package row. Inside each RepeaterItem it
            ' can be found by that ID.
            ctrl.ID = "rptrPkgProcedures"
            Return ctrl
        End Function

        ''' <summary>
        ''' Item template of rptrPackages. It builds the visible package row, the hidden detail row,
        ''' and the nested procedures repeater between them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As System.Web.UI.Control)
            Dim pkCodeHidden, billNoHidden, billDateHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim rowLiteral As System.Web.UI.DataBoundLiteralControl
            Dim proceduresRepeater As System.Web.UI.WebControls.Repeater
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' This opens the package row with class MedRow and its first cell at 5% width. The
            ' three hidden inputs that follow sit in that cell.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    <tr class=""MedRow"" id=""tdRow"">" & vbCrLf & "                                                        <td style=""width: 5%"" align=""center"">" & vbCrLf & "                                                            "))
            pkCodeHidden = __BuildControl__control31()
            parser.AddParsedSubObject(pkCodeHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
            billNoHidden = __BuildControl__control32()
            parser.AddParsedSubObject(billNoHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
            billDateHidden = __BuildControl__control33()
            parser.AddParsedSubObject(billDateHidden)
            ' The literal goes after the hidden inputs, so its number lands in the same first cell
            ' before static string 1 closes it.
            rowLiteral = __BuildControl__control34()
            parser.AddParsedSubObject(rowLiteral)
            ' A fresh inner repeater is created for every package row and placed in that row's
            ' hidden detail cell. It lists procedures only after it is given a data source and
            ' bound for that particular row.
            proceduresRepeater = __BuildControl__control35()
            parser.AddParsedSubObject(proceduresRepeater)
            ' This closes the div, cell and detail row that static string 3 of the row literal
            ' opened.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            </div>" & vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                "))
        End Sub

        ''' <summary>
        ''' Footer template of rptrPackages. It closes the table opened in the header slice at 2403.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control40(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </table>" & vbCrLf & "                                                "))
        End Sub

        ''' <summary>
        ''' Builds the package list repeater. It uses a resource-based header, the package row
        ''' template, and a footer that closes the table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptrPackages() As System.Web.UI.WebControls.Repeater
            Dim ctrl As New System.Web.UI.WebControls.Repeater()
            ' Unlike the nested repeaters, this one is reached through a page field, because only
            ' one instance exists.
            rptrPackages = ctrl
            ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control29))
            ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control30))
            ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control40))
            ctrl.ID = "rptrPackages"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the package status section. Its negative top margin pulls it up 17 pixels, and
        ''' its own scrolling keeps long lists inside the section.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivPackages() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            divPackages = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divPackages"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "margin-top: -17px; height: 100%; overflow:auto; width: 100%; padding: 0px; border: none; ")
            attrs.SetAttribute("class", "LGBorder")
            Dim packagesRepeater As System.Web.UI.WebControls.Repeater
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' The heading comes before the repeater, so it shows even when the repeater has no
            ' items.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            <h4 style='color: black; background-color: rgb(180,180,180);padding: 5px;'>Package Approval Status</h4>" & vbCrLf & "                                            "))
            packagesRepeater = __BuildControlrptrPackages()
            parser.AddParsedSubObject(packagesRepeater)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Header template of the insurance list. The slice runs from 4687 to 5880 (4687 + 1193),
        ''' and 5880 is where the insurance detail header starts.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4687, 1193, True))
        End Sub

        ''' <summary>
        ''' Builds the start of each insurance row. Two static strings wrap one bound value: the
        ''' opening row and cell, the row number, and whitespace before the hidden field.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' The row uses the same MedRow class and tdRow id as a package row.
            ctrl.SetStaticString(0, vbCrLf & "                                                    <tr class=""MedRow"" id=""tdRow"">" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control43
            Return ctrl
        End Function

        ''' <summary>
        ''' This handler writes the 1-based position of the insurance item. For example, ItemIndex 2
        ''' shows "3".
        ''' </summary>
        Public Sub __DataBind__control43(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Builds the hidden insurance serial field for each insurance row. Its value comes from
        ''' IncSlno.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "hdnInsurSlno"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control44
            Return ctrl
        End Function

        Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            target.Value = System.Convert.ToString(item.DataItem("IncSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Builds the rest of each insurance row. Four bound values go into the insurance date,
        ''' priority, approval file and status cells, followed by the opening of the detail row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(5, 4)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            ")
            ' The approval file value goes inside a label with class ftpfile and a pointer cursor,
            ' titled "Click to view approval file".
            ctrl.SetStaticString(2, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td>" & vbCrLf & "                                                            <label class=""ftpfile"" style=""cursor: pointer; font-weight: bold;"" title=""Click to view approval file"">")
            ctrl.SetStaticString(3, "</label>" & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width:25px;"">" & vbCrLf & "                                                             ")
            ' Unlike the package detail row, this MarkingRow has no display:none, so insurance
            ' details render visible. It spans three columns.
            ctrl.SetStaticString(4, vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    <tr class='MarkingRow'  id=""tdSub"">" & vbCrLf & "                                                        <td colspan=""3"">" & vbCrLf & "                                                            <div id=""divInsurDetlTable"" class=""ClassDivMarkingTable"" style=""width: 100%"">" & vbCrLf & "                                                                ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control45
            Return ctrl
        End Function

        Public Sub __DataBind__control45(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' InsDate comes as dd/MM/yyyy text, as billdate and ApprovedDate do. Convert.ToString
            ' shows DBNull as an empty cell.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("InsDate"), System.Globalization.CultureInfo.CurrentCulture))
            ' InsPriority goes into the second cell, between the date and the approval file label.
            target.SetDataBoundString(1, System.Convert.ToString(item.DataItem("InsPriority"), System.Globalization.CultureInfo.CurrentCulture))
            ' "N" in APPROVALFILE means there is no file, so the clickable label is left empty
            ' instead of showing "N". Any other value is shown as it comes. IIf evaluates both
            ' branches before it picks one, so both reads of the column always happen.
            target.SetDataBoundString(2, System.Convert.ToString(IIf(item.DataItem("APPROVALFILE") = "N", "", item.DataItem("APPROVALFILE")), System.Globalization.CultureInfo.CurrentCulture))
            ' AppStatus goes into the last cell, which is 25 pixels wide.
            target.SetDataBoundString(3, System.Convert.ToString(item.DataItem("AppStatus"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Header template of the insurance detail repeater. The slice runs from 5880 to 7612 (5880
        ''' + 1732), and 7612 is where the form's first slice begins.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5880, 1732, True))
        End Sub

        ''' <summary>
        ''' Builds one insurance detail row: number, procedure name, status and remarks. The
        ''' white-space:initial styles let long names and remarks wrap.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(5, 4)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                                        <tr>" & vbCrLf & "                                                                            <td style=""width: 5%;"" align=""center"">" & vbCrLf & "                                                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                            <td style=""width: 45%; white-space:initial; text-align:left;"" align=""center"" >" & vbCrLf & "                                                                                <label>" & vbCrLf & "                                                                                    ")
            ctrl.SetStaticString(2, "</label>" & vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                            <td style=""width: 10%; white-space:initial;"" align=""center"">" & vbCrLf & "                                                                                ")
            ctrl.SetStaticString(3, vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                            <td style=""width: 40%; white-space:initial;"">" & vbCrLf & "                                                                                ")
            ctrl.SetStaticString(4, vbCrLf & "                                                                            </td>" & vbCrLf & "                                                                        </tr>" & vbCrLf & "                                                                    ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control49
            Return ctrl
        End Function

        Public Sub __DataBind__control49(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim item As System.Web.UI.WebControls.RepeaterItem = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Insurance detail rows are numbered by position instead, with 1 for the first item
            ' (ItemIndex 0).
            target.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
            ' ProcName fills the 45% wide cell, which is left-aligned despite its align attribute
            ' because the inline text-align style takes precedence.
            target.SetDataBoundString(1, System.Convert.ToString(item.DataItem("ProcName"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(item.DataItem("Status"), System.Globalization.CultureInfo.CurrentCulture))
            ' ApprovalRem fills the 40% wide remarks cell.
            target.SetDataBoundString(3, System.Convert.ToString(item.DataItem("ApprovalRem"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template of the insurance detail repeater. Each item is the single data-bound
        ''' literal.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal __ctrl As System.Web.UI.Control)
            Dim literal As System.Web.UI.DataBoundLiteralControl = __BuildControl__control49()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' This closes the tbody and table opened by the header slice at offset 5880. Header
            ' and footer have to change together.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                                        </tbody>" & vbCrLf & "                                                                        </table>" & vbCrLf & "                                                                    "))
        End Sub

        ''' <summary>
        ''' Builds the nested insurance detail repeater. A new instance is created in each insurance
        ''' row, and each one is bound for its own row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As System.Web.UI.WebControls.Repeater
            Dim ctrl As New System.Web.UI.WebControls.Repeater()
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control47))
            ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control48))
            ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control50))
            ctrl.ID = "rptrInsurDetl"
            Return ctrl
        End Function

        ''' <summary>
        ''' Item template of rptInsuranceReqList. It builds the row start, the hidden serial, the
        ''' rest of the row, and the nested detail repeater, in that order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control42(ByVal __ctrl As System.Web.UI.Control)
            ' The row start literal is built first and added first, because its static strings
            ' open the row that the following controls fill.
            Dim rowStartLiteral As System.Web.UI.DataBoundLiteralControl = __BuildControl__control43()
            Dim insurSlnoHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim rowLiteral As System.Web.UI.DataBoundLiteralControl
            Dim insurDetlRepeater As System.Web.UI.WebControls.Repeater
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowStartLiteral)
            insurSlnoHidden = __BuildControl__control44()
            parser.AddParsedSubObject(insurSlnoHidden)
            rowLiteral = __BuildControl__control45()
            parser.AddParsedSubObject(rowLiteral)
            insurDetlRepeater = __BuildControl__control46()
            parser.AddParsedSubObject(insurDetlRepeater)
            ' This closes the div, cell and detail row opened by static string 4 of the row
            ' literal.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            </div>" & vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                "))
        End Sub

        ''' <summary>
        ''' Footer template of rptInsuranceReqList. It closes the table opened in its header slice.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control51(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </table>" & vbCrLf & "                                                "))
        End Sub

        ''' <summary>
        ''' Builds the insurance request list repeater, the single top-level list in the insurance
        ''' section.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptInsuranceReqList() As System.Web.UI.WebControls.Repeater
            Dim ctrl As New System.Web.UI.WebControls.Repeater()
            rptInsuranceReqList = ctrl
            ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control41))
            ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control42))
            ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control51))
            ctrl.ID = "rptInsuranceReqList"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the approved icon for the legend under the insurance list.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlimgApprove() As System.Web.UI.HtmlControls.HtmlImage
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlImage()
            imgApprove = ctrl
            ' Image paths are relative to the EMR folder, so they resolve to an img folder one
            ' level above it.
            ctrl.Src = "../img/Approved.png"
            ctrl.Alt = ""
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("title", "Approved")
            ctrl.ID = "imgApprove"
            ' The approved and rejected icons are 16 pixels square, while the pending icon is 18.
            attrs.SetAttribute("style", "width:16px;height:16px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the "Approved" legend text. A WebControls Label renders as a span.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblApprove() As System.Web.UI.WebControls.Label
            Dim ctrl As New System.Web.UI.WebControls.Label()
            lblApprove = ctrl
            ' The skin is applied before Text is set, so the caption stays "Approved" whatever the
            ' theme's Label skin says.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblApprove"
            ctrl.Text = "Approved"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the rejected icon for the legend, placed after the approved pair.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlimgReject() As System.Web.UI.HtmlControls.HtmlImage
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlImage()
            imgReject = ctrl
            ctrl.Src = "../img/Rejected.png"
            ctrl.Alt = ""
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("title", "Rejected")
            ctrl.ID = "imgReject"
            attrs.SetAttribute("style", "width:16px;height:16px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the "Rejected" legend text, styled through the same skin call as the other legend
        ''' labels.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblReject() As System.Web.UI.WebControls.Label
            Dim ctrl As New System.Web.UI.WebControls.Label()
            lblReject = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblReject"
            ctrl.Text = "Rejected"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the pending icon, the last icon in the legend.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlimgPending() As System.Web.UI.HtmlControls.HtmlImage
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlImage()
            imgPending = ctrl
            ctrl.Src = "../img/pending.png"
            ctrl.Alt = ""
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("title", "Pending")
            ctrl.ID = "imgPending"
            attrs.SetAttribute("style", "width:18px;height:18px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the "Pending" legend text, the last item in the legend bar.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblPending() As System.Web.UI.WebControls.Label
            Dim ctrl As New System.Web.UI.WebControls.Label()
            lblPending = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPending"
            ctrl.Text = "Pending"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the insurance status section: a heading, the insurance request list, and the
        ''' three-entry legend below it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivInsurance() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            divInsurance = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divInsurance"
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("style", "height: 100%; box-sizing:border-box; width: 100%; padding: 0px; ")
            attrs.SetAttribute("class", "LGBorder")
            Dim insuranceRepeater As System.Web.UI.WebControls.Repeater
            Dim approveImage As System.Web.UI.HtmlControls.HtmlImage
            Dim approveLabel As System.Web.UI.WebControls.Label
            Dim rejectImage As System.Web.UI.HtmlControls.HtmlImage
            Dim rejectLabel As System.Web.UI.WebControls.Label
            Dim pendingImage As System.Web.UI.HtmlControls.HtmlImage
            Dim pendingLabel As System.Web.UI.WebControls.Label
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' As in the package section, the heading renders even when the insurance list is
            ' empty.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            <h4 style='color: black; background-color: rgb(180,180,180);color:black;margin-top:0px;  padding: 5px;'>Insurance Approval Status</h4>" & vbCrLf & "                                            "))
            insuranceRepeater = __BuildControlrptInsuranceReqList()
            parser.AddParsedSubObject(insuranceRepeater)
            ' The legend below the insurance list pairs each status image with a label: approved,
            ' rejected, then pending. The order is fixed by the order of the literals between
            ' them.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "                                        <div id=""DivLegendBar"" style=""margin-bottom:-11px; width:99%;left:6px; "">" & vbCrLf & "                                        <div id=""DivImgApprove"">" & vbCrLf & "                                        "))
            approveImage = __BuildControlimgApprove()
            parser.AddParsedSubObject(approveImage)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                        <div id=""DivlblApprove"" style=""margin-top:4px;"">" & vbCrLf & "                                        "))
            approveLabel = __BuildControllblApprove()
            parser.AddParsedSubObject(approveLabel)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & vbCrLf & "                                        <div id=""DivImgReject"" style=""padding-left:7px;"">" & vbCrLf & "                                        "))
            rejectImage = __BuildControlimgReject()
            parser.AddParsedSubObject(rejectImage)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                        <div id=""DivlblReject"" style=""margin-top:4px;"">" & vbCrLf & "                                        "))
            rejectLabel = __BuildControllblReject()
            parser.AddParsedSubObject(rejectLabel)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & vbCrLf & "                                         <div id=""DivImgPending"" style=""padding-left:7px;"">" & vbCrLf & "                                        "))
            pendingImage = __BuildControlimgPending()
            parser.AddParsedSubObject(pendingImage)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                        <div id=""DivlblPending"" style=""margin-top:4px;"">" & vbCrLf & "                                        "))
            pendingLabel = __BuildControllblPending()
            parser.AddParsedSubObject(pendingLabel)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                        </div>" & vbCrLf & vbCrLf & "                                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the hidden button whose ServerClick is named as an async trigger of updPanel1.
        ''' The button itself lives inside UpdatePanel2.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnFillGrid() As System.Web.UI.HtmlControls.HtmlInputButton
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputButton()
            ' The field is set when UpdatePanel2 instantiates its template, so it is Nothing
            ' before then.
            btnFillGrid = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            ' With type "button" instead of "submit", pressing it does not submit the form on its
            ' own. Any postback has to come from script attached to it.
            attrs.SetAttribute("type", "button")
            ctrl.ID = "btnFillGrid"
            ' The button is never shown. It can only be clicked from client script, which makes it
            ' a way for the script to start a partial postback that refreshes both the results and
            ' the status panels.
            attrs.SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a hidden field at the end of the status panel. Its Value is posted with the form
        ''' on each postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlfileLocation() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            fileLocation = ctrl
            ctrl.TemplateControl = Me
            Dim attrs As System.Web.UI.IAttributeAccessor = ctrl
            attrs.SetAttribute("type", "hidden")
            ctrl.ID = "fileLocation"
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of UpdatePanel2. It holds the package section, then the insurance
        ''' section, then the hidden button and the hidden file location.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As System.Web.UI.Control)
            Dim packagesDiv, insuranceDiv As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim fillGridButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim fileLocationHidden As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            packagesDiv = __BuildControldivPackages()
            parser.AddParsedSubObject(packagesDiv)
            ' The Clear divs between sections end any floats from the section above before the
            ' next one starts.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        <div class=""Clear"">" & vbCrLf & "                                        </div>" & vbCrLf & "                                        "))
            insuranceDiv = __BuildControldivInsurance()
            parser.AddParsedSubObject(insuranceDiv)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        <div class=""Clear"">" & vbCrLf & "                                        </div>" & vbCrLf & "                                        "))
            fillGridButton = __BuildControlbtnFillGrid()
            parser.AddParsedSubObject(fillGridButton)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            fileLocationHidden = __BuildControlfileLocation()
            parser.AddParsedSubObject(fileLocationHidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        End Sub

        ''' <summary>
        ''' Builds the status panel that holds both approval sections.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As System.Web.UI.UpdatePanel
            Dim ctrl As New System.Web.UI.UpdatePanel()
            UpdatePanel2 = ctrl
            ' The status panel has no triggers of its own. It refreshes for postbacks from
            ' controls inside it, including btnFillGrid.
            ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control28))
            ' The ID is set before the style attribute, which is applied only when the panel
            ' accepts attributes.
            ctrl.ID = "UpdatePanel2"
            Dim attrs As System.Web.UI.IAttributeAccessor = TryCast(CObj(ctrl), System.Web.UI.IAttributeAccessor)
            ' The fixed 207px height with overflow auto keeps long package and insurance lists
            ' scrolling inside the panel instead of stretching the page.
            If attrs IsNot Nothing Then attrs.SetAttribute("style", "height: 207px; overflow: auto; margin-top:1px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the form and everything in it. The ScriptManager, progress box and three panels
        ''' are separated by static markup from the resource.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManager As System.Web.UI.ScriptManager
            Dim progress As System.Web.UI.UpdateProgress
            Dim searchPanel, resultsPanel, statusPanel As System.Web.UI.UpdatePanel
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' Only whitespace comes before the ScriptManager, so it is the form's first control.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            ' The ScriptManager is added first because UpdateProgress and the UpdatePanels look it
            ' up when they initialize. Moving any of them ahead of it breaks that lookup.
            scriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            progress = __BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            ' This slice starts at 7612, the end of the insurance detail header slice, and covers
            ' the 530 characters of markup before the search panel.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7612, 530, True))
            searchPanel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(searchPanel)
            ' This literal closes the cell, row and table that surround the search panel.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                         </table>" & vbCrLf & "                    " & vbCrLf & "                    " & vbCrLf & "                            "))
            resultsPanel = __BuildControlupdPanel1()
            parser.AddParsedSubObject(resultsPanel)
            ' This slice runs from 8142 (7612 + 530) to 10663 (8142 + 2521), covering the markup
            ' between the results panel and the status panel.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8142, 2521, True))
            statusPanel = __BuildControlUpdatePanel2()
            parser.AddParsedSubObject(statusPanel)
            ' The last form slice runs from 10663 to 11309 (10663 + 646). Rendering picks up the
            ' resource at exactly 11309.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10663, 646, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the page's control tree. Culture comes first, then the form with everything
        ''' inside it, then the render delegate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_packageapprovalstatusview_aspx)
            ' Culture is set before any control is built. Everything formatted later with
            ' CurrentCulture, including the row numbers, follows the culture chosen here.
            Me.InitializeCulture()
            ' The whole form subtree is built before it is attached. When the form is added to the
            ' page, each child catches up on the page events that have already run.
            Dim form As System.Web.UI.HtmlControls.HtmlForm = __BuildControlform1()
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(form)
            ' The page renders through the delegate below instead of rendering its children
            ' directly, so static markup and inlined script can surround the form.
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' This writes the whole page around the form: static markup from the resource, script with
        ''' request values and today's date inlined, the form itself, and then the closing body and
        ''' html tags.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            ' The first write starts at 11309, right after the last slice used by the form, and
            ' runs to 16535 (11309 + 5226). It is the head and script that come before the inlined
            ' request values.
            Me.WriteUTF8ResourceString(__w, 11309, 5226, True)
            ' The value is written inside a single-quoted script string literal.
            ' JavaScriptStringEncode escapes quotes, backslashes and control characters so the
            ' value cannot end the literal early. Request(...) looks in the query string, then the
            ' form, cookies and server variables. A missing key gives Nothing, which this encodes
            ' as an empty string, so the script then compares against ''.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            ' The slice runs from 16535 to 16885 (16535 + 350). The From value is then written a
            ' second time, encoded the same way.
            Me.WriteUTF8ResourceString(__w, 16535, 350, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            ' The slice runs from 16885 to 17144 (16885 + 259), leading up to the inlined date.
            Me.WriteUTF8ResourceString(__w, 16885, 259, True)
            ' The "/" in this pattern is replaced by the current culture's date separator, not
            ' written literally. The value matches the DD/MM/YYYY placeholder on the date boxes
            ' only when that separator is "/". Under a culture that uses ".", the script gets a
            ' value shaped dd.MM.yyyy. The date is the server's local date, not the browser's.
            __w.Write(System.DateTime.Today.ToString("dd/MM/yyyy"))
            __w.Write("');" & vbCrLf & "            //$('#txtDateTo').val('")
            __w.Write(System.DateTime.Today.ToString("dd/MM/yyyy"))
            ' The slice runs from 17144 to 21066 (17144 + 3922), leading up to the RPT comparison.
            Me.WriteUTF8ResourceString(__w, 17144, 3922, True)
            ' Only when From is "RPT" does the script build a link back to IPConsult.aspx. That
            ' link repeats the pt_no, Ipno, DoCode, AdmitDate, CvSlno and TrSlno request values,
            ' each encoded for a script string.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
            __w.Write("' == ""RPT"") {" & vbCrLf & "                    var url = 'IPConsult.aspx?pt_no=' + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            ' Each pair of writes closes the previous single-quoted value, appends the next
            ' parameter name as a double-quoted string, and opens a new quoted value. The script
            ' then concatenates pt_no, Ipno, DoCode, AdmitDate, CvSlno and TrSlno in that order.
            __w.Write("' + ""&Ipno="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Ipno")))
            __w.Write("' + ""&DoCode="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            __w.Write("' + ""&AdmitDate="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
            __w.Write("' + ""&CvSlno="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("CvSlno")))
            __w.Write("' + ""&TrSlno="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("TrSlno")))
            ' The quote left open before the TrSlno value has no closing in these literals, so
            ' this last slice starts by closing it and finishes the script and head markup before
            ' the form.
            Me.WriteUTF8ResourceString(__w, 21066, 14109, True)
            ' Controls(0) is the form, which is the only child added in the tree-building method.
            ' The form must stay the first child of the page for this call to render it between
            ' the static head and script and the closing body tag.
            parameterContainer.Controls(0).RenderControl(__w)
            ' The body and html end tags are written only here, after the form, so the resource
            ' slices written before the form leave both elements open.
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs before the resource pointer is set and the tree is
            ' built, so whatever it sets up is already in place when the controls are created.
            MyBase.FrameworkInitialize()
            ' The string resource pointer has to be set before the control tree is built. Every
            ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString call reads its markup
            ' as an offset and length into that one shared resource. The slices run back to back
            ' in the resource: 0 + 642 = 642 is where the next slice starts, 642 + 372 = 1014,
            ' 1014 + 400 = 1414, and so on up to 21066 + 14109 = 35175. If any slice changes
            ' length, every offset after it moves with it.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' The tree is built during FrameworkInitialize, before Init. Every page field set
            ' outside a template already holds its control when Init handlers run.
            __BuildControlTree(Me)
            ' These dependencies are attached to every instance, so the page is rebuilt when
            ' either listed file changes.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' This turns on request validation for the rest of the request. Validation is lazy. A
            ' later read of Form, QueryString or Cookies that holds markup-like input throws
            ' HttpRequestValidationException at the point of that read, not here. That includes
            ' the Request(...) reads made while rendering.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' This value is mixed into view state validation for this page type. Changing it
            ' rejects view state posted from pages rendered before the change.
            Return 1781070609
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' This only forwards to the base page, which runs the normal page life cycle for the
            ' request.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
