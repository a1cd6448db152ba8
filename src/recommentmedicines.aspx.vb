Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Data
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Collections.Generic
Imports System.Web.Services
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Math
Imports System.Globalization
Imports System.Web.HttpCookie

Partial Public Class RecommentMedicines
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper for date parsing, client script registration and logging. It is created once
    ''' per page instance and used by FillRepeater and btSave_ServerClick.
    ''' </summary>
    Dim _genFn As GenFunction
    ''' <summary>
    ''' Number of quantity decimals from the hospital inventory settings. It is reloaded on every
    ''' request in Page_Load, which runs before any postback event handler.
    ''' </summary>
    Public QtyDecimal As Integer
    Sub New()
        _genFn = New GenFunction()
    End Sub
    ''' <summary>
    ''' On each request this reads the decimal setting. On the first request only, it also seeds the
    ''' date range, fills the grid, locks the edit form and shows the Add button if the user has the
    ''' add right. Any exception is logged and swallowed, so a failure leaves the page partly
    ''' initialised rather than showing an error page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Dim _gn As GenFunction = New GenFunction()
            Dim dt As DataTable
            Dim _pharmacySettBAL As PharmacyStoreBLL

            _pharmacySettBAL = New PharmacyStoreBLL()
            dt = _pharmacySettBAL.GetInventorySettingsForHospital()
            ' Only the first settings row is read. An empty table throws here, and the Catch skips
            ' the rest of the load, including the first-request setup.
            QtyDecimal = CInt(dt.Rows(0)("HON_DECIMAL"))

            If Not IsPostBack Then


                ' The default range runs from one month back to today, for example 15/02/yyyy to
                ' 15/03/yyyy. It is written with the invariant culture so the text matches the
                ' dd/MM/yyyy format that FillRepeater parses.
                txtFrmDate.Value = Date.Now.AddMonths(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                txtToDate.Value = Date.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

                _gn.CheckSession()
                msg_head.InnerHtml = "View Doctor Recommend Medicine"

                viewList.Visible = False

                FillRepeater()
                ' FillRepeater already calls Clear with hdnEnable "N". The buttons are disabled
                ' again here because hdnEnable is only set to "N" after this point.
                btSave.Disabled = True
                btnCancel.Disabled = True

                hdnEnable.Value = "N"
                ' LoadAddRights returns "Y" or "N", so the add button is visible only for "Y".
                hdnAddRight.Value = LoadAddRights()

                If Not IsNothing(hdnAddRight.Value) Then
                    If hdnAddRight.Value = "Y" Then
                        BackButton.Visible = True
                    Else
                        BackButton.Visible = False
                    End If
                End If

            End If

            ' This is registered on every request, postbacks included. It uses the same type and
            ' key as the registration in FillRepeater.
            ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), "getscript", "setPageNation();pageHeight();", True)
            _gn.CheckSession()


        Catch ex As Exception
            Dim _genEx As GenFunction = New GenFunction
            _genEx.AddToLogFile("RecommendedDoctorMedicine Page_Load() :" & ex.Message, "", "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" for DBNull. The length test uses the trimmed text, but the cut uses the untrimmed
    ''' text: "  abcdef" with Len 5 has trimmed length 6, so it returns "  abc".
    ''' </summary>
    Protected Function TrimString(ByVal obj As Object, ByVal Len As Integer) As String
        If IsDBNull(obj) Then
            TrimString = ""
        ElseIf obj.ToString.Trim.Length > Len Then
            TrimString = obj.ToString.Substring(0, Len)
        Else
            TrimString = obj.ToString
        End If
    End Function

    ''' <summary>
    ''' Client-callable method that builds an HTML list of matching doctors for a suggestion box. It
    ''' expects the keys Type, sFilter, HoCode and CtrlId. It returns a "Session Expired" item when
    ''' no user code is in session, and "Initializing Error" if anything throws, including a missing
    ''' dictionary key.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function LoadAjax(ByVal paramData As Dictionary(Of String, String)) As String
        Dim dTable As DataTable = New DataTable
        Dim strtable As New StringBuilder

        strtable.Append("")

        Dim outHtml As String
        Dim sfilter As String = ""

        Try

            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                strtable.AppendLine("<Ul>")
                strtable.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                strtable.AppendLine("</Ul>")
                outHtml = strtable.ToString()
                Return outHtml
            Else
                Select Case paramData("Type")
                    Case "Doctor"
                        ' The filter is upper-cased and its single quotes doubled before it goes
                        ' into the LIKE clause. For example, o'neil becomes '%O''NEIL%'. Only
                        ' doctors with status Y are returned.
                        sfilter = " DOC_NAME like '%" + paramData("sFilter").ToUpper().Replace("'", "''") + "%' "
                        sfilter = sfilter & " AND A.doc_status='Y'"
                        dTable = New DoctorBLL().GetDatatable(sfilter, paramData("HoCode"), "", "")

                        If dTable.Rows.Count > 0 Then
                            strtable.AppendLine("<Ul style='white-space: nowrap;'>")
                            Dim cnt As Int32 = 0
                            For Each drow As DataRow In dTable.Rows
                                ' The check runs before appending while cnt counts from 0, so at
                                ' most 51 rows are listed.
                                If cnt > 50 Then
                                    Exit For
                                End If
                                ' Name, code and control id are encoded for the onclick call to
                                ' InsertDoctor. The visible text is the proper-cased name with the
                                ' typed filter highlighted.
                                strtable.AppendLine("<li><a href='javascript:void(0)' onclick=""javascript:InsertDoctor('" + ScriptArgument(StrConv(CStr(drow("DocName")), VbStrConv.ProperCase)) + "','" & ScriptArgument(Convert.ToString(drow("DoCode"))) & "','" & ScriptArgument(paramData("CtrlId")) & "');"">" & HighlightMatch(StrConv(CStr(drow("DocName")), VbStrConv.ProperCase), paramData("sFilter")) & " </a></li>")
                                cnt = cnt + 1
                            Next
                            strtable.AppendLine("</Ul>")
                        Else
                            strtable.AppendLine("<Ul>")
                            strtable.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                            strtable.AppendLine("</Ul>")
                        End If

                End Select
                ' Any Type other than "Doctor" matches no case and returns an empty string.
                outHtml = strtable.ToString()
                Return outHtml
            End If
        Catch ex As Exception
            Dim _gnErr As GenFunction = New GenFunction()
            _gnErr.AddToLogFile("Failed to LoadAjax :" & ex.Message, "", "", Nothing)
            outHtml = "Initializing Error"
        End Try
        Return outHtml
    End Function

    ''' <summary>
    ''' Encodes a value to sit inside a single-quoted JavaScript string that is itself inside an
    ''' HTML attribute. JavaScript escaping comes first so its escapes are then made attribute-safe.
    ''' Reversing the order would leave the JavaScript string to be broken by decoded attribute
    ''' entities.
    ''' </summary>
    Private Shared Function ScriptArgument(ByVal value As String) As String
        Return HttpUtility.HtmlAttributeEncode(HttpUtility.JavaScriptStringEncode(value))
    End Function

    ''' <summary>
    ''' Wraps every case-insensitive occurrence of the filter in a red span and HTML-encodes all
    ''' text. Regex.Escape makes the filter match literally. For "Ravi Kumar" and "ku", the output
    ''' is "Ravi ", then a span holding "Ku", then "mar". The variable last marks the end of the
    ''' previous match, so the text between matches and after the final match is copied once.
    ''' </summary>
    Private Shared Function HighlightMatch(ByVal text As String, ByVal filter As String) As String
        If String.IsNullOrEmpty(filter) Then
            Return HttpUtility.HtmlEncode(text)
        End If
        Dim sb As New StringBuilder
        Dim last As Integer = 0
        For Each m As Match In Regex.Matches(text, Regex.Escape(filter), RegexOptions.IgnoreCase)
            sb.Append(HttpUtility.HtmlEncode(text.Substring(last, m.Index - last)))
            sb.Append("<span style='color:red'>").Append(HttpUtility.HtmlEncode(m.Value)).Append("</span>")
            last = m.Index + m.Length
        Next
        sb.Append(HttpUtility.HtmlEncode(text.Substring(last)))
        Return sb.ToString()
    End Function

    Protected Sub SearchBtn_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchBtn.ServerClick
        FillRepeater()
    End Sub
    ''' <summary>
    ''' Validates the date and doctor filters, queries the recommendations and binds them to the
    ''' repeater. It also resets the form to locked view mode through hdnEnable "N" and Clear.
    ''' Validation failures show a warning and leave the grid as it was.
    ''' </summary>
    Sub FillRepeater()
        Try


            Dim PharmacyStoreBal As PharmacyStoreBLL
            Dim dt As New DataTable
            Dim strDoCode As String
            ' Assigning Nothing to a DateTime gives DateTime.MinValue, so a blank date box reaches
            ' the query as MinValue.
            Dim _fromDate As DateTime = Nothing
            Dim _toDate As DateTime = Nothing

            Dim strItemCode As String = ""
            hdnEnable.Value = "N"
            Clear()

            If txtFrmDate.Value.Trim.Length > 0 Then
                If _genFn.ConvertToDate(txtFrmDate.Value.Trim, _fromDate, "dd/MM/yyyy") = False Then
                    _genFn.RunScript(Me, "ShowError('Warning','Invalid From Date !');", True)
                    txtFrmDate.Focus()
                    Exit Sub
                End If
            End If

            If txtToDate.Value.Trim.Length > 0 Then
                If _genFn.ConvertToDate(txtToDate.Value.Trim, _toDate, "dd/MM/yyyy") = False Then
                    _genFn.RunScript(Me, "ShowError('Warning','Invalid To Date !');", True)
                    txtToDate.Focus()
                    Exit Sub
                End If
            End If

            ' Because blanks stay at MinValue, a blank From date always passes this check. A From
            ' date with a blank To date is rejected; for example, 01/02 against MinValue compares
            ' greater.
            If Date.Compare(_fromDate, _toDate) > 0 Then
                _genFn.RunScript(Me, "ShowError('Warning','From Date Cannot be Greater than To Date !');", True)
                txtFrmDate.Focus()
                Exit Sub
            End If


            strDoCode = ""
            ' Typed doctor text must equal hiddocname exactly, otherwise the search is refused. A
            ' blank name leaves strDoCode empty, so no doctor is filtered.
            If Len(Trim(txtDocname.Value)) > 0 And Not hiddocname.Value = txtDocname.Value Then
                _genFn.RunScript(Me, "ShowError('Warning','Please select a valid Doctor !');", True)
                Exit Sub

            ElseIf (Len(Trim(txtDocname.Value)) > 0) And Len(Trim(hiddoCode.Value)) Then
                strDoCode = hiddoCode.Value
            End If

            PharmacyStoreBal = New PharmacyStoreBLL

            ' strItemCode is always empty here. rptGRNWiseSearch_ItemCommand passes a record
            ' serial number in this same position to fetch a single row.
            dt = PharmacyStoreBal.GetDoctorCommentMedicine(_fromDate, _toDate, strDoCode, strItemCode)

            If dt.Rows.Count > 0 Then

                rptGRNWiseSearch.DataSource = dt
                rptGRNWiseSearch.DataBind()
                ' The bound table is kept in session under this key as written, and cleared when
                ' no rows come back.
                Session("RecommendMediicne") = dt
            Else

                rptGRNWiseSearch.DataSource = Nothing
                rptGRNWiseSearch.DataBind()
                Session("RecommendMediicne") = Nothing
            End If


            ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), "getscript", "setPageNation();", True)


        Catch ex As Exception
            Dim _genEx As GenFunction = New GenFunction()
            _genEx.AddToLogFile("RecommentMedicines FillRepeater() :" & ex.Message, "", "", Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' For EditItem, fetches one record by the serial number in CommandArgument and loads it into
    ''' the form in edit mode. hdnEnable is set to "Y" before Clear so Clear unlocks the inputs and
    ''' buttons. The mode and serial are set after Clear because Clear blanks hdnMode and
    ''' hdndocslno.
    ''' </summary>
    Protected Sub rptGRNWiseSearch_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptGRNWiseSearch.ItemCommand

        Dim dt As New DataTable
        Dim strDoCode As String
        Dim _fromDate As DateTime = Nothing
        Dim _toDate As DateTime = Nothing

        Dim strItemCode As String = ""
        strDoCode = ""
        Dim strStatus As String
        Select Case e.CommandName

            Case "EditItem"
                hdnEnable.Value = "Y"
                Clear()
                hdnMode.Value = "E"
                ' Emptying hdnAdd makes btSave and SaveDoctorRecommandMedicine treat the next save
                ' as an update.
                hdnAdd.Value = ""

                txtMedicine.Disabled = False
                txtGeneric.Disabled = False
                txtViewDoctor.Disabled = False
                txtQty.Disabled = False
                chkStatus.Enabled = True

                strItemCode = e.CommandArgument.ToString()
                hdndocslno.Value = strItemCode
                ' The dates stay at MinValue and the doctor code stays empty, so only the serial
                ' number narrows the lookup. Only row 0 is read.
                dt = New PharmacyStoreBLL().GetDoctorCommentMedicine(_fromDate, _toDate, strDoCode, strItemCode)
                If dt.Rows.Count > 0 Then

                    If Not IsDBNull(dt.Rows(0)("DOD_ADDEDDT")) Then
                        txtAddDate.Value = CStr(dt.Rows(0)("DOD_ADDEDDT"))

                    End If
                    If Not IsDBNull(dt.Rows(0)("USERNAME")) Then
                        txtUser.Value = CStr(dt.Rows(0)("USERNAME"))
                    End If
                    If Not IsDBNull(dt.Rows(0)("OUTLETNAME")) Then
                        txtOutlet.Value = CStr(dt.Rows(0)("OUTLETNAME"))
                    End If

                    If Not IsDBNull(dt.Rows(0)("Medicine")) Then
                        txtMedicine.Value = CStr(dt.Rows(0)("Medicine"))
                    End If

                    If Not IsDBNull(dt.Rows(0)("Generic")) Then
                        txtGeneric.Value = CStr(dt.Rows(0)("Generic"))
                    End If

                    If Not IsDBNull(dt.Rows(0)("DOC_NAME")) Then
                        txtViewDoctor.Value = CStr(dt.Rows(0)("DOC_NAME"))
                        hdnViewDocName.Value = CStr(dt.Rows(0)("DOC_NAME"))
                    End If

                    If Not IsDBNull(dt.Rows(0)("DO_CODE")) Then
                        hdnViewDoCode.Value = CStr(dt.Rows(0)("DO_CODE"))
                    End If

                    If Not IsDBNull(dt.Rows(0)("Qty")) Then
                        txtQty.Value = CStr(dt.Rows(0)("Qty"))
                    End If

                    If Not IsDBNull(dt.Rows(0)("Status")) Then
                        strStatus = dt.Rows(0)("Status").ToString()
                        ' Only the exact text "Yes" checks the box. Any other value leaves it
                        ' unchecked.
                        If strStatus = "Yes" Then
                            chkStatus.Checked = True
                        Else
                            chkStatus.Checked = False
                        End If

                    End If
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Blanks every form field plus hdnMode and hdndocslno. It then locks or unlocks the inputs and
    ''' buttons according to hdnEnable: "N" locks, "Y" unlocks, and an empty value leaves their
    ''' state unchanged. Callers set hdnEnable before calling.
    ''' </summary>
    Public Sub Clear()

        txtMedicine.Value = ""
        txtGeneric.Value = ""
        txtViewDoctor.Value = ""
        txtQty.Value = ""
        chkStatus.Checked = False
        txtAddDate.Value = ""
        txtOutlet.Value = ""
        txtUser.Value = ""
        hdnMode.Value = ""
        hdndocslno.Value = ""

        If hdnEnable.Value <> "" Then

            If hdnEnable.Value = "N" Then
                txtMedicine.Disabled = True
                txtGeneric.Disabled = True
                txtViewDoctor.Disabled = True
                txtQty.Disabled = True
                chkStatus.Enabled = False
                btSave.Disabled = True
                btnCancel.Disabled = True
            End If
            If hdnEnable.Value = "Y" Then
                txtMedicine.Disabled = False
                txtGeneric.Disabled = False
                txtViewDoctor.Disabled = False
                txtQty.Disabled = False
                chkStatus.Enabled = True

                btSave.Disabled = False
                btnCancel.Disabled = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns "Y" only when the user's menu rows for the session hospital and user include the
    ''' add-right unique id, matched exactly as written. No rows, no match or any exception gives
    ''' "N".
    ''' </summary>
    Private Function LoadAddRights() As String
        Dim _menuBLL As MenuBLL
        Dim _menuDt As DataTable

        Dim _selectedRow() As DataRow
        _menuBLL = New MenuBLL
        _menuDt = New DataTable

        Try
            _menuDt = _menuBLL.GetUserMenuData(CStr(Session("HoCode")), CStr(Session("UserCode")), CStr(Session("UserName")), "PS", "S", "")
            If _menuDt.Rows.Count > 0 Then
                _selectedRow = _menuDt.Select("CMENU_UNIQUEID='ALLOW_ADD_DO0CTORRECOMMEDMEDICINE'")
                If _selectedRow.Length > 0 Then
                    Return "Y"
                Else
                    Return "N"
                End If
            Else
                Return "N"
            End If
        Catch ex As Exception

            Dim _gnErr As GenFunction = New GenFunction()
            _gnErr.AddToLogFile("CheckDosPrintRights: " + ex.Message, "", "", Nothing)
            Return "N"
        End Try
    End Function

    ''' <summary>
    ''' Cancel only blanks the form. Whether the inputs stay enabled depends on the current
    ''' hdnEnable value.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.ServerClick

        Clear()
    End Sub

    Private Sub RunScript(ByVal Script As String)
        ' The key combines the current time with a random number, so scripts registered in one
        ' request get distinct keys instead of sharing a fixed one.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' Requires a chosen doctor, with both name and code, and a medicine name before saving. On
    ''' success it clears the form, shows an add or update message based on hdnAdd, and reloads the
    ''' grid. That reload also locks the form through FillRepeater. Exceptions are logged only.
    ''' </summary>
    Protected Sub btSave_ServerClick(sender As Object, e As EventArgs) Handles btSave.ServerClick


        Try
            If txtViewDoctor.Value = "" Or hdnViewDoCode.Value = "" Then
                _genFn.RunScript(Me, "ShowError('Warning','Please select a doctor.');", False)
                btSave.Focus()
                Exit Sub
            ElseIf txtMedicine.Value = "" Then
                _genFn.RunScript(Me, "ShowError('Warning','Please enter medicine.');", False)
                txtViewDoctor.Focus()
                Exit Sub
            Else
                ' Clear runs before the message and FillRepeater, and leaves hdnAdd untouched, so
                ' the add/update choice below still sees the mode that was in effect.
                If SaveDoctorRecommandMedicine() = True Then
                    Clear()
                    If hdnAdd.Value = "Y" Then
                        RunScript("ShowError('Info','Data Saved.')")
                    Else
                        RunScript("ShowError('Info','Data Updated Successfully.')")
                    End If

                    FillRepeater()
                Else
                    RunScript("ShowError('Info','Data can not be saved.')")
                End If

            End If

        Catch ex As Exception
            _genFn.AddToLogFile("RecommentMedicine ; Method Name : " + System.Reflection.MethodBase.GetCurrentMethod().Name + ", Exception Name: " + ex.Message & " Exception Source : " & ex.Source, "", "", Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the form into a DoctorRecommendDto and passes it with a mode to the business layer,
    ''' returning its result. Mode is "S" when hdnAdd is "Y", "E" when a serial number is loaded,
    ''' and otherwise whatever hdnMode already holds. Any exception, such as a missing session
    ''' value, returns False.
    ''' </summary>
    Private Function SaveDoctorRecommandMedicine() As Boolean
        Dim RecommendDocDtls As DoctorRecommendDto = New DoctorRecommendDto
        ' This local variable hides the page field of the same name for the rest of this method.
        Dim _genFn As GenFunction = New GenFunction()
        Dim strStatus As String = ""
        Dim pharmacyBAL As PharmacyStoreBLL = New PharmacyStoreBLL()
        Try

            If chkStatus.Checked Then
                strStatus = "Y"
            Else
                strStatus = "N"
            End If

            RecommendDocDtls.ReComGenericName = txtGeneric.Value
            RecommendDocDtls.ReComMedicineName = txtMedicine.Value

            RecommendDocDtls.ReComDoctorCode = hdnViewDoCode.Value
            ' Quantity is passed as the raw text from the box. No numeric check is done here.
            RecommendDocDtls.ReComQty = txtQty.Value
            RecommendDocDtls.ReComStatus = strStatus


            RecommendDocDtls.US_CODE = Session("UserCode").ToString()
            RecommendDocDtls.DDC_MHCODE = Session("HoCode").ToString().Trim()
            ' The serial number is empty for a new record and set only by
            ' rptGRNWiseSearch_ItemCommand.
            RecommendDocDtls.DocSlno = hdndocslno.Value

            If hdnAdd.Value = "Y" Then
                hdnMode.Value = "S"
            ElseIf Not hdndocslno.Value = "" Then
                hdnMode.Value = "E"
            End If


            Return pharmacyBAL.SaveDoctorRecommandMedicine(RecommendDocDtls, hdnMode.Value)
        Catch ex As Exception
            _genFn.AddToLogFile("RecommentMedicines ;Method Name : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " ,Exception Name: " + ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source, "", "", Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Switches the page into add mode by hiding the list and search panels and showing the
    ''' return-to-list button. hdnAdd is set to "Y" so saves insert. hdnEnable is set to "Y" before
    ''' Clear so the inputs unlock. Status is checked after Clear because Clear unchecks it.
    ''' </summary>
    Protected Sub BackButton_ServerClick(sender As Object, e As EventArgs) Handles BackButton.ServerClick
        hdnAdd.Value = "Y"
        DivGRN.Visible = False
        divsearch.Visible = False
        viewList.Visible = True
        BackButton.Visible = False
        divViewonly.Visible = False
        msg_head.InnerHtml = "Add Doctor Recommend Medicine"
        btnPrint.Visible = False

        hdnEnable.Value = "Y"
        Clear()
        btnCancel.Visible = True
        chkStatus.Checked = True

    End Sub

    ''' <summary>
    ''' Returns to the list view and clears hdnMode. hdnEnable is set to "N" before Clear so the
    ''' form ends up locked.
    ''' </summary>
    Protected Sub viewList_ServerClick(sender As Object, e As EventArgs) Handles viewList.ServerClick

        msg_head.InnerHtml = "View Doctor Recommend Medicine"
        DivGRN.Visible = True
        divsearch.Visible = True
        viewList.Visible = False
        divViewonly.Visible = True
        BackButton.Visible = True
        btnCancel.Visible = False
        hdnMode.Value = ""
        btnPrint.Visible = True
        hdnEnable.Value = "N"
        Clear()
    End Sub
End Class
