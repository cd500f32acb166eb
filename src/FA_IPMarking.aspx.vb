' Lists the mapping rows that FAInterfaceBLL.GetIPMapping returns for the session's HoCode in a
' paged grid, and lets the user enter account codes for them and save. There are three views:
' pending, marked and all. The three header buttons choose the view, and their Value fields also
' carry the row count for each view. The hidden field hdnAttrId records which view is active, so
' that paging, search and clear can refill the same view on a later postback. Saving sends the
' filled rows to SaveIPMapping, then reloads the counts and shows the marked view. A shared web
' method returns the HTML autocomplete list of accounts for the account text boxes.
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data
Imports System.Web.Services


Public Class FA_IPMarking
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Created with each page instance, so every request gets a fresh helper and business object;
    ''' only control values and Session carry state between requests.
    ''' </summary>
    Dim _genFun As New GenFunction
    Dim _FAInterfaceBLL As New FAInterfaceBLL

    ''' <summary>
    ''' Reads btnTotal, btnMarkPending and btnMarked on every request, postbacks included, because
    ''' the counts that FillMarkedStatus wrote into them come back with the form.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try


            _genFun.CheckSession()

            ' On the first load the counts must be filled before the visibility check below reads
            ' them; the grid starts on the all view.
            If Not IsPostBack Then
                FillMarkedStatus()
                _genFun.RunScript(Me, "SetVisibility('N');", True)
                FillRepeater(False, "ALL")
            End If
            ' Chooses the client layout from the counts. A total that is empty or zero gives 'N'.
            ' Pending 0 with marked 5 gives 'T'. Pending 2 with marked 5 gives 'A'. Any exception
            ' here, such as from CDbl, is only logged.
            If btnTotal.Value = "" Or btnTotal.Value = "0" Then
                _genFun.RunScript(Me, "SetVisibility('N');", True)
            Else
                'when total gt 0, all are marked down
                If CDbl(btnMarkPending.Value) = 0 AndAlso CDbl(btnMarked.Value) > 0 Then
                    _genFun.RunScript(Me, "SetVisibility('T');", True)
                Else
                    _genFun.RunScript(Me, "SetVisibility('A');", True)
                End If
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: Page_Load:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Each view button resets to page 0, because the new result set may have fewer pages than the
    ''' current index. It stores its own id in hdnAttrId for later paging and clears the search box.
    ''' </summary>
    Protected Sub btnMarkPending_ServerClick(sender As Object, e As EventArgs) Handles btnMarkPending.ServerClick
        Try
            grdMarking.PageIndex = 0
            FillRepeater(True)
            _genFun.RunScript(Me, "SetActiveButtonClass('btnMarkPending');", True)
            hdnAttrId.Value = "btnMarkPending"
            txtSearch.Value = Nothing
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: btnMarkPending_ServerClick:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    Protected Sub btnMarked_ServerClick(sender As Object, e As EventArgs) Handles btnMarked.ServerClick
        Try
            grdMarking.PageIndex = 0
            FillRepeater(False)
            _genFun.RunScript(Me, "SetActiveButtonClass('btnMarked');", True)
            hdnAttrId.Value = "btnMarked"
            txtSearch.Value = Nothing
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: btnMarked_ServerClick:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    Protected Sub btnTotal_ServerClick(sender As Object, e As EventArgs) Handles btnTotal.ServerClick
        Try
            grdMarking.PageIndex = 0
            FillRepeater(False, "ALL")
            _genFun.RunScript(Me, "SetActiveButtonClass('btnTotal');", True)
            hdnAttrId.Value = "btnTotal"
            txtSearch.Value = Nothing
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: btnTotal_ServerClick:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one FAAccountMapDto for each grid row where both hdnAccCode and txtAccount are
    ''' non-blank; rows missing either are left out of the request. GridView.Rows holds only the
    ''' rows of the page being shown, so only that page is saved.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.ServerClick
        Dim _listRequest As New List(Of FAAccountMapDto)
        Dim rData As Object
        Dim _FAAccountMapDto As FAAccountMapDto
        Dim i As Integer
        Try

            With grdMarking
                For i = 0 To grdMarking.Rows.Count - 1
                    _FAAccountMapDto = New FAAccountMapDto
                    If Not CType(.Rows(i).FindControl("hdnAccCode"), HtmlInputHidden).Value.Trim = "" And Not CType(.Rows(i).FindControl("txtAccount"), HtmlInputText).Value.Trim = "" Then
                        _FAAccountMapDto.AccountCode1 = CType(.Rows(i).FindControl("hdnAccCode"), HtmlInputHidden).Value
                        _FAAccountMapDto.AccountCode2 = CType(.Rows(i).FindControl("hdndiscAccCode"), HtmlInputHidden).Value
                        _FAAccountMapDto.AccountCode3 = CType(.Rows(i).FindControl("hdnopAccCode"), HtmlInputHidden).Value
                        _FAAccountMapDto.AccountCode4 = CType(.Rows(i).FindControl("hdnopdiscAccCode"), HtmlInputHidden).Value
                        ' Every DTO takes the hospital code from Session rather than from the row.
                        _FAAccountMapDto.HospitalCode = Session("HoCode")
                        _FAAccountMapDto.MainCode = CType(.Rows(i).FindControl("hdnProcCatCode"), HtmlInputHidden).Value
                        _listRequest.Add(_FAAccountMapDto)
                    End If
                Next
            End With

            rData = _FAInterfaceBLL.SaveIPMapping(_listRequest)

            ' A message appears only when the result is a Boolean; any other return type leaves
            ' the page without feedback.
            If TypeOf rData Is Boolean Then

                If rData Then
                    _genFun.RunScript(Me, "ShowError('Info','Data Saved Successfully')", True)
                    ' After a successful save the counts are read again and the grid jumps to page
                    ' 0 of the marked view.
                    FillMarkedStatus()
                    grdMarking.PageIndex = 0
                    FillRepeater(False)
                    _genFun.RunScript(Me, "SetActiveButtonClass('btnMarked');", True)
                    hdnAttrId.Value = "btnMarked"
                Else
                    _genFun.RunScript(Me, "ShowError('Error','There is an Error')", True)
                End If

            End If


        Catch ex As Exception

            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl(), ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Paging reuses the active view from hdnAttrId and the current search text, so the filter
    ''' survives the page change.
    ''' </summary>
    Protected Sub grdMarking_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles grdMarking.PageIndexChanging
        Try
            grdMarking.PageIndex = e.NewPageIndex
            FillRepeaterByStatus(txtSearch.Value)
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: grdMarking_PageIndexChanging:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    Protected Sub btnView_ServerClick(sender As Object, e As EventArgs) Handles btnView.ServerClick
        Try
            FillRepeaterByStatus(txtSearch.Value)
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: btnView_ServerClick:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The search box is emptied first, so the refill below runs with no keyword.
    ''' </summary>
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick
        Try
            txtSearch.Value = Nothing
            grdMarking.PageIndex = 0
            FillRepeaterByStatus(txtSearch.Value)
        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("FA_IPMarking: btnClear_ServerClick:" & ex.Message, Nothing, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Called from client script with a key/value dictionary. Without a UserCode in Session it
    ''' returns a "Session Expired" list item. Only Type "Account" builds a list; any other Type
    ''' returns an empty string. A missing key throws and is caught, so the caller gets "Error
    ''' Happens".
    ''' </summary>
    <WebMethod()>
    Public Shared Function LoadAjax(paramData As Dictionary(Of String, String)) As String
        Dim _FAInterfaceBLL As New FAInterfaceBLL
        Dim _dtAutoComplete As New DataTable
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
        Try
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                sb.AppendLine("<Ul>")
                sb.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                sb.AppendLine("</Ul>")
                Return sb.ToString()
            End If

            Select Case paramData("Type")

                Case "Account"
                    _dtAutoComplete = _FAInterfaceBLL.GetAccountMaster(paramData("sFilter"))

                    If _dtAutoComplete.Rows.Count > 0 Then
                        sb.AppendLine("<Ul>")
                    End If

                    For Each row As DataRow In _dtAutoComplete.Rows
                        ' The description and control id go through JsArg and the whole href
                        ' through HtmlAttributeEncode: first escaped for the JavaScript string,
                        ' then for the HTML attribute. NACC_CODE is written as a bare, unquoted
                        ' argument.
                        Dim href As String = "javascript:SelectAccount('" & JsArg(row("CACC_DESC").ToString()) & "'," & row("NACC_CODE").ToString() & ",'" & JsArg(paramData("CtrlId")) & "');"
                        sb.AppendLine("<li><a href=""" & HttpUtility.HtmlAttributeEncode(href) & """>" & HighlightText(row("CACC_DESC").ToString(), paramData("sFilter")) & "</a></li>")
                    Next

                    If _dtAutoComplete.Rows.Count > 0 Then
                        sb.AppendLine("</Ul>")
                    Else
                        sb.AppendLine("<Ul>")
                        sb.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb.AppendLine("</Ul>")
                    End If

            End Select

            Return sb.ToString()

        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("Failed to LoadAjax :" & ex.Message, Nothing, "", "")
            Return "Error Happens"
        End Try
    End Function

    Private Shared Function JsArg(value As String) As String
        Return HttpUtility.JavaScriptStringEncode(value).Replace("%", "\u0025")
    End Function

    ''' <summary>
    ''' Wraps each case-insensitive, literal match of filter in a red span and HTML-encodes all text
    ''' before, between and after the matches. Example: "Cash Account" with "acc" gives "Cash ",
    ''' then a span holding "Acc", then "ount". An empty filter matches at every position, giving
    ''' empty spans but the same visible text.
    ''' </summary>
    Private Shared Function HighlightText(text As String, filter As String) As String
        Dim result As New System.Text.StringBuilder
        Dim pos As Integer = 0
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(text, System.Text.RegularExpressions.Regex.Escape(filter), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            result.Append(HttpUtility.HtmlEncode(text.Substring(pos, m.Index - pos)))
            result.Append("<span style='color:red'>").Append(HttpUtility.HtmlEncode(m.Value)).Append("</span>")
            pos = m.Index + m.Length
        Next
        result.Append(HttpUtility.HtmlEncode(text.Substring(pos)))
        Return result.ToString()
    End Function


    ''' <summary>
    ''' typ true asks for pending rows; typ false with all "ALL" asks for every row; typ false with
    ''' all empty asks for marked rows. strKeywd narrows the result. An empty result binds Nothing
    ''' so that old rows are cleared, and a warning is shown.
    ''' </summary>
    Sub FillRepeater(typ As Boolean, Optional all As String = "", Optional strKeywd As String = Nothing)
        Try
            Dim dt As New DataTable
            dt = _FAInterfaceBLL.GetIPMapping(Session("HoCode"), typ, "", "", all, strKeywd)

            If dt.Rows.Count > 0 And Not IsNothing(dt) Then
                grdMarking.DataSource = dt
                grdMarking.DataBind()
            Else
                grdMarking.DataSource = Nothing
                grdMarking.DataBind()
                _genFun.RunScript(Me, "ShowError('Warning','No data Found')", True)
                Exit Sub
            End If

        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl(), ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same three queries as the views, with no keyword, and stores only their row counts
    ''' in the button Values, where Page_Load reads them.
    ''' </summary>
    Sub FillMarkedStatus()
        Try
            Dim dtPending As New DataTable
            Dim dtMarked As New DataTable
            Dim dtTotal As New DataTable
            dtPending = _FAInterfaceBLL.GetIPMapping(Session("HoCode"), True, "", "", "", Nothing)
            ' With no pending rows a client script clicks btnTotal, which posts back and switches
            ' to the all view.
            If Not (dtPending.Rows.Count > 0 And Not IsNothing(dtPending)) Then _genFun.RunScript(Me, "$('#btnTotal').trigger('click')", True)
            btnMarkPending.Value = dtPending.Rows.Count

            dtMarked = _FAInterfaceBLL.GetIPMapping(Session("HoCode"), False, "", "", "", Nothing)
            btnMarked.Value = dtMarked.Rows.Count

            dtTotal = _FAInterfaceBLL.GetIPMapping(Session("HoCode"), False, "", "", "ALL", Nothing)
            btnTotal.Value = dtTotal.Rows.Count

        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl(), ex, "", "")

        End Try
    End Sub



    ''' <summary>
    ''' DBNull gives an empty string; any other value is formatted as dd/MM/yyyy by
    ''' GenFunction.GetDateString.
    ''' </summary>
    Protected Function DateNULLcheck(ByVal ObjDate As Object) As String

        If IsDBNull(ObjDate) Then
            Return ""
        Else
            Dim dateFun As New GenFunction
            Return dateFun.GetDateString(ObjDate, "dd/MM/yyyy")
        End If
    End Function


    ''' <summary>
    ''' Refills whichever view hdnAttrId names. When it holds none of the three ids, nothing is
    ''' rebound and no button is marked active.
    ''' </summary>
    Sub FillRepeaterByStatus(Optional strKeywd As String = Nothing)
        Try
            Select Case hdnAttrId.Value
                Case "btnMarkPending"
                    FillRepeater(True, , strKeywd)
                    _genFun.RunScript(Me, "SetActiveButtonClass('btnMarkPending');", True)
                    hdnAttrId.Value = "btnMarkPending"

                Case "btnMarked"
                    FillRepeater(False, , strKeywd)
                    _genFun.RunScript(Me, "SetActiveButtonClass('btnMarked');", True)
                    hdnAttrId.Value = "btnMarked"

                Case "btnTotal"
                    FillRepeater(False, "ALL", strKeywd)
                    _genFun.RunScript(Me, "SetActiveButtonClass('btnTotal');", True)
                    hdnAttrId.Value = "btnTotal"
            End Select

        Catch ex As Exception
            Dim _genFun As New GenFunction()
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl(), ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' DBNull gives an empty string. Otherwise a value longer than Len is cut to its first Len
    ''' characters, so "abcdefgh" with 5 gives "abcde", and a shorter value is returned whole.
    ''' </summary>
    Protected Function TrimString(obj As Object, ByVal Len As Integer) As String

        If IsDBNull(obj) Then Return ""

        If obj.ToString.Trim.Length > Len Then
            Return obj.ToString().Substring(0, Len)
        Else
            Return obj.ToString()
        End If

    End Function

End Class
