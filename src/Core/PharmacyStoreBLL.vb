Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Reads hospital settings and reads and writes the doctor_recommend table through Db, binding
    ''' every value as a parameter.
    ''' </summary>
    Public Class PharmacyStoreBLL
        ' HON_DECIMAL of the signed-in user's hospital; before sign-in, of the first hospital.
        Public Function GetInventorySettingsForHospital() As DataTable
            ' The null-conditionals give Nothing outside a request or session; CStr keeps it
            ' Nothing, and the next line turns it into an empty string.
            Dim strHoCode As String = CStr(HttpContext.Current?.Session?("HoCode"))
            ' The boolean sort key is false for the matching hospital and false sorts first, so
            ' that row wins; with no match, the lowest mh_code is taken.
            Return Db.Query("SELECT hon_decimal FROM hospital ORDER BY mh_code <> @ho, mh_code LIMIT 1", "@ho", If(strHoCode, ""))
        End Function

        ' A date that is Nothing and an empty code set no bound; the to date counts whole.
        Public Function GetDoctorCommentMedicine(ByVal dtFrom As DateTime, ByVal dtTo As DateTime, ByVal strDoCode As String, ByVal strItemCode As String) As DataTable
            ' Inner joins drop recommendations whose user, hospital or doctor has no row; a status
            ' other than 'Y', NULL included, shows as 'No'.
            Dim strSql As String = "SELECT r.dod_slno, to_char(r.dod_addeddt, 'DD/MM/YYYY HH24:MI') AS dod_addeddt, u.username, h.outletname," &
                " r.medicine, r.generic, d.doc_name, r.do_code, r.qty, CASE r.status WHEN 'Y' THEN 'Yes' ELSE 'No' END AS status" &
                " FROM doctor_recommend r JOIN users u ON u.us_code = r.us_code JOIN hospital h ON h.mh_code = r.mh_code" &
                " JOIN doctor d ON d.do_code = r.do_code WHERE r.dod_addeddt >= @from AND r.dod_addeddt < @to"
            ' The @docode and @slno values are bound below in every case but are read only when
            ' these clauses are added.
            If strDoCode <> "" Then strSql &= " AND r.do_code = @docode"
            If strItemCode <> "" Then strSql &= " AND r.dod_slno = @slno"
            ' A Nothing dtFrom is DateTime.MinValue, so there is no lower bound; a dtTo at any
            ' time of day D gives @to midnight of D+1. A non-numeric item code makes CInt throw
            ' before any query runs.
            Return Db.Query(strSql & " ORDER BY r.dod_addeddt DESC, r.dod_slno DESC",
                            "@from", dtFrom, "@to", If(dtTo = Nothing, DateTime.MaxValue, dtTo.Date.AddDays(1)),
                            "@docode", strDoCode, "@slno", If(strItemCode = "", 0, CInt(strItemCode)))
        End Function

        ' Mode S adds the recommendation, mode E changes the one of dto.DocSlno.
        Public Function SaveDoctorRecommandMedicine(ByVal dto As DoctorRecommendDto, ByVal strMode As String) As Boolean
            ' One argument array serves both statements: INSERT ignores @slno, UPDATE ignores
            ' @uscode and @mhcode. An empty quantity binds NULL; a non-numeric quantity or serial
            ' number throws here, before any SQL.
            Dim args() As Object = {"@medicine", dto.ReComMedicineName, "@generic", dto.ReComGenericName, "@docode", dto.ReComDoctorCode,
                                    "@qty", If(dto.ReComQty = "", Nothing, CDec(dto.ReComQty)), "@status", dto.ReComStatus,
                                    "@uscode", dto.US_CODE, "@mhcode", dto.DDC_MHCODE, "@slno", If(dto.DocSlno = "", 0, CInt(dto.DocSlno))}
            Select Case strMode
                Case "S"
                    ' The timestamp comes from the database's now(), not from the caller.
                    Return Db.Execute("INSERT INTO doctor_recommend (dod_addeddt, us_code, mh_code, do_code, medicine, generic, qty, status)" &
                                      " VALUES (now(), @uscode, @mhcode, @docode, @medicine, @generic, @qty, @status)", args) = 1
                Case "E"
                    ' The user, hospital and added time stay as inserted; a serial number with no
                    ' row updates 0 rows and so returns False.
                    Return Db.Execute("UPDATE doctor_recommend SET do_code = @docode, medicine = @medicine, generic = @generic," &
                                      " qty = @qty, status = @status WHERE dod_slno = @slno", args) = 1
            End Select
            ' Any mode other than S or E returns False without touching the database.
            Return False
        End Function
    End Class

    Public Class DoctorBLL
        ' Doctors of hospital hoCode that match strFilter, given SQL on the doctor table A. The page passes the last two empty.
        Public Function GetDatatable(ByVal strFilter As String, ByVal hoCode As String, ByVal strArg3 As String, ByVal strArg4 As String) As DataTable
            ' strFilter is spliced in as SQL text after the AND, so it must be a non-empty
            ' condition that refers to the doctor table through alias A.
            Return Db.Query("SELECT A.doc_name AS DocName, A.do_code AS DoCode FROM doctor A WHERE A.mh_code = @ho AND " &
                            strFilter & " ORDER BY A.doc_name", "@ho", hoCode)
        End Function
    End Class

    Public Class MenuBLL
        ' The rights (CMENU_UNIQUEID) that the user holds in the module at hospital hoCode.
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal strModule As String,
                                        ByVal menuType As String, ByVal strArg6 As String) As DataTable
            ' Rights are limited through the joined user's mh_code, so a user code at another
            ' hospital yields no rows.
            Return Db.Query("SELECT r.cmenu_uniqueid FROM user_rights r JOIN users u ON u.us_code = r.us_code" &
                            " WHERE u.mh_code = @ho AND r.us_code = @uscode AND r.module = @module",
                            "@ho", hoCode, "@uscode", userCode, "@module", strModule)
        End Function
    End Class
End Namespace
