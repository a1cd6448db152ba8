''' <summary>
''' Drives the site that run.sh serves through Browser, signing in fresh as U1, who holds the add
''' right, or U2, who does not. Each test then posts back as a browser would and checks the returned
''' HTML. Within a test the order of steps matters, because every Post rebuilds its form from the
''' previous response's Html. The checks cover the redirect to Login without a session, the default
''' last-month list, date and doctor search, the LoadAjax doctor suggestions with session expiry,
''' and the edit and add flows. The edit and add flows change Cetirizine's quantity and status and
''' add Ibuprofen in the database.
''' </summary>
Public Class SiteTests
    <Fact>
    Public Sub OpeningShowsTheLastMonthAndAddOnlyWithTheRight()
        Dim unsigned As Browser = New Browser
        unsigned.Open("recommentmedicines.aspx")
        Assert.EndsWith("/Login.aspx", unsigned.Address.AbsolutePath)

        Dim page As Browser = Browser.SignedIn("U1")
        Assert.Contains("Paracetamol 500mg Tab", page.Html)
        Assert.Contains("<td>15.50</td>", page.Html)
        Assert.DoesNotContain("Omeprazole", page.Html)
        Assert.Contains("id=""BackButton""", page.Html)
        Assert.DoesNotContain("id=""BackButton""", Browser.SignedIn("U2").Html)
    End Sub

    <Fact>
    Public Sub SearchNarrowsByDatesAndDoctor()
        Dim page As Browser = Browser.SignedIn("U1")
        page.Post("SearchBtn", "txtFrmDate", Date.Today.AddDays(-15).ToString("dd/MM/yyyy"))
        Assert.Contains("Amoxicillin 250mg Cap", page.Html)
        Assert.DoesNotContain("Cetirizine 10mg Tab", page.Html)

        page.Post("SearchBtn", "txtDocname", "Dr Beena Thomas", "hiddocname", "Dr Beena Thomas", "hiddoCode", "D2")
        Assert.Contains("Amoxicillin 250mg Cap", page.Html)
        Assert.DoesNotContain("Paracetamol 500mg Tab", page.Html)

        page.Post("SearchBtn", "txtFrmDate", "31/02/2026")
        Assert.Contains("ShowError('Warning','Invalid From Date !');", page.Html)
    End Sub

    <Fact>
    Public Sub LoadAjaxListsActiveDoctorsOfTheHospital()
        Dim page As Browser = Browser.SignedIn("U1")
        Dim list As String = page.LoadAjax("an")
        Assert.Contains("InsertDoctor('Dr Anil Menon','D1','txtDocname')", list)
        Assert.Contains("Dr <span style='color:red'>An</span>il Menon", list)
        Assert.DoesNotContain("Anand", list)
        Assert.Contains("No Data Found", page.LoadAjax("zzz"))
        Assert.Contains("Session Expired", New Browser().LoadAjax("an"))
    End Sub

    <Fact>
    Public Sub EditFillsTheFormAndSaveChangesTheRow()
        Dim page As Browser = Browser.SignedIn("U1")
        page.Post(page.EditTarget("Cetirizine 10mg Tab"))
        Assert.Equal("Cetirizine 10mg Tab", page.Value("txtMedicine"))
        Assert.Equal("Ravi Viewer", page.Value("txtUser"))
        Assert.Equal("D1", page.Value("hdnViewDoCode"))
        Assert.DoesNotContain("checked", Regex.Match(page.Html, "<input id=""chkStatus""[^>]*>").Value)

        page.Post("btSave", "txtQty", "7", "chkStatus", "on")
        Assert.Contains("Data Updated Successfully.", page.Html)
        Assert.Matches("Cetirizine 10mg Tab</td>\s*<td>Cetirizine</td>\s*<td>7.00</td>\s*<td>Yes</td>", page.Html)

        page.Post(page.EditTarget("Cetirizine 10mg Tab"))
        page.Post("btSave", "txtMedicine", "")
        Assert.Contains("Please enter medicine.", page.Html)
    End Sub

    <Fact>
    Public Sub AddSavesANewRowAndViewListAndCancelGoBack()
        Dim page As Browser = Browser.SignedIn("U1")
        page.Post("BackButton")
        Assert.Contains("Add Doctor Recommend Medicine", page.Html)
        page.Post("btSave", "txtMedicine", "Ibuprofen 400mg Tab", "txtViewDoctor", "Dr Anil Menon",
                  "hdnViewDocName", "Dr Anil Menon", "hdnViewDoCode", "D1", "txtQty", "3")
        Assert.Contains("Data Saved.", page.Html)

        page.Post("viewList")
        Assert.Contains("View Doctor Recommend Medicine", page.Html)
        Assert.Contains("Ibuprofen 400mg Tab", page.Html)

        page.Post(page.EditTarget("Ibuprofen 400mg Tab"))
        Assert.Equal("Ibuprofen 400mg Tab", page.Value("txtMedicine"))
        page.Post("btnCancel")
        Assert.Equal("", page.Value("txtMedicine"))
    End Sub
End Class
