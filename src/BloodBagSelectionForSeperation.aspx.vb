' Shows two views of blood separation data for the centre held in the session's HoCode: a repeater
' of bled donors' bags and a paged grid of component-wise processing records, both loaded through
' BloodBankBLL. Button and grid events switch between a left panel and the grid panel. They rebind
' the data and push jQuery snippets to the browser through RunScript, which is the only way this
' class changes classes, visibility and active tabs on the client. RTNgridData turns the seven
' search boxes into grid filters and is shared by search and paging. A shared web method reports
' as JSON whether a donor's blood group and Rh factor are updated.
Imports Cylaza.Sysatro.CAS
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization

Partial Class BloodBank_BloodBagSelectionForSeperation
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The repeater is bound here only on the first request; on postbacks its Items.Count reflects
    ''' whatever the last binding left restored, so the StatusChangingDiv visibility follows that.
    ''' Both branches hide btnRegistration; only StatusChangingDiv differs.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Me.Page.IsPostBack) Then
            InitializeRPTcontainerApproved()
        End If
        If rptBloodBagStock.Items.Count > 0 Then
            RunScript(" $('#btnRegistration').css('visibility', 'hidden');", True)
            RunScript(" $('#StatusChangingDiv').css('visibility', 'visible');", True)
        Else
            RunScript(" $('#btnRegistration').css('visibility', 'hidden');", True)
            RunScript(" $('#StatusChangingDiv').css('visibility', 'hidden');", True)
        End If

        RunScript("loadTabs();", True)
        ' The page instance is stored under this session key on every load, replacing the one from
        ' the previous request.
        Session("MEForWebMethod") = Me
    End Sub


    ''' <summary>
    ''' Calls GetBleededDonorsDetails with False, nine empty filters and the trimmed HoCode. A
    ''' nonempty result gets a running serial number, so three rows read 1, 2, 3, and the client
    ''' table script runs. An empty result binds Nothing so the repeater shows no rows. Errors are
    ''' only logged, leaving the repeater as it was.
    ''' </summary>
    Public Sub InitializeRPTcontainerApproved()
        Try
            Dim lobjBloodBankBLL As BloodBankBLL = New BloodBankBLL
            Dim dtblBloodBagStock As DataTable
            'pass true if need only records waiting for star
            'pass empty in param if dont need to apply any conditions.
            dtblBloodBagStock = lobjBloodBankBLL.GetBleededDonorsDetails(False, "", "", "", "", "", "", "", "", "", Trim(Session("HoCode")))
            If dtblBloodBagStock.Rows.Count > 0 Then
                Dim slno As Integer
                ' SetOrdinal(0) makes the new serial column the first column of the table.
                dtblBloodBagStock.Columns.Add("SLNO").SetOrdinal(0)
                For slno = 0 To dtblBloodBagStock.Rows.Count - 1
                    dtblBloodBagStock.Rows(slno).Item("SLNO") = slno + 1
                Next
                rptBloodBagStock.DataSource = dtblBloodBagStock
                rptBloodBagStock.DataBind()
                RunScript("SetDatatable();", True)
            Else
                rptBloodBagStock.DataSource = Nothing
                rptBloodBagStock.DataBind()
            End If
        Catch ex As Exception
            Dim objEx As New GenFunction
            objEx.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the left panel, reveals DIV2 by dropping its 'disply' class and swaps the two buttons,
    ''' then reloads both data views.
    ''' </summary>
    Protected Sub btnSelectBag_ServerClick(sender As Object, e As EventArgs) Handles btnSelectBag.ServerClick
        Dim objGenFun As New GenFunction
        Try
            PRLeftDiv.Visible = False
            RunScript("$('#DIV2').removeClass('disply');", True)
            btnAddNew.Visible = True
            btnSelectBag.Visible = False
            InitializeContents()
        Catch ex As Exception
            objGenFun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of btnSelectBag: shows the left panel, hides DIV2 and swaps the buttons back before
    ''' reloading.
    ''' </summary>
    Protected Sub btnAddNew_ServerClick(sender As Object, e As EventArgs) Handles btnAddNew.ServerClick
        Try
            PRLeftDiv.Visible = True
            RunScript("$('#DIV2').addClass('disply');", True)
            btnAddNew.Visible = False
            btnSelectBag.Visible = True
            InitializeContents()
        Catch ex As Exception
            Dim objEx As New GenFunction
            objEx.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the repeater first, then fills the grid with every filter empty, so all records for
    ''' the HoCode are listed.
    ''' </summary>
    Public Sub InitializeContents()
        Try

            InitializeRPTcontainerApproved()
            Dim lobjBloodBankBLL As BloodBankBLL = New BloodBankBLL
            ' hidHeight sets the page size only when its value is above 1; Val turns a blank or
            ' non-numeric value into 0, so the grid keeps its configured size then. A value of
            ' "15" gives 15 rows per page.
            If Val(hidHeight.Value) > 1 Then
                grdCampDetails.PageSize = Val(hidHeight.Value)
            End If
            grdCampDetails.DataSource = lobjBloodBankBLL.GetComponentWiseDetails("", "", "", "", "", "", "", Trim(Session("HoCode")))
            grdCampDetails.DataBind()

            ' Rows.Count is the number of rows on the current page, so zero here means nothing
            ' came back. This warning is registered without the document-ready wrapper.
            If (grdCampDetails.Rows.Count <= 0) Then
                grdCampDetails.DataSource = Nothing
                grdCampDetails.DataBind()
                RunScript("ShowError('Warning','No data exists ');", False)
            End If



            ' The tabtoshow query value picks the active tab; any other value, or none, leaves the
            ' tab classes untouched.
            If Request("tabtoshow") = "second" Then
                RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
                RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)
            ElseIf Request("tabtoshow") = "first" Then
                RunScript("$('#LiTwo').removeClass('active');$('#LiOne').addClass('active');", True)
                RunScript("$('#tab_grid_contents').removeClass('tab_contents_active');$('#tab_5_contents').addClass('tab_contents_active');", True)
            End If

        Catch ex As Exception
            Dim objEx As New GenFunction
            objEx.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' With addScriptTag set, the snippet is wrapped in $(document).ready; the final True tells
    ''' ScriptManager to add the script tags itself. The key joins the time to the second with a Rnd
    ''' value, so several blocks registered in one request get distinct keys and are not dropped as
    ''' duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag) Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' Refetches through RTNgridData, so paging keeps the current search box filters, then forces
    ''' the grid tab active. A Nothing result binds an empty grid.
    ''' </summary>
    Protected Sub grdCampDetails_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles grdCampDetails.PageIndexChanging
        Try
            grdCampDetails.PageIndex = e.NewPageIndex
            PRLeftDiv.Visible = False
            RunScript("$('#DIV2').removeClass('disply')", True)
            If Val(hidHeight.Value) > 1 Then
                grdCampDetails.PageSize = Val(hidHeight.Value)
            End If
            grdCampDetails.DataSource = RTNgridData()
            grdCampDetails.DataBind()
            RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
            RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)

        Catch ex As Exception
            Dim objEx As New GenFunction
            objEx.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    Protected Sub grdCampDetails_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles grdCampDetails.RowCommand
        Try
            ' Val gives 0 for a non-numeric argument, so only a positive numeric process code opens
            ' the edit page.
            If e.CommandName = "EditItem" AndAlso Val(e.CommandArgument) > 0 Then
                Dim row As GridViewRow = DirectCast(DirectCast(e.CommandSource, Control).NamingContainer, GridViewRow)
                Dim ComponentBagNo As String
                Dim BloodBagNo As String
                ComponentBagNo = row.Cells(5).Text.Trim()
                ' Cell 5, the component bag number, must contain a hyphen, and the part after the
                ' first one (up to any second) is used as the bag number, so "CB-123" gives "123".
                ' Without a hyphen the index throws, the error is logged and no edit script is sent.
                BloodBagNo = ComponentBagNo.Split("-")(1)
                ' Val(e.CommandArgument) is written in numeric form, so "42" becomes 42. The texts
                ' of cells 2 and 4 and the derived bag number go in as quoted string arguments.
                RunScript("LoadEditTargetPage('" & Val(e.CommandArgument) & "', '" & row.Cells(2).Text.Trim() & "', '" & row.Cells(4).Text.Trim() & "','" & BloodBagNo & "')", True)
                RunScript("$('#DIV2').removeClass('disply')", True)
                RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
                RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)
            End If
        Catch ex As Exception
            Dim objEx As New GenFunction
            objEx.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Has no Try block of its own; RTNgridData catches its errors and returns Nothing, which binds
    ''' an empty grid and triggers the warning.
    ''' </summary>
    Protected Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        PRLeftDiv.Visible = False
        RunScript("$('#DIV2').removeClass('disply')", True)
        If Val(hidHeight.Value) > 1 Then
            grdCampDetails.PageSize = Val(hidHeight.Value)
        End If
        grdCampDetails.DataSource = RTNgridData()
        grdCampDetails.DataBind()
        If (grdCampDetails.Rows.Count <= 0) Then
            RunScript("ShowError('Warning','No data exists ');", False)
        End If
        RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
        RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)

    End Sub

    ''' <summary>
    ''' Each search box is read only when it has text, otherwise its filter stays an empty string.
    ''' The filters and the trimmed HoCode go to GetComponentWiseDetails. Callers get Nothing both
    ''' for zero rows and after a logged exception, never an empty table.
    ''' </summary>
    Function RTNgridData() As DataTable
        Try
            Dim SProcessCode As String = ""
            Dim SBleedCode As String = ""
            Dim SBloodGroup As String = ""
            Dim SWholeBloodBagNo As String = ""
            Dim SComponent As String = ""
            Dim SComponentBloodBag As String = ""
            Dim SProcessedBy As String = ""

            Dim dtblGetData As DataTable
            If (txtProcessCodeSearch.Value.Length > 0) Then
                SProcessCode = txtProcessCodeSearch.Value
            End If
            If (txtBleedCodeSearch.Value.Length > 0) Then
                SBleedCode = txtBleedCodeSearch.Value
            End If
            If (txtBloodGroupSearch.Value.Length > 0) Then
                SBloodGroup = txtBloodGroupSearch.Value
            End If

            If (txtWholeBloodBagNoSearch.Value.Length > 0) Then
                SWholeBloodBagNo = txtWholeBloodBagNoSearch.Value
            End If
            If (txtComponentSearch.Value.Length > 0) Then
                SComponent = txtComponentSearch.Value
            End If
            If (txtComponentBloodBagNoSearch.Value.Length > 0) Then
                SComponentBloodBag = txtComponentBloodBagNoSearch.Value
            End If
            If (txtProcessedBySearch.Value.Length > 0) Then
                SProcessedBy = txtProcessedBySearch.Value
            End If


            Dim lobjBloodBankBLL As BloodBankBLL = New BloodBankBLL
            dtblGetData = lobjBloodBankBLL.GetComponentWiseDetails(SProcessCode, SBleedCode, SBloodGroup, SWholeBloodBagNo, SComponent, SComponentBloodBag, SProcessedBy, Trim(Session("HoCode")))
            If (dtblGetData.Rows.Count > 0) Then
                Return dtblGetData
            End If
            Return Nothing
        Catch ex As Exception
            Dim objEx As New GenFunction
            objEx.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Clears all seven search boxes, so the reload through InitializeContents lists every record.
    ''' The grid-tab scripts are registered after that reload, so they run after any tab scripts it
    ''' registered and the grid tab ends up active.
    ''' </summary>
    Protected Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        txtProcessCodeSearch.Value = ""
        txtBleedCodeSearch.Value = ""
        txtBloodGroupSearch.Value = ""
        txtWholeBloodBagNoSearch.Value = ""
        txtComponentSearch.Value = ""
        txtComponentBloodBagNoSearch.Value = ""
        txtProcessedBySearch.Value = ""
        PRLeftDiv.Visible = False
        RunScript("$('#DIV2').removeClass('disply')", True)
        RunScript("$('#PRTitleDiv').addClass('disply');", True)
        btnAddNew.Visible = True
        InitializeContents()
        RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
        RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)
        btnSearch.Focus()
    End Sub

    ''' <summary>
    ''' Shared, so it runs without the page instance. It returns a JSON object with two Boolean
    ''' keys, for example {"BloodGroup":true,"Rhfactor":false}. Any exception from the BLL calls is
    ''' not caught here.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function CheckBloodGroup(ByVal DonorID As String) As String
        Dim lobjBloodBankBLL As BloodBankBLL = New BloodBankBLL
        Dim BloodGroupRh As New Dictionary(Of String, Boolean)
        BloodGroupRh.Add("BloodGroup", lobjBloodBankBLL.CheckIfBloodGroupUpdated(DonorID))
        BloodGroupRh.Add("Rhfactor", lobjBloodBankBLL.CheckIfRhUpdated(DonorID))

        Dim js As New JavaScriptSerializer()
        Dim output As String = js.Serialize(BloodGroupRh)

        Return output
    End Function

End Class
