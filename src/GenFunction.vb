Imports System.Globalization
Imports System.Web
Imports System.Web.UI

''' <summary>Helpers shared by the pages.</summary>
Public Class GenFunction

    ''' <summary>Parses value exactly in format; False when it is no such date.</summary>
    Public Function ConvertToDate(ByVal value As String, ByRef result As DateTime, ByVal format As String) As Boolean
        Return DateTime.TryParseExact(value, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
    End Function

    ''' <summary>Registers a client script on the page, inside $(document).ready when addScriptTag is set.</summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
        If addScriptTag Then
            script = "$(document).ready(function() {   " & script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), script, True)
    End Sub

    ''' <summary>Sends a postback that arrives on an expired (new) session back to the page afresh.</summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Request.HttpMethod = "POST" AndAlso context.Session.IsNewSession Then
            context.Response.Redirect(context.Request.RawUrl)
        End If
    End Sub
End Class
