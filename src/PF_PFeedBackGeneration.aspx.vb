Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Text
Imports System.Data

Partial Class PF_PFeedBackGeneration
    Inherits System.Web.UI.Page
    Private _pfBll As New PatientFeedBackBLL
    Private _empBLL As New EmployeeBL
    Private _hkBLL As New HouseKeepingBLL
    Private _dt As New DataTable


    'Handles Page Load Event
    ''' <summary>
    ''' Handles Page Load Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page's ScriptManager is fetched so the PDF image button can be registered for a full
        ' postback, not an asynchronous partial one; its click writes a file on the server and
        ' then registers a client script.
        Dim sm As ScriptManager = ScriptManager.GetCurrent(Page)
        sm.RegisterPostBackControl(imgbtn_pdf)
        imgbtn_pdf.Visible = True
        Dim objGen As New GenFunction
        objGen.CheckSession()
        ' Both dates start as Nothing, which for DateTime is DateTime.MinValue, and only receive a
        ' parsed value through ConvertToDate below.
        Dim FromDate As DateTime = Nothing
        Dim ToDate As DateTime = Nothing

        ' Query-string values are copied into hidden fields only on the first request, so later
        ' postbacks keep the values the client holds.
        If Not IsPostBack Then
            objGen.CheckSession()
            hdnMode.Value = ""
            Dim screens As String = Request.QueryString("page")
            hiddenVal.Value = screens
            Dim Status As String = Request.QueryString("status")
            hidStatus.Value = Status
            Dim category As String = Request.QueryString("category")
            hidCategory.Value = category
            Dim company As String = Request.QueryString("company")
            ' In VB a missing query parameter (Nothing) compares equal to "", so hidcompany and
            ' hidtpa keep their markup defaults unless a non-empty value is passed.
            If company <> "" Then
                hidcompany.Value = company
            End If
            Dim tpa As String = Request.QueryString("tpacode")
            If tpa <> "" Then
                hidtpa.Value = tpa
            End If

            ' Any non-empty category, including ones not matched below, parses fromdate and todate
            ' as dd/MM/yyyy and copies them to the hidden fields and the visible date boxes.
            If category <> "" Then
                If objGen.ConvertToDate(Request.QueryString("fromdate"), FromDate, "dd/MM/yyyy") = False Then

                    ' Execution continues after the warning, so the hidden field and text box
                    ' still receive whatever FromDate holds after the failed conversion.
                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finFDate As String = Format(FromDate, "dd/MM/yyyy")

                hidFromDate.Value = finFDate
                txtFDate.Value = finFDate
                If objGen.ConvertToDate(Request.QueryString("todate"), ToDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finTDate As String = Format(ToDate, "dd/MM/yyyy")

                hidToDate.Value = finTDate
                txtTDate.Value = finTDate
            End If
            ' Each listed category runs the same client call. hidden_title, whose value later
            ' heads the PDF, is made visible only for Procedure. Any other category registers no
            ' loadDetails call here.
            If category = "Procedure" Then
                hidden_title.Visible = True
                RunScript("loadDetails('DashBoard')", True)
            ElseIf category = "Surgery" Then
                RunScript("loadDetails('DashBoard')", True)
            ElseIf category = "Preapproval" Then
                RunScript("loadDetails('DashBoard')", True)
            ElseIf category = "Files" Then
                RunScript("loadDetails('DashBoard')", True)
            ElseIf category = "NotAttended" Then
                RunScript("loadDetails('DashBoard')", True)
            ElseIf category = "RA" Then
                RunScript("loadDetails('DashBoard')", True)
            ElseIf category = "RF" Then
                RunScript("loadDetails('DashBoard')", True)
            End If
            ' hdnScreen names the request screen and hdnType reduces the status to P or S. Status
            ' strings must match exactly, and a status not listed leaves hdnType unchanged. The
            ' lists differ per category: for Procedure, InterQueryRep gives P and ExterQueryAsk
            ' gives S, which is the reverse of Surgery and Preapproval. The submitted status is
            ' spelled ExtQuerySubmitted, ExterQuerySub and ExterQuerySubmitted for the three
            ' categories.
            If category = "Surgery" Then
                hdnScreen.Value = "PSRequest"
                If Status = "pending" Then
                    hdnType.Value = "P"
                ElseIf Status = "approved" Then
                    hdnType.Value = "S"
                ElseIf Status = "sent" Then
                    hdnType.Value = "S"
                ElseIf Status = "InterQueryAsk" Then
                    hdnType.Value = "P"
                ElseIf Status = "InterQueryRep" Then
                    hdnType.Value = "S"
                ElseIf Status = "ExterQueryAsk" Then
                    hdnType.Value = "P"
                ElseIf Status = "ExterQueryRep" Then
                    hdnType.Value = "S"
                ElseIf Status = "ExtQuerySubmitted" Then
                    hdnType.Value = "S"
                End If
            ElseIf category = "Procedure" Then
                hdnScreen.Value = "PRequest"
                If Status = "pending" Then
                    hdnType.Value = "P"
                ElseIf Status = "completed" Then
                    hdnType.Value = "S"
                ElseIf Status = "sent" Then
                    hdnType.Value = "S"
                ElseIf Status = "InterQueryAsk" Then
                    hdnType.Value = "P"
                ElseIf Status = "InterQueryRep" Then
                    hdnType.Value = "P"
                ElseIf Status = "ExterQueryAsk" Then
                    hdnType.Value = "S"
                ElseIf Status = "ExterQueryRep" Then
                    hdnType.Value = "S"
                ElseIf Status = "ExterQuerySub" Then
                    hdnType.Value = "S"
                End If
            ElseIf category = "Preapproval" Then
                hdnScreen.Value = "PARequest"
                If Status = "pending" Then
                    hdnType.Value = "P"
                ElseIf Status = "approved" Then
                    hdnType.Value = "S"
                ElseIf Status = "sent" Then
                    hdnType.Value = "S"
                ElseIf Status = "InterQueryAsk" Then
                    hdnType.Value = "P"
                ElseIf Status = "InterQueryRep" Then
                    hdnType.Value = "S"
                ElseIf Status = "ExterQueryAsk" Then
                    hdnType.Value = "P"
                ElseIf Status = "ExterQueryRep" Then
                    hdnType.Value = "S"
                ElseIf Status = "ExterQuerySubmitted" Then
                    hdnType.Value = "S"
                End If
            End If
            ' The four reimbursement statuses each run the same steps. They parse both dates into
            ' the hidden fields only, leaving the visible date boxes untouched. They force
            ' hiddenVal to DashBoard, overriding the page query value stored earlier, and then
            ' register loadDetails. These branches are checked whatever the category, so a request
            ' carrying both a category and one of these statuses registers loadDetails twice.
            If Status = "Reimbursement" Then
                If objGen.ConvertToDate(Request.QueryString("fromdate"), FromDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finFDate As String = Format(FromDate, "dd/MM/yyyy")

                hidFromDate.Value = finFDate
                If objGen.ConvertToDate(Request.QueryString("todate"), ToDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finTDate As String = Format(ToDate, "dd/MM/yyyy")

                hidToDate.Value = finTDate
                hiddenVal.Value = "DashBoard"
                RunScript("loadDetails('DashBoard')", True)
            End If
            If Status = "Reimbursementcheck" Then
                If objGen.ConvertToDate(Request.QueryString("fromdate"), FromDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finFDate As String = Format(FromDate, "dd/MM/yyyy")

                hidFromDate.Value = finFDate
                If objGen.ConvertToDate(Request.QueryString("todate"), ToDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finTDate As String = Format(ToDate, "dd/MM/yyyy")

                hidToDate.Value = finTDate
                hiddenVal.Value = "DashBoard"
                RunScript("loadDetails('DashBoard')", True)
            End If
            If Status = "ReimbursementAcknowledge" Then
                If objGen.ConvertToDate(Request.QueryString("fromdate"), FromDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finFDate As String = Format(FromDate, "dd/MM/yyyy")

                hidFromDate.Value = finFDate
                If objGen.ConvertToDate(Request.QueryString("todate"), ToDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finTDate As String = Format(ToDate, "dd/MM/yyyy")

                hidToDate.Value = finTDate
                hiddenVal.Value = "DashBoard"
                RunScript("loadDetails('DashBoard')", True)
            End If
            If Status = "Reimbursementreturn" Then
                If objGen.ConvertToDate(Request.QueryString("fromdate"), FromDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finFDate As String = Format(FromDate, "dd/MM/yyyy")

                hidFromDate.Value = finFDate
                If objGen.ConvertToDate(Request.QueryString("todate"), ToDate, "dd/MM/yyyy") = False Then

                    RunScript("ShowError('Warning','Invalid  Date');", False)
                End If
                Dim finTDate As String = Format(ToDate, "dd/MM/yyyy")

                hidToDate.Value = finTDate
                hiddenVal.Value = "DashBoard"
                RunScript("loadDetails('DashBoard')", True)
            End If
        End If

        ' CheckSession runs on every request, postbacks included, both before and after the
        ' first-load setup.
        objGen.CheckSession()
    End Sub
    ''' <summary>
    ''' With addScriptTag true, the script is wrapped in a jQuery document-ready callback so it runs
    ''' only after the DOM is built. Without it, the script is emitted as is. The final argument to
    ''' RegisterClientScriptBlock adds the script tags either way.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key combines the current time to the second with a random number from Rnd.
        ' ScriptManager skips a block whose type and key were already registered, so this lets
        ' several calls in one request, such as the two error warnings, each emit their script.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub


    'handled Load Patient report
    ''' <summary>
    ''' handled Load Patient report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub imgbtn_pdf_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imgbtn_pdf.Click
        ' A bold title block taken from hidden_title and a spacer block are built as HTML ahead of
        ' the report body.
        Dim sb As New StringBuilder
        sb.AppendLine("<div style='width:100%;font-size:16px;'>")
        sb.AppendLine("<b>" & hidden_title.Value & "</b>")
        sb.AppendLine("<br/>")
        sb.AppendLine("</div>")

        sb.AppendLine("<br/>")
        sb.AppendLine("<div style='width:100%;font-size:16px;'>")
        sb.AppendLine("<br/>")
        sb.AppendLine("</div>")
        ' hidden_value carries report HTML posted back from the client. It is appended after the
        ' header, and the combined markup becomes the content written to the file.
        ltl_value.Text = sb.ToString & hidden_value.Value
        ''ADDED FOR PDF SESSION
        Dim sessionId As String = Session.SessionID
        Dim reportFile As String
        ' No separator is added between the folder path and the session ID. The resulting file
        ' name therefore runs the folder name, the session ID and "Approved.txt" together, and it
        ' is unique per session.
        Dim pathIP As String = Server.MapPath("~") & "/Insurance/ReportFolder"
        reportFile = pathIP + sessionId + "Approved.txt"
        ' A report left from an earlier click in the same session is deleted before the new one is
        ' created.
        If System.IO.File.Exists(reportFile) Then
            FileSystem.Kill(reportFile)
        End If
        ' The stream is closed right after the single write, so the file is complete before the
        ' preview script is registered.
        Dim aFile As System.IO.StreamWriter = System.IO.File.CreateText(reportFile)
        aFile.WriteLine(ltl_value.Text)
        aFile.Close()
        ' The preview URL carries the same session ID that named the report file, which links the
        ' preview request to this session's file.
        Dim url As String = "PrintPreview.aspx?SessionId=" + sessionId
        Dim objGen As New GenFunction
        objGen.RunScript(Me, "PrintPreview('" + url + "');", True)
    End Sub

End Class
