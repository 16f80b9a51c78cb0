Imports Cylaza.Sysatro.CAS

''' <summary>The business layer's rules that no page job reaches.</summary>
Public Class BloodBankBLLTests
    ''' <summary>
    ''' Each test gets its own instance, so this constructor truncates the tables and inserts two
    ''' bags for each test. The bags are in hospitals H1 and H2, and each has one component. As a
    ''' result, a bag is still waiting only if a test adds it later.
    ''' </summary>
    Private ReadOnly BLL As New BloodBankBLL

    Public Sub New()
        TestData.Reset()
        TestData.AddBag("BL-1", "D1", "Asha Kumar", "WB-100", "H1")
        TestData.AddBag("BL-2", "D2", "Ravi Nair", "WB-101", "H2")
        TestData.AddComponent("1001", "BL-1", "Platelets", "CB-501")
        TestData.AddComponent("1002", "BL-2", "Plasma", "CB-502")
    End Sub

    Private Function StockCodes(ByVal onlyWaiting As Boolean, ByVal donorName As String, ByVal hoCode As String) As String()
        Return BLL.GetBleededDonorsDetails(onlyWaiting, "", "", "", donorName, "", "", "", "", "", hoCode).
            Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("BleedingRefernceCode"))).ToArray()
    End Function

    <Fact>
    Public Sub WaitingKeepsOnlyTheBagsNotYetSeparated()
        ' The third bag has no component, so it is the only one the waiting filter keeps. All bags
        ' share one bled date, so the list falls back to ordering by bleeding code.
        TestData.AddBag("BL-3", "D3", "Mini Joseph", "WB-102")

        Assert.Equal({"BL-3"}, StockCodes(True, "", ""))
        Assert.Equal({"BL-1", "BL-2", "BL-3"}, StockCodes(False, "", ""))
    End Sub

    <Fact>
    Public Sub HoCodeKeepsThatHospitalsRowsOnly()
        ' Components are filtered through their joined bleeding's ho_code, so hospital H1 keeps
        ' only the component of BL-1.
        Assert.Equal({"BL-2"}, StockCodes(False, "", "H2"))
        Dim components As DataTable = BLL.GetComponentWiseDetails("", "", "", "", "", "", "", "H1")
        Assert.Equal({"CB-501"}, components.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ComponentBagNo"))).ToArray())
    End Sub

    <Fact>
    Public Sub AFilterKeepsTheRowsThatContainItCaseAside()
        ' The search compares lowercase strings, so "NAIR" finds the second donor. The words in
        ' the wrong order match nothing, because the whole value must appear as one substring.
        Assert.Equal({"BL-2"}, StockCodes(False, "NAIR", ""))
        Assert.Empty(StockCodes(False, "Nair Ravi", ""))
    End Sub
End Class
