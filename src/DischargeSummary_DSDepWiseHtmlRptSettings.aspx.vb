' Page that lists department report settings in a repeater and saves the entered HTML report file
' names through the discharge business layer. On the first request, FillRepeater binds the rows
' returned by GetDepHtmlfilename with empty filters. Every load then queues the client-side
' scrolltbl script. On save, each repeater row's hidden and text inputs are copied into DTOs,
' which are sent together to SaveDepHtmlfile, and the result is shown through the client ShowError
' function.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

Public Class DischargeSummary_DSDepWiseHtmlRptSettings
    Inherits System.Web.UI.Page
    Private _genFun As New GenFunction
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Binding only on the first request keeps the user's edits in the posted controls,
            ' which btnSave_ServerClick reads back.
            If Not IsPostBack Then
                FillRepeater()
            End If

            RunScript("scrolltbl();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' When addScriptTag is True the script runs on jQuery document ready. The key combines a
    ''' seconds timestamp with the next Rnd value, so two registrations in the same second still get
    ''' different keys and are not dropped as duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        Dim StrScript As String = Script

        If addScriptTag = True Then
            StrScript = "$(document).ready(function() {   " + StrScript + "});"
        End If

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)) _
                            , StrScript, True)
    End Sub

    Private Sub FillRepeater()
        Dim Domain As IPDischargeBLL = New IPDischargeBLL

        Dim DtDepHtmlRpt As DataTable
        Try
            DtDepHtmlRpt = Domain.GetDepHtmlfilename("", "")
            ' An empty table leaves the repeater unbound, so it has no items and a save does
            ' nothing.
            If DtDepHtmlRpt.Rows.Count > 0 Then
                rptDepHtmlRpt.DataSource = DtDepHtmlRpt
                rptDepHtmlRpt.DataBind()
            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    Protected Sub btnSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.ServerClick
        Dim lstDepWiseRpt As New List(Of DepWiseRptSettingsDto)()

        Dim Domain As IPDischargeBLL = New IPDischargeBLL
        Try
            If rptDepHtmlRpt.Items.Count > 0 Then
                For Each itm In rptDepHtmlRpt.Items

                    Dim txtHtmlFileName As HtmlInputText = itm.FindControl("txtHtmlFileName")
                    Dim hidRptname As HtmlInputHidden = itm.FindControl("hidRptfilename")
                    ' A row is kept when either the HTML name or the report file name is filled
                    ' in; rows where both are empty are skipped.
                    If txtHtmlFileName.Value <> "" Or hidRptname.Value <> "" Then
                        Dim DepWiseRpt = New DepWiseRptSettingsDto
                        DepWiseRpt.Dpcode = CType(itm.FindControl("hiddepcode"), HtmlInputHidden).Value
                        DepWiseRpt.CrstlRptname = hidRptname.Value
                        DepWiseRpt.HtmlRptName = txtHtmlFileName.Value
                        DepWiseRpt.SpCode = CType(itm.FindControl("hidSpCode"), HtmlInputHidden).Value

                        lstDepWiseRpt.Add(DepWiseRpt)
                    End If

                Next
                ' If no row qualifies, nothing is sent and no message is shown.
                If lstDepWiseRpt.Count > 0 Then
                    If Domain.SaveDepHtmlfile(lstDepWiseRpt) Then
                        RunScript("ShowError('Info','Data saved successfully');", True)
                    Else
                        RunScript("ShowError('Error','Error while saving');", True)
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any exception is logged and shown as the same message as a failed save.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Error while saving');", True)
        End Try


    End Sub

End Class
