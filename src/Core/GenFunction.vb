Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Helpers the pages share: client script registration, date text, the error log and the
    ''' session check.
    ''' </summary>
    Public Class GenFunction
        ''' <summary>
        ''' Registers the script as the page's own RunScript does. ScriptManager joins the blocks
        ''' into one script element, so each ends with a line break.
        ''' </summary>
        Public Sub RunScript(ByVal oPage As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then
                Script = "$(document).ready(function() {" & "   " & Script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(oPage, oPage.GetType(), _
                Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script & vbCrLf, True)
        End Sub

        Public Function GetDateString(ByVal oValue As Object, ByVal sFormat As String) As String
            If IsNothing(oValue) OrElse IsDBNull(oValue) Then Return ""
            Return CDate(oValue).ToString(sFormat, CultureInfo.InvariantCulture)
        End Function

        Public Sub AddToLogFile(ByVal sMessage As String, ByVal ex As Exception)
            Dim sPath As String = ConfigurationManager.AppSettings("LogFile")
            If String.IsNullOrEmpty(sPath) Then Exit Sub
            File.AppendAllText(sPath, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage & vbCrLf & ex.ToString() & vbCrLf)
        End Sub

        ''' <summary>Sends a request that has no signed-in user to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim oContext As HttpContext = HttpContext.Current
            If oContext.Session("UserCode") Is Nothing Then
                oContext.Response.Redirect(ConfigurationManager.AppSettings("LoginUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(oContext.Request.RawUrl))
            End If
        End Sub
    End Class
End Namespace
