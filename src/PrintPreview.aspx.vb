Imports System.IO
Imports System.Web.UI

''' <summary>
''' ~/Insurance/PrintPreview.aspx?SessionId=…: writes out the report that the Approved Requests page's print
''' button saved for that session, and asks the browser to print it.
''' </summary>
Public Class PrintPreview
    Inherits Page

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        Dim report As String = Server.MapPath("~") & "/Insurance/ReportFolder" & Request.QueryString("SessionId") & "Approved.txt"
        If File.Exists(report) Then
            writer.Write("<html><head><title>Print Preview</title></head><body onload=""window.print();"">" & File.ReadAllText(report) & "</body></html>")
        Else
            writer.Write("No report is saved for this session.")
        End If
    End Sub
End Class
