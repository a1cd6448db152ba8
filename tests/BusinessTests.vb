''' <summary>
''' Runs the business classes straight against the seeded database, outside any web request. The
''' tests rely on seeded recommendations at fixed distances from today: Paracetamol two days back,
''' Cetirizine within the last month and Omeprazole around two months back. Columns are read with
''' other casing than the SQL aliases, which DataRow lookup accepts. SaveAddsThenChangesTheSameRow
''' inserts a row and then edits it, so the data other tests read changes; its count check proves
''' the edit adds no row. The date test shows that ConvertToDate rejects an impossible day and any
''' other layout.
''' </summary>
Public Class BusinessTests
    Private ReadOnly _store As PharmacyStoreBLL = New PharmacyStoreBLL

    Private Function Medicines(ByVal dtFrom As DateTime, ByVal dtTo As DateTime, ByVal strDoCode As String, ByVal strItemCode As String) As List(Of String)
        Return _store.GetDoctorCommentMedicine(dtFrom, dtTo, strDoCode, strItemCode).AsEnumerable().Select(Function(r) CStr(r("Medicine"))).ToList()
    End Function

    <Fact>
    Public Sub ListKeepsToItsBounds()
        Dim lastMonth As List(Of String) = Medicines(Date.Now.AddMonths(-1), Date.Now, "", "")
        Assert.Contains("Cetirizine 10mg Tab", lastMonth)
        Assert.DoesNotContain("Omeprazole 20mg Cap", lastMonth)
        ' Both ends count whole days.
        Assert.Equal({"Paracetamol 500mg Tab"}, Medicines(Date.Today.AddDays(-2), Date.Today.AddDays(-2), "", ""))
        Assert.Equal({"Omeprazole 20mg Cap"}, Medicines(Nothing, Date.Today.AddMonths(-2), "", ""))

        Dim byDoctor As DataTable = _store.GetDoctorCommentMedicine(Nothing, Nothing, "D2", "")
        Assert.All(byDoctor.AsEnumerable(), Sub(r) Assert.Equal("D2", r("DO_CODE")))
        Assert.Contains("Omeprazole 20mg Cap", byDoctor.AsEnumerable().Select(Function(r) CStr(r("Medicine"))))

        Dim slno As String = CStr(byDoctor.Select("Medicine = 'Omeprazole 20mg Cap'")(0)("DOD_SLNO"))
        Assert.Equal({"Omeprazole 20mg Cap"}, Medicines(Nothing, Nothing, "", slno))
    End Sub

    <Fact>
    Public Sub SaveAddsThenChangesTheSameRow()
        Dim dto As DoctorRecommendDto = New DoctorRecommendDto With {.ReComMedicineName = "Test Added Med", .ReComGenericName = "Generic",
            .ReComDoctorCode = "D2", .ReComQty = "2", .ReComStatus = "N", .US_CODE = "U2", .DDC_MHCODE = "H1", .DocSlno = ""}
        Assert.True(_store.SaveDoctorRecommandMedicine(dto, "S"))
        Dim added As DataRow = _store.GetDoctorCommentMedicine(Date.Today, Date.Today, "D2", "").Select("Medicine = 'Test Added Med'").Single()
        Assert.Equal("No", added("Status"))
        Assert.Equal("Ravi Viewer", added("USERNAME"))

        dto.DocSlno = CStr(added("DOD_SLNO"))
        dto.ReComMedicineName = "Test Changed Med"
        dto.ReComStatus = "Y"
        Dim count As Integer = Medicines(Nothing, Nothing, "", "").Count
        Assert.True(_store.SaveDoctorRecommandMedicine(dto, "E"))
        Dim changed As DataRow = _store.GetDoctorCommentMedicine(Nothing, Nothing, "", dto.DocSlno).Rows(0)
        Assert.Equal("Test Changed Med", changed("Medicine"))
        Assert.Equal("Yes", changed("Status"))
        Assert.Equal(count, Medicines(Nothing, Nothing, "", "").Count)

        dto.DocSlno = "999999"
        Assert.False(_store.SaveDoctorRecommandMedicine(dto, "E"))
    End Sub

    <Fact>
    Public Sub DoctorFilterStaysWithinTheHospital()
        Dim dt As DataTable = New DoctorBLL().GetDatatable(" DOC_NAME like '%AN%'  AND A.doc_status='Y'", "H1", "", "")
        Assert.Equal({"DR ANIL MENON"}, dt.AsEnumerable().Select(Function(r) CStr(r("DocName"))))
    End Sub

    <Fact>
    Public Sub RightsAreTheUsersOwn()
        Dim menu As MenuBLL = New MenuBLL
        Assert.Single(menu.GetUserMenuData("H1", "U1", "Asha Pharmacist", "PS", "S", "").Select("CMENU_UNIQUEID='ALLOW_ADD_DO0CTORRECOMMEDMEDICINE'"))
        Assert.Empty(menu.GetUserMenuData("H1", "U2", "Ravi Viewer", "PS", "S", "").Rows)
    End Sub

    <Fact>
    Public Sub DateMustFitTheFormat()
        Dim dt As DateTime
        Assert.True(New GenFunction().ConvertToDate("15/12/2026", dt, "dd/MM/yyyy"))
        Assert.Equal(New DateTime(2026, 12, 15), dt)
        Assert.False(New GenFunction().ConvertToDate("31/02/2026", dt, "dd/MM/yyyy"))
        Assert.False(New GenFunction().ConvertToDate("2026-12-15", dt, "dd/MM/yyyy"))
    End Sub
End Class
