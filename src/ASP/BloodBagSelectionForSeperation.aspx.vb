' Builds and renders a blood bank page with three parts: a repeater listing whole-blood bags, a
' row of seven search boxes with Search and Clear buttons, and a paged grid of processed component
' records. FrameworkInitialize drives the work. It points the page at its shared string resource,
' calls __BuildControlTree, and that method nests the head, title div and form builders down to
' the repeater row builders and grid column builders; it then registers file dependencies and
' request validation. Repeater rows and grid template cells fill their text and hidden inputs from
' each data item in DataBinding handlers, so the values appear only when DataBind runs on them.
' Most controls sit inside an UpdatePanel whose two triggers make the btnSelectBag and btnAddNew
' clicks asynchronous.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
''' <summary>
''' Page class for the markup. It inherits the code-behind base, so fields assigned here, such as
''' rptBloodBagStock and grdCampDetails, are the members that code reads. Implementing
''' IRequiresSessionState gives each request read/write session access, which __Render__control2
''' needs for Session("HoCode").
''' </summary>
Public Class bloodbank_bloodbagselectionforseperation_aspx
    Inherits Global.BloodBank_BloodBagSelectionForSeperation
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Set by the first instance constructed, so the resource read and the dependency wrapping in
    ''' the constructor run once per application domain and later instances reuse the shared
    ''' results.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' The page's string resource. FrameworkInitialize points every instance at it before any
    ''' resource-based literal is created or written.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped paths of the markup file and the code-behind file. FrameworkInitialize registers
    ''' them on each instance so that a change to either file makes the framework rebuild the page.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()> _
    Public Sub New()
        ' Set on every instance, not only the first, because each page object needs its own
        ' app-relative path for resolving relative URLs.
        Me.AppRelativeVirtualPath = "~/BloodBank/BloodBagSelectionForSeperation.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' Upper bound 1 gives two slots: index 0 holds the markup and index 1 the code-behind.
            ' Leaving either out would stop edits to that file from being noticed.
            Dim dependencies(1) As String
            dependencies(0) = "~/BloodBank/BloodBagSelectionForSeperation.aspx"
            dependencies(1) = "~/BloodBank/BloodBagSelectionForSeperation.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False turns off name-based event wiring. Methods such as Page_Load therefore run
    ''' only if the base class connects them explicitly, for example with a Handles clause.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control3() As HtmlTitle
        ' The title text is added as a literal child rather than through a property. The head's
        ' custom renderer outputs it as child 0.
        Dim __ctrl As New HtmlTitle()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl("Blood Bank :: Selection for Component Separation"))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control4() As HtmlLink
        ' The favicon link is the second child added to the head, so it is child 1 for
        ' __Render__control2.
        Dim __ctrl As New HtmlLink()
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
        __ctrl.Href = "../Img/favicon.ico"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control5() As HtmlLink
        ' The stylesheet links built here and in the next three builders become head children 2 to
        ' 5. Their "../" paths resolve from the page's BloodBank folder, so moving the page means
        ' changing these hrefs.
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../css/EMRStyle.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control6() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../css/StatusMenuCss/StatusMenu.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control7() As HtmlLink
        Dim __ctrl As New HtmlLink()
        __ctrl.Href = "../CSS/EMRPatientRecord.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control8() As HtmlLink
        Dim __ctrl As New HtmlLink()
        ' The last head child, index 5. It has no type attribute, unlike the other stylesheet
        ' links.
        __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the head with six children in fixed order: the title, the icon, then four
    ''' stylesheets. It then replaces the head's own rendering with __Render__control2. That
    ''' renderer addresses the children by index 0 to 5, so inserting, removing or reordering a
    ''' child here needs the same change there; otherwise the wrong element renders or an index goes
    ''' out of range.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control2() As HtmlHead
        Dim __ctrl As New HtmlHead("head")
        Dim headTitle As HtmlTitle = Me.__BuildControl__control3()
        Dim iconLink, styleLink, statusMenuLink, patientRecordLink, jqueryUiLink As HtmlLink
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(headTitle)
        iconLink = Me.__BuildControl__control4()
        __parser.AddParsedSubObject(iconLink)
        styleLink = Me.__BuildControl__control5()
        __parser.AddParsedSubObject(styleLink)
        statusMenuLink = Me.__BuildControl__control6()
        __parser.AddParsedSubObject(statusMenuLink)
        patientRecordLink = Me.__BuildControl__control7()
        __parser.AddParsedSubObject(patientRecordLink)
        jqueryUiLink = Me.__BuildControl__control8()
        __parser.AddParsedSubObject(jqueryUiLink)
        ' With a render delegate set, the head emits exactly what __Render__control2 writes
        ' instead of its default output.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the six head children by position, then text from the string resource around one
    ''' session value. The first resource call writes 21139 bytes from offset 0, and the second
    ''' resumes at offset 21139 for 2500 bytes. Session("HoCode") therefore lands exactly at the
    ''' join, and changing either number without the other would drop or repeat resource text.
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        parameterContainer.Controls(4).RenderControl(__w)
        parameterContainer.Controls(5).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 0, 21139, True)
        ' If the session has no HoCode entry, Session returns Nothing and the writer outputs
        ' nothing between the two resource segments.
        __w.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 21139, 2500, True)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivPatientTitle() As HtmlGenericControl
        ' The heading div is stored in the base-page field so code-behind can change its text or
        ' visibility. The TitleDisplay class supplies its styling.
        Dim __ctrl As New HtmlGenericControl("div")
        divPatientTitle = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
        __ctrl.ID = "divPatientTitle"
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        Blood Bag Selection for Component Separation" & vbCrLf & "    "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlScriptManager1() As ScriptManager
        ' The page's script manager. __BuildControlform1 adds it to the form ahead of the
        ' UpdatePanel, which needs a script manager on the page to perform partial updates.
        Dim __ctrl As New ScriptManager()
        ScriptManager1 = __ctrl
        __ctrl.ID = "ScriptManager1"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23639, 4327, True))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control12() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                    <tr class=""TableData"" id=' ")
        __ctrl.SetStaticString(1, "'" & vbCrLf & "                                        style=""height: 30px; cursor: pointer;"">" & vbCrLf & "                                        <td style=""width: 1%; padding: 5px;"" align=""center"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(2, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control12
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the row id by joining a literal prefix, BleedingRefernceCode, a double bar and
    ''' DonorID. With BleedingRefernceCode "B12" and DonorID "7" the row renders as id='
    ''' SelectedDonorRowB12||7'; the leading space comes from the fixed piece before it. Splitting
    ''' the text after the prefix on "||" gives back both codes. The column keys must match the data
    ''' source's names as spelled.
    ''' </summary>
    Public Sub __DataBind__control12(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString("SelectedDonorRow" & Container.DataItem("BleedingRefernceCode") & "||" & Container.DataItem("DonorID"), CultureInfo.CurrentCulture))
        ' Convert.ToString gives empty text for a DBNull SLNO, so such a row shows an empty serial
        ' cell instead of failing.
        target.SetDataBoundString(1, Convert.ToString(Container.DataItem("SLNO"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control13() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSLno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control13
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies the SLNO shown in the visible cell into the hidden input, so each row's serial number
    ''' is posted back with the form.
    ''' </summary>
    Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control14() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control14
        Return __ctrl
    End Function

    ''' <summary>
    ''' Shows the same BleedingRefernceCode column that also feeds the row id and hidBleedingCode.
    ''' All three read it under the same key, so renaming the column means changing all three.
    ''' </summary>
    Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(Container.DataItem("BleedingRefernceCode"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control15() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidBleedingCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
        Return __ctrl
    End Function

    ''' <summary>
    ''' Sets both the posted value and a data-referencecode attribute to the bleeding code. Client
    ''' script can then read the code from the attribute without depending on the per-row client id.
    ''' </summary>
    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("BleedingRefernceCode"), CultureInfo.CurrentCulture)
        CType(dataBindingExpressionBuilderTarget, IAttributeAccessor).SetAttribute("data-referencecode", Convert.ToString(Container.DataItem("BleedingRefernceCode"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control16() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(2, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control16
        Return __ctrl
    End Function

    Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Dates are converted with CultureInfo.CurrentCulture, so their text follows the culture
        ' set in InitializeCulture. The grid's date columns differ: they use the fixed dd/MM/yyyy
        ' pattern.
        target.SetDataBoundString(0, Convert.ToString(Container.DataItem("BleededDate"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(Container.DataItem("ScreeningReferenceCode"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control17() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidScreeningCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control17
        Return __ctrl
    End Function

    ''' <summary>
    ''' Holds the same ScreeningReferenceCode as the visible cell just before it, so the value posts
    ''' back with the row.
    ''' </summary>
    Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("ScreeningReferenceCode"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control18() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 6%; padding: 5px;"" align=""center"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(2, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control18
        Return __ctrl
    End Function

    Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(Container.DataItem("ScreenedDate"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(Container.DataItem("DonorID"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control19() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDonorId"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies DonorID, the same value that also ends the row id built in __DataBind__control12.
    ''' </summary>
    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("DonorID"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control20() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(12, 11)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px; display: none;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px; display: none;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px; display: none;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(5, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 10%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(6, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(7, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(8, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(9, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(10, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 8%; padding: 5px;"" align=""left"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(11, vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control20
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds the eleven values by position: index 5 is the bag volume, placed in the only 10%-wide
    ''' cell. Adding a cell means adding a static piece and a bound string together and raising both
    ''' counts in the constructor.
    ''' </summary>
    Public Sub __DataBind__control20(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(Container.DataItem("DonorName"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(Container.DataItem("DonorType"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, Convert.ToString(Container.DataItem("Gender"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, Convert.ToString(Container.DataItem("BloodGroup"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, Convert.ToString(Container.DataItem("WholeBloodBagNo"), CultureInfo.CurrentCulture))
        ' Math.Round with zero digits sends exact halves to the even neighbour for a Double or
        ' Decimal value: 449.6 shows as 450, 450.5 as 450 and 451.5 as 452. The call is late-bound
        ' on the column value, so that value's runtime type picks the Round overload.
        target.SetDataBoundString(5, Convert.ToString(Math.Round(Container.DataItem("BloodVolumeInBag"), 0), CultureInfo.CurrentCulture))
        target.SetDataBoundString(6, Convert.ToString(Container.DataItem("BleedingApprovedDoctor"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(7, Convert.ToString(Container.DataItem("Specilization"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(8, Convert.ToString(Container.DataItem("Department"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(9, Convert.ToString(Container.DataItem("LabTechnician"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(10, Convert.ToString(Container.DataItem("Rack"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control11(ByVal __ctrl As Control)
        Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control12()
        Dim slNoHidden As HtmlInputHidden
        Dim bleedingCell As DataBoundLiteralControl
        Dim bleedingHidden As HtmlInputHidden
        Dim screeningCell As DataBoundLiteralControl
        Dim screeningHidden As HtmlInputHidden
        Dim donorCell As DataBoundLiteralControl
        Dim donorHidden As HtmlInputHidden
        Dim rowEnd As DataBoundLiteralControl
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(rowStart)
        slNoHidden = Me.__BuildControl__control13()
        __parser.AddParsedSubObject(slNoHidden)
        bleedingCell = Me.__BuildControl__control14()
        __parser.AddParsedSubObject(bleedingCell)
        bleedingHidden = Me.__BuildControl__control15()
        __parser.AddParsedSubObject(bleedingHidden)
        screeningCell = Me.__BuildControl__control16()
        __parser.AddParsedSubObject(screeningCell)
        screeningHidden = Me.__BuildControl__control17()
        __parser.AddParsedSubObject(screeningHidden)
        donorCell = Me.__BuildControl__control18()
        __parser.AddParsedSubObject(donorCell)
        donorHidden = Me.__BuildControl__control19()
        __parser.AddParsedSubObject(donorHidden)
        rowEnd = Me.__BuildControl__control20()
        __parser.AddParsedSubObject(rowEnd)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control21(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table>" & vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlrptBloodBagStock() As Repeater
        Dim __ctrl As New Repeater()
        rptBloodBagStock = __ctrl
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21))
        __ctrl.ID = "rptBloodBagStock"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlPRLeftDiv() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        PRLeftDiv = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "PRLeftDiv"
        Dim stockRepeater As Repeater
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                            " & vbCrLf & "                            "))
        stockRepeater = Me.__BuildControlrptBloodBagStock()
        __parser.AddParsedSubObject(stockRepeater)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                            " & vbCrLf & "                        "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtProcessCodeSearch() As HtmlInputText
        ' Search box placed inside the server cell TDsearchControls. MaxLength 30 renders as the
        ' input's maxlength attribute, which the browser applies while typing.
        Dim __ctrl As New HtmlInputText()
        txtProcessCodeSearch = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        ' All seven search inputs share tabindex 17, so browsers tab among them in document order
        ' before reaching Search (21) and Clear (22).
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtProcessCodeSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Process Code")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlTDsearchControls() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        TDsearchControls = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "TDsearchControls"
        Dim processCodeText As HtmlInputText
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        processCodeText = Me.__BuildControltxtProcessCodeSearch()
        __parser.AddParsedSubObject(processCodeText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtBleedCodeSearch() As HtmlInputText
        ' The six search inputs built from here on repeat the same type, width, length and tab
        ' settings. They differ only in field, id and placeholder, and each sits in its own
        ' literal td cell.
        Dim __ctrl As New HtmlInputText()
        txtBleedCodeSearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtBleedCodeSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bleed Code")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtBloodGroupSearch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        txtBloodGroupSearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtBloodGroupSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Blood Group")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtWholeBloodBagNoSearch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        txtWholeBloodBagNoSearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtWholeBloodBagNoSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Whole Blood Bag #")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtComponentSearch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        txtComponentSearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtComponentSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Component")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtComponentBloodBagNoSearch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        txtComponentBloodBagNoSearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtComponentBloodBagNoSearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Component Blood Bag #")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtProcessedBySearch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        txtProcessedBySearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%;")
        __ctrl.MaxLength = 30
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        __ctrl.ID = "txtProcessedBySearch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Processed By")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnSearch() As Button
        Dim __ctrl As New Button()
        btnSearch = __ctrl
        __ctrl.TemplateControl = Me
        ' Applies any matching style sheet theme skin first. The properties set after it override
        ' the skin's values.
        __ctrl.ApplyStyleSheetSkin(Me)
        ' btnSearch is a server Button inside the UpdatePanel's content, so its click submits the
        ' form; the panel treats postbacks from its child controls as asynchronous by default.
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "cursor: pointer; margin-top: -3px;")
        __ctrl.ID = "btnSearch"
        __ctrl.CssClass = "NewButton"
        __ctrl.TabIndex = 21S
        __ctrl.Text = "Search"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnClose() As Button
        Dim __ctrl As New Button()
        btnClose = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "cursor: pointer; width: 50px;")
        __ctrl.ID = "btnClose"
        __ctrl.CssClass = "NewButton"
        __ctrl.TabIndex = 22S
        ' Shows the text "Clear" while its id is btnClose. Server code reaches it through the
        ' btnClose field and id.
        __ctrl.Text = "Clear"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlTxtInit() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        ' Server hidden input whose Value round-trips with each postback of the form.
        TxtInit = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "TxtInit"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "size: 10; width: 36px;")
        __ctrl.Name = "TxtInit"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control22(ByVal __ctrl As PagerSettings)
        __ctrl.Mode = PagerButtons.NumericFirstLast
        __ctrl.FirstPageText = "First"
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
        __ctrl.LastPageText = "Last"
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
        ' pgr is the CSS class applied to the grid's pager row.
        __ctrl.CssClass = "pgr"
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control25() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "ProcessCode"
        __ctrl.HeaderText = "Process Code"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control26() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "SerialCode"
        __ctrl.HeaderText = "Serial Code"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control27() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "BleedCode"
        __ctrl.HeaderText = "Bleed Code"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control28() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "WholeBloodBagNo"
        __ctrl.HeaderText = "Whole Blood Bag #"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control29() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "Component"
        __ctrl.HeaderText = "Component"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control30() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "ComponentBagNo"
        __ctrl.HeaderText = "Component Bag #"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control31() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "BloodVolume"
        __ctrl.HeaderText = "Blood Volume (ML)"
        ' "######" formats with no decimal places and no padding. 449.6 shows as 450, 450.5 as 451
        ' because formatting rounds halves away from zero (unlike the stock repeater's Math.Round,
        ' which shows 450), and a zero volume shows as empty text.
        __ctrl.DataFormatString = "{0:######}"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control32() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "ExpiryDate"
        __ctrl.HeaderText = "Expiry Date"
        ' In this pattern the slash is the current culture's date separator, so a culture that
        ' uses dots renders the same date with dots. Day and month always have two digits.
        __ctrl.DataFormatString = "{0:dd/MM/yyyy}"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control33() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "Remarks"
        __ctrl.HeaderText = "Remarks"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        ' The grdRemarks class goes on both the header cell and the data cells, so one CSS rule
        ' styles the whole column. Processed By uses the same class.
        __ctrl.HeaderStyle.CssClass = "grdRemarks"
        __ctrl.ItemStyle.CssClass = "grdRemarks"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control34() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "ProcessedDate"
        __ctrl.HeaderText = "Processed Date"
        __ctrl.DataFormatString = "{0:dd/MM/yyyy}"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control35() As BoundField
        Dim __ctrl As New BoundField()
        __ctrl.DataField = "ProcessedBy"
        __ctrl.HeaderText = "Processed By"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        __ctrl.HeaderStyle.CssClass = "grdRemarks"
        __ctrl.ItemStyle.CssClass = "grdRemarks"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control36() As BoundField
        Dim __ctrl As New BoundField()
        ' Shows the same Rack field that fills the last cell of each stock repeater row.
        __ctrl.DataField = "Rack"
        __ctrl.HeaderText = "Freezer Rack#"
        __ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        Return __ctrl
    End Function

    ''' <summary>
    ''' Edit button for a grid row. A click posts back with CommandName EditItem and the row's
    ''' ProcessCode as argument, and the command bubbles to the grid's RowCommand. EditItem is not
    ''' the grid's built-in Edit command, so the grid does not put the row into edit mode by itself.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control39() As ImageButton
        Dim __ctrl As New ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgEdit"
        __ctrl.ImageUrl = "../img/Edit.png"
        __ctrl.Width = New Unit(16.0R, UnitType.Pixel)
        __ctrl.ToolTip = "Edit"
        __ctrl.Height = New Unit(16.0R, UnitType.Pixel)
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "border: none;")
        __ctrl.CommandName = "EditItem"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        Return __ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As ImageButton = CType(sender, ImageButton)
        Dim Container As IDataItemContainer = CType(dataBindingExpressionBuilderTarget.BindingContainer, IDataItemContainer)
        ' DataBinder.Eval reads ProcessCode by reflection on the row container's DataItem, so it
        ' works for any item type that exposes that field. A missing field raises an error at bind
        ' time.
        dataBindingExpressionBuilderTarget.CommandArgument = Convert.ToString(DataBinder.Eval(Container, "DataItem.ProcessCode"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control38(ByVal __ctrl As Control)
        Dim editButton As ImageButton
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        editButton = Me.__BuildControl__control39()
        __parser.AddParsedSubObject(editButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control40(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(24.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control41(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control37() As TemplateField
        Dim __ctrl As New TemplateField()
        ' Passing Nothing as the extract method makes the template one-way: it shows values but
        ' returns nothing for two-way binding.
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control38), Nothing)
        Me.__BuildControl__control40(__ctrl.HeaderStyle)
        Me.__BuildControl__control41(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control44() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidProcessCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control44
        Return __ctrl
    End Function

    ''' <summary>
    ''' Reads ProcessCode through the container's DataItem with a late-bound indexer, not
    ''' DataBinder.Eval. It stores the code as the posted value and also in a data-processcode
    ''' attribute for client script.
    ''' </summary>
    Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As IDataItemContainer = CType(dataBindingExpressionBuilderTarget.BindingContainer, IDataItemContainer)
        dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("ProcessCode"), CultureInfo.CurrentCulture)
        CType(dataBindingExpressionBuilderTarget, IAttributeAccessor).SetAttribute("data-processcode", Convert.ToString(Container.DataItem("ProcessCode"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control45() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidComponentCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control45
        Return __ctrl
    End Function

    ''' <summary>
    ''' Same pattern for ComponentCode, exposed as the posted value and as data-componentcode.
    ''' </summary>
    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As IDataItemContainer = CType(dataBindingExpressionBuilderTarget.BindingContainer, IDataItemContainer)
        dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("ComponentCode"), CultureInfo.CurrentCulture)
        CType(dataBindingExpressionBuilderTarget, IAttributeAccessor).SetAttribute("data-componentcode", Convert.ToString(Container.DataItem("ComponentCode"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control43(ByVal __ctrl As Control)
        Dim processCodeHidden, componentCodeHidden As HtmlInputHidden
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        processCodeHidden = Me.__BuildControl__control44()
        __parser.AddParsedSubObject(processCodeHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        componentCodeHidden = Me.__BuildControl__control45()
        __parser.AddParsedSubObject(componentCodeHidden)
        ' After the two hidden inputs, adds a literal cut from the string resource at offset 27966
        ' with length 282.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27966, 282, True))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control46(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(24.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control47(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control42() As TemplateField
        Dim __ctrl As New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control43), Nothing)
        Me.__BuildControl__control46(__ctrl.HeaderStyle)
        Me.__BuildControl__control47(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control24(ByVal __ctrl As DataControlFieldCollection)
        Dim processCodeField As BoundField = Me.__BuildControl__control25()
        __ctrl.Add(processCodeField)
        Dim processedDateField, processedByField, rackField As BoundField
        Dim editField, codesField As TemplateField
        Dim serialCodeField As BoundField = Me.__BuildControl__control26()
        __ctrl.Add(serialCodeField)
        Dim bleedCodeField As BoundField = Me.__BuildControl__control27()
        __ctrl.Add(bleedCodeField)
        Dim wholeBloodBagField As BoundField = Me.__BuildControl__control28()
        __ctrl.Add(wholeBloodBagField)
        Dim componentField As BoundField = Me.__BuildControl__control29()
        __ctrl.Add(componentField)
        Dim componentBagField As BoundField = Me.__BuildControl__control30()
        __ctrl.Add(componentBagField)
        Dim bloodVolumeField As BoundField = Me.__BuildControl__control31()
        __ctrl.Add(bloodVolumeField)
        Dim expiryDateField As BoundField = Me.__BuildControl__control32()
        __ctrl.Add(expiryDateField)
        Dim remarksField As BoundField = Me.__BuildControl__control33()
        __ctrl.Add(remarksField)
        processedDateField = Me.__BuildControl__control34()
        __ctrl.Add(processedDateField)
        processedByField = Me.__BuildControl__control35()
        __ctrl.Add(processedByField)
        rackField = Me.__BuildControl__control36()
        __ctrl.Add(rackField)
        editField = Me.__BuildControl__control37()
        __ctrl.Add(editField)
        codesField = Me.__BuildControl__control42()
        __ctrl.Add(codesField)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlgrdCampDetails() As GridView
        ' AutoGenerateColumns is False, so fields in the data source without a column in
        ' __BuildControl__control24 are not shown. Paging is on with 15 rows per page.
        Dim __ctrl As New GridView()
        grdCampDetails = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "grdCampDetails"
        __ctrl.BorderStyle = BorderStyle.None
        __ctrl.CellSpacing = 0
        __ctrl.CellPadding = 4
        __ctrl.AllowPaging = True
        __ctrl.AutoGenerateColumns = False
        __ctrl.CssClass = "CommonTable dataTable"
        __ctrl.PageSize = 15
        __ctrl.GridLines = GridLines.None
        __ctrl.Width = New Unit(100.0R, UnitType.Percentage)
        Me.__BuildControl__control22(__ctrl.PagerSettings)
        Me.__BuildControl__control23(__ctrl.PagerStyle)
        Me.__BuildControl__control24(__ctrl.Columns)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivOuter() As HtmlGenericControl
        ' Scrolling container around the grid. overflow: auto adds scroll bars when a page of rows
        ' is taller or wider than the space the div is given.
        Dim __ctrl As New HtmlGenericControl("div")
        divOuter = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "divOuter"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 89%; margin-top: 8px;" & vbCrLf & "                                box-sizing: border-box; padding: 5px; overflow: auto;")
        Dim detailsGrid As GridView
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        detailsGrid = Me.__BuildControlgrdCampDetails()
        __parser.AddParsedSubObject(detailsGrid)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnRegistration() As HtmlInputButton
        ' The Save button is an input of type button, so it does not submit the form by itself.
        Dim __ctrl As New HtmlInputButton()
        btnRegistration = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "btnRegistration"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.Value = "Save"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 50px;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnSelectBag() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        ' Its ServerClick event is registered as an asynchronous trigger on UPDpanel in
        ' __BuildControl__control48.
        btnSelectBag = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "btnSelectBag"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Click to view component details")
        __ctrl.Value = "View Component Details"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 36px; width: 162px; white-space: normal")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnAddNew() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        btnAddNew = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "btnAddNew"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Click to add new")
        ' Starts with Visible False, so it renders nothing until server code makes it visible.
        __ctrl.Visible = False
        __ctrl.Value = "Add New"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 35px; width: 90px;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnRegClose() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        ' The Alt+O in the label is only text; no key handling is set on this control.
        btnRegClose = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "btnRegClose"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Click to close")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        __ctrl.Value = "Close [Alt+O]"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 36px; width: 90px;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidHeight() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        hidHeight = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidHeight"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim leftDiv As HtmlGenericControl
        Dim clearButton As Button
        Dim initHidden As HtmlInputHidden
        Dim outerDiv As HtmlGenericControl
        Dim saveButton, selectBagButton, addNewButton, regCloseButton As HtmlInputButton
        Dim heightHidden As HtmlInputHidden
        Dim searchCell As HtmlTableCell
        Dim bleedCodeText, bloodGroupText, wholeBloodBagText, componentText, componentBagText, processedByText As HtmlInputText
        Dim searchButton As Button
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28248, 621, True))
        leftDiv = Me.__BuildControlPRLeftDiv()
        __parser.AddParsedSubObject(leftDiv)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28869, 538, True))
        searchCell = Me.__BuildControlTDsearchControls()
        __parser.AddParsedSubObject(searchCell)
        ' Opens the first plain td cell; from here on the search cells are literal markup, not
        ' server cells.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        bleedCodeText = Me.__BuildControltxtBleedCodeSearch()
        __parser.AddParsedSubObject(bleedCodeText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        bloodGroupText = Me.__BuildControltxtBloodGroupSearch()
        __parser.AddParsedSubObject(bloodGroupText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        wholeBloodBagText = Me.__BuildControltxtWholeBloodBagNoSearch()
        __parser.AddParsedSubObject(wholeBloodBagText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        componentText = Me.__BuildControltxtComponentSearch()
        __parser.AddParsedSubObject(componentText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        componentBagText = Me.__BuildControltxtComponentBloodBagNoSearch()
        __parser.AddParsedSubObject(componentBagText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        processedByText = Me.__BuildControltxtProcessedBySearch()
        __parser.AddParsedSubObject(processedByText)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 12%;"">" & vbCrLf & "                                            "))
        searchButton = Me.__BuildControlbtnSearch()
        __parser.AddParsedSubObject(searchButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        clearButton = Me.__BuildControlbtnClose()
        __parser.AddParsedSubObject(clearButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        initHidden = Me.__BuildControlTxtInit()
        __parser.AddParsedSubObject(initHidden)
        ' Closes the search row, its table and the enclosing div before the grid container is
        ' added.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            </div>" & vbCrLf & "                            " & vbCrLf & "                            "))
        outerDiv = Me.__BuildControldivOuter()
        __parser.AddParsedSubObject(outerDiv)
        ' Literal cut from the string resource at offset 29407 with length 283, placed between the
        ' grid container and the action buttons.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29407, 283, True))
        saveButton = Me.__BuildControlbtnRegistration()
        __parser.AddParsedSubObject(saveButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        selectBagButton = Me.__BuildControlbtnSelectBag()
        __parser.AddParsedSubObject(selectBagButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        addNewButton = Me.__BuildControlbtnAddNew()
        __parser.AddParsedSubObject(addNewButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        regCloseButton = Me.__BuildControlbtnRegClose()
        __parser.AddParsedSubObject(regCloseButton)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    "))
        heightHidden = Me.__BuildControlhidHeight()
        __parser.AddParsedSubObject(heightHidden)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control49() As AsyncPostBackTrigger
        Dim __ctrl As New AsyncPostBackTrigger()
        __ctrl.ControlID = "btnSelectBag"
        __ctrl.EventName = "ServerClick"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As AsyncPostBackTrigger
        Dim __ctrl As New AsyncPostBackTrigger()
        __ctrl.ControlID = "btnAddNew"
        __ctrl.EventName = "ServerClick"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control48(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim selectBagTrigger As AsyncPostBackTrigger = Me.__BuildControl__control49()
        __ctrl.Add(selectBagTrigger)
        Dim addNewTrigger As AsyncPostBackTrigger = Me.__BuildControl__control50()
        __ctrl.Add(addNewTrigger)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlUPDpanel() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        UPDpanel = __ctrl
        ' The panel's contents come from a compiled template, so the controls in
        ' __BuildControl__control9 are created when the panel instantiates its content.
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
        __ctrl.ID = "UPDpanel"
        ' The style is set only when the panel accepts arbitrary attributes; the type check avoids
        ' a failed cast.
        If TypeOf __ctrl Is IAttributeAccessor Then CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 100%; box-sizing: border-box;")
        Me.__BuildControl__control48(__ctrl.Triggers)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnCloseImgUpload() As HtmlInputSubmit
        Dim __ctrl As New HtmlInputSubmit()
        btnCloseImgUpload = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        __ctrl.ID = "btnCloseImgUpload"
        __ctrl.Value = "Back"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none; right: 3%; position: absolute; margin-top: 6px")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlform1() As HtmlForm
        Dim __ctrl As New HtmlForm()
        form1 = __ctrl
        __ctrl.ID = "form1"
        Dim pageScriptManager As ScriptManager
        Dim updatePanelControl As UpdatePanel
        Dim closeUploadButton As HtmlInputSubmit
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        pageScriptManager = Me.__BuildControlScriptManager1()
        __parser.AddParsedSubObject(pageScriptManager)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29690, 339, True))
        updatePanelControl = Me.__BuildControlUPDpanel()
        __parser.AddParsedSubObject(updatePanelControl)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
        closeUploadButton = Me.__BuildControlbtnCloseImgUpload()
        __parser.AddParsedSubObject(closeUploadButton)
        ' divPhotoCapture is plain markup, not a server control, so only client script can show it
        ' or set its source.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <iframe id=""divPhotoCapture"" style=""padding: 0px 0px 0px 0px; display: none;""></iframe>" & vbCrLf & "    "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As bloodbank_bloodbagselectionforseperation_aspx)
        ' Runs before any control is created, so the culture it sets is in place for the whole
        ' request, including the CurrentCulture conversions in the binding handlers.
        Me.InitializeCulture()
        Dim pageHead As HtmlHead
        Dim titleDiv As HtmlGenericControl
        Dim pageForm As HtmlForm
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        pageHead = Me.__BuildControl__control2()
        __parser.AddParsedSubObject(pageHead)
        ' Literal cut from the string resource at offset 30029 with length 458, written between
        ' the head and the title div.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30029, 458, True))
        titleDiv = Me.__BuildControldivPatientTitle()
        __parser.AddParsedSubObject(titleDiv)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        pageForm = Me.__BuildControlform1()
        __parser.AddParsedSubObject(pageForm)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return -1995665795
    End Function

    <DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
