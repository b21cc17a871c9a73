Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Dns
Imports Cylaza.Sysatro.CAS.Domain

Partial Class IP_SearchPettyCash
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared helper; this page uses it to register client scripts, parse the entered date and
    ''' write exceptions to the log.
    ''' </summary>
    Private _genFun As New GenFunction

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Only on the first request: the date box is set to today, so a search run before the date
        ' is changed or cleared is limited to today's entries.
        If Not IsPostBack Then
            _genFun.RunScript(Me, "dateload();", True)
            txtdate.Value = Date.Today.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End If
    End Sub
    Private Sub RunScript(ByVal Script As String)
        ' The key combines the current second with a Rnd value, so a second block registered
        ' within the same second gets a different key and is not dropped as a duplicate.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    Protected Sub btnPatientSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPatientSearch.Click
        SearchPettyCash()

    End Sub
    ''' <summary>
    ''' Builds a WHERE-clause fragment for IPPettyCashBLL.SearchPettyCash. It always starts with the
    ''' session HoCode condition, or an empty code if none is set, and then ANDs each filter that
    ''' was filled in.
    ''' </summary>
    Private Sub SearchPettyCash()
        Dim fromdate As Date
        Dim spt As New IPPettyCashBLL
        Dim tempstrf As String = ""
        Dim results As New DataTable
        tempstrf = " IPPETTYCASH.ITC_MHCODE ='" & IIf((Session("HoCode") <> Nothing), Session("HoCode"), "") & "'"
        If txtpettycash.Value.Trim <> "" Then
            ' Doubling quotes keeps the text inside the literal, so AB'1 becomes '%AB''1%' and
            ' matches numbers containing it.
            tempstrf = tempstrf + " and IPPETTYCASH.PC_NO like '%" + txtpettycash.Value.Trim.Replace("'", "''") + "%'"
        End If

        If txtdate.Value.Trim <> "" Then
            ' An unparsable date stops the search before any query is run, leaving the grid as it
            ' was.
            If _genFun.ConvertToDate(txtdate.Value, fromdate, "dd/MM/yyyy") = False Then
                RunScript("ShowError('Warning','Invalid date')")
                txtdate.Focus()
                Exit Sub
            End If
            ' The date is rewritten in invariant dd/MM/yyyy form and compared with the truncated
            ' column, so any time on that day matches.
            tempstrf = tempstrf + " and trunc(IPPETTYCASH.PCd_date) =to_date('" + fromdate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "','dd/MM/yyyy')"
        End If

        ' A value of 0 adds no type filter, 1 selects 'R', and any other value selects 'P'.
        If DdlType.SelectedValue <> 0 Then
            If DdlType.SelectedValue = 1 Then
                tempstrf = tempstrf + " and IPPETTYCASH.PCc_type ='R'"
            Else
                tempstrf = tempstrf + " and IPPETTYCASH.PCc_type ='P'"
            End If
        End If

        results = spt.SearchPettyCash(tempstrf)
        If results.Rows.Count > 0 Then
            grdPatients.DataSource = results
            grdPatients.DataBind()
        Else
            grdPatients.DataSource = Nothing
            grdPatients.DataBind()
            RunScript("ShowError('Warning','Petty Cash Not Found ')")
            txtpettycash.Focus()
        End If
        ' The dateload script is registered again after every completed search.
        RunScript("dateload();")
    End Sub

    Protected Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        Try
            txtdate.Value = ""
            txtpettycash.Value = ""
            DdlType.SelectedValue = 0
            grdPatients.DataSource = Nothing
            grdPatients.DataBind()
            txtdate.Value = Date.Today.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            RunScript("dateload();")
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message & " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Changing the page re-runs the whole query with the new index, using whatever filter values
    ''' the controls hold at that moment.
    ''' </summary>
    Protected Sub grdPatients_PageIndexChanging(ByVal sender As Object, ByVal e As GridViewPageEventArgs) Handles grdPatients.PageIndexChanging

        grdPatients.PageIndex = e.NewPageIndex

        SearchPettyCash()

    End Sub


    Protected Sub grdPatients_RowDataBound(ByVal sender As Object, ByVal e As GridViewRowEventArgs) Handles grdPatients.RowDataBound
        If e.Row.RowType = DataControlRowType.Header Then
            ' Moves the header row into a thead section instead of the table body.
            e.Row.TableSection = TableRowSection.TableHeader
        End If
    End Sub
End Class
