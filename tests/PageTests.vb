Imports System.IO

''' <summary>The page's jobs, run over HTTP against the started site on rows each test inserts.</summary>
Public Class PageTests
    ''' <summary>
    ''' The session keeps its cookies and the last HTML it received. Each PostBack therefore resends
    ''' the fields of the previous response, so a test must Open before it posts.
    ''' </summary>
    Private ReadOnly Site As New SiteSession

    Public Sub New()
        ' Each test starts from empty tables. Tests run one at a time, so no two tests share rows.
        TestData.Reset()
    End Sub

    <Fact>
    Public Sub OpenShowsTheNumberedStockListAndTheSearchBoxes()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        TestData.AddBag("BL-2", "D2", "Ravi Nair", "WB-101")
        Dim html As String = Site.Open()

        Assert.Contains("<table id=""tblBloodBagStock""", html)
        For Each box As String In {"ProcessCode", "BleedCode", "BloodGroup", "WholeBloodBagNo", "Component", "ComponentBloodBagNo", "ProcessedBy"}
            ' Every search box must render as a text input with a name attribute. PostBack only
            ' carries fields that have a name and a type of text or hidden.
            Assert.Matches("<input name=""txt" & box & "Search"" id=""txt" & box & "Search"" type=""text""", html)
        Next
        ' The first cell of each stock row holds the row's position, counting from 1. The rows
        ' come ordered by bled date and then code, so BL-1 is row 1 and BL-2 is row 2.
        Assert.Matches("SelectedDonorRowBL-1\|\|D1'[^>]*>\s*<td[^>]*>\s*1\s*<input", html)
        Assert.Matches("SelectedDonorRowBL-2\|\|D2'[^>]*>\s*<td[^>]*>\s*2\s*<input", html)
        Assert.Contains("Asha Kumar", html)
        Assert.Contains("WB-101", html)
        Assert.Contains("$('#StatusChangingDiv').css('visibility', 'visible');", html)
        Assert.Contains("SetDatatable();", html)
        Assert.Contains("loadTabs();", html)
    End Sub

    <Fact>
    Public Sub ViewComponentDetailsShowsTheGridInPlaceOfTheStockList()
        ' This uses a second session whose URL carries the tabtoshow query. It opens the page
        ' first, so the postback has a form to send.
        Dim tabs As New SiteSession("?tabtoshow=second")
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        TestData.AddComponent("1001", "BL-1", "Platelets", "CB-501")
        tabs.Open()
        Dim html As String = tabs.PostBack("btnSelectBag", "")

        Assert.DoesNotContain("id=""PRLeftDiv""", html)
        Assert.Contains("$('#DIV2').removeClass('disply');", html)
        Assert.Contains("id=""btnAddNew""", html)
        Assert.DoesNotContain("id=""btnSelectBag""", html)
        ' The grid cells follow the query's column order: process, serial, bleed code, whole bag,
        ' component, component bag, volume and expiry. The values come from AddComponent's fixed
        ' values.
        Assert.Contains("<td>1001</td><td>S1</td><td>BL-1</td><td>WB-100</td><td>Platelets</td><td>CB-501</td><td>50</td><td>01/01/2027</td>", html)
        Assert.Contains("$('#LiTwo').addClass('active');", html)
        Assert.DoesNotContain("No data exists", html)
    End Sub

    <Fact>
    Public Sub ViewComponentDetailsWarnsWhenThereAreNoComponents()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")

        Assert.Contains("ShowError('Warning','No data exists ');", ViewComponentDetails())
    End Sub

    <Fact>
    Public Sub AddNewShowsTheStockListAgain()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        TestData.AddComponent("1001", "BL-1", "Platelets", "CB-501")
        ViewComponentDetails()
        ' Add New is posted after the grid is shown, so the page switches back from the grid to
        ' the stock list.
        Dim html As String = Site.PostBack("btnAddNew", "")

        Assert.Contains("SelectedDonorRowBL-1||D1", html)
        Assert.Contains("$('#DIV2').addClass('disply');", html)
        Assert.Contains("id=""btnSelectBag""", html)
        Assert.DoesNotContain("id=""btnAddNew""", html)
        Assert.Contains("CB-501", html)
    End Sub

    <Fact>
    Public Sub SearchFiltersTheGridAndClearShowsItWhole()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        TestData.AddComponent("1001", "BL-1", "Platelets", "CB-501")
        TestData.AddComponent("1002", "BL-1", "Plasma", "CB-502")
        ViewComponentDetails()

        ' An empty event target plus a button name and value is what a browser sends for a submit
        ' button. "PLATE" finds "Platelets" because the search ignores case.
        Dim html As String = Site.PostBack("", "", "btnSearch", "Search", "txtComponentSearch", "PLATE")
        Assert.Contains("CB-501", html)
        Assert.DoesNotContain("CB-502", html)
        Assert.DoesNotContain("No data exists", html)

        ' Clear drops the filter and also empties the text box. Without this, the next postback
        ' would carry PLATE again.
        html = Site.PostBack("", "", "btnClose", "Clear")
        Assert.Contains("CB-501", html)
        Assert.Contains("CB-502", html)
        Assert.DoesNotContain("value=""PLATE""", html)

        ' The filter is applied again after the clear. A component name that no row contains
        ' brings back the empty-grid warning.
        Assert.Contains("ShowError('Warning','No data exists ');", Site.PostBack("", "", "btnSearch", "Search", "txtComponentSearch", "Cryo"))
    End Sub

    <Fact>
    Public Sub PagingKeepsTheSearch()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        ' This adds 20 components: the first 17 are processed by Tech A and the last 3 by Tech B.
        ' The processed-by filter keeps 17 rows.
        For i As Integer = 1 To 20
            TestData.AddComponent(CStr(1000 + i), "BL-1", "Plasma", "CB-" & (500 + i), If(i <= 17, "Tech A", "Tech B"))
        Next
        ViewComponentDetails()
        Site.PostBack("", "", "btnSearch", "Search", "txtProcessedBySearch", "Tech A")
        ' This posts a grid page change. The search text box is resent from the last HTML, so the
        ' filter still applies. Page 2 is expected to hold the 16th and 17th matches, CB-516 and
        ' CB-517.
        Dim html As String = Site.PostBack("grdCampDetails", "Page$2")

        Assert.Equal(2, Regex.Matches(html, "\$imgEdit""").Count)
        Assert.Contains("CB-516", html)
        Assert.Contains("CB-517", html)
        Assert.DoesNotContain("Tech B", html)
        Assert.Contains("$('#LiTwo').addClass('active');", html)
    End Sub

    <Fact>
    Public Sub EditOpensTheComponentsEditPage()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        TestData.AddComponent("1001", "BL-1", "Platelets", "CB-501")

        Dim html As String = ClickFirstEdit()
        ' The edit script gets the process code, the bleed code, the component and the part of the
        ' bag number after the hyphen: "CB-501" gives 501.
        Assert.Contains("LoadEditTargetPage('1001', 'BL-1', 'Platelets','501')", html)
        Assert.Contains("$('#DIV2').removeClass('disply')", html)
        ' Back closes the frame in the browser: a postback would render the page without the grid.
        Assert.Matches("on\('click', '#btnCloseImgUpload', function \(\) \{[^}]*\$\('#divPhotoCapture'\)\.hide\(\)[^}]*return false;", html)
    End Sub

    <Fact>
    Public Sub EditOfABagNumberWithoutHyphenLogsTheError()
        ' The path climbs from the test output folder to src/App_Data/ErrorLog.txt. The test reads
        ' this file as the site's error log.
        Dim log As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "App_Data", "ErrorLog.txt"))
        ' The file length is recorded before the click, or 0 if the file is missing. Only the text
        ' appended afterwards is checked.
        Dim before As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100")
        ' A bag number without a hyphen has no part to split off. So the edit must not emit the
        ' script and must log an entry naming the handler instead.
        TestData.AddComponent("1002", "BL-1", "Plasma", "CB502")

        Assert.DoesNotContain("LoadEditTargetPage('", ClickFirstEdit())
        Assert.True(New FileInfo(log).Length > before)
        Assert.Contains("Method : grdCampDetails_RowCommand", File.ReadAllText(log).Substring(CInt(before)))
    End Sub

    <Fact>
    Public Sub CheckBloodGroupTellsWhetherGroupAndRhAreRecorded()
        TestData.AddDonor("D1", "Asha Kumar", "A", "+")
        TestData.AddDonor("D2", "Ravi Nair", "O", Nothing)

        ' The page method returns its JSON as a string inside "d". Donor D2's Rh factor is NULL,
        ' which the check treats as empty, so it reads false.
        Assert.Equal("{""d"":""{\""BloodGroup\"":true,\""Rhfactor\"":true}""}", Site.CallPageMethod("CheckBloodGroup", "{""DonorID"":""D1""}"))
        Assert.Equal("{""d"":""{\""BloodGroup\"":true,\""Rhfactor\"":false}""}", Site.CallPageMethod("CheckBloodGroup", "{""DonorID"":""D2""}"))
    End Sub

    Private Function ViewComponentDetails() As String
        Site.Open()
        Return Site.PostBack("btnSelectBag", "")
    End Function

    Private Function ClickFirstEdit() As String
        ' This takes the name of the first edit image button. Image buttons post their click as
        ' name.x and name.y coordinates, not as an event target.
        Dim button As String = Regex.Match(ViewComponentDetails(), "name=""(grdCampDetails\$ctl\d+\$imgEdit)""").Groups(1).Value
        Return Site.PostBack("", "", button & ".x", "8", button & ".y", "8")
    End Function
End Class
