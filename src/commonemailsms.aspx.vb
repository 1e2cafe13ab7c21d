' An ASP.NET page that composes and sends one email or SMS to a recipient, usually a patient. On
' first load it fills the clinic list and, when a patient number arrives in the request, looks
' that patient up and prefills the name, number and either the mobile or the email address,
' depending on Mode. Postbacks only re-run a client setup script. The send button checks the
' fields according to the email checkbox, builds a CommonSMSEMAILDto from form, query string and
' session values, passes it to CollectionBLL, and picks the message shown from the type of the
' result.
Imports System.Web.UI
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Reflection
Imports System.Web.Services
Imports System.IO
Imports System.Web.Script.Services
Imports System.Data


Public Class CommonEmailSMS
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared helper for injecting client scripts and writing the log file.
    ''' </summary>
    Private _genFun As New GenFunction()
    Dim PatientDAL As New PatientDAL
    Private _DocBLL As New DoctorBLL
    Private _AppBLL As New AppointmentBLL
    Private _schBLL As New ScheduleBLL
    Private _dt As New DataTable
    Private _dtApp As New DataTable
    Private _dtSpeciality As New SpecialityBLL
    Private _Criteria As New Criteria
    Private _Salutation As New SalutationBLL

    ''' <summary>
    ''' The session check runs before the Try, so an exception it raises is not logged by this
    ''' handler.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oGenFunctino As New GenFunction
        oGenFunctino.CheckSession()
        Try
            If Not IsPostBack Then
                LoadPageInitData()

                ' Request(...) also searches form, cookie and server variables, not only the query
                ' string. The patient is looked up by this number within the session's HoCode.
                If Not IsNothing(Request("PtNo")) AndAlso Request("PtNo").Length > 0 Then
                    _dt = New CollectionBLL().GetRecipient("PT", Request("PtNo"), HttpContext.Current.Session("HoCode"))
                    If _dt.Rows.Count > 0 Then
                        ' Only the first returned row is used if the lookup yields several.
                        hdnRecipientName.Value = _dt.Rows(0)("PTC_PTNAME")
                        hdnRecipient.Value = _dt.Rows(0)("PT_NO")
                        txtRecipient.Value = _dt.Rows(0)("PT_NO")
                        ' A Mode other than SMS or EMAIL leaves the address box empty. For SMS, a
                        ' Mobile value in the request overrides the stored mobile.
                        If Not IsNothing(Request("Mode")) AndAlso Request("Mode").Length > 0 Then
                            If Request("Mode") = "SMS" Then
                                If Not IsNothing(Request("Mobile")) AndAlso Request("Mobile").Length > 0 Then
                                    txtRAddress.Value = Request("Mobile")
                                Else
                                    txtRAddress.Value = _dt.Rows(0)("PTC_MOBILE").ToString()
                                End If
                            ElseIf Request("Mode") = "EMAIL" Then
                                txtRAddress.Value = _dt.Rows(0)("PTC_EMAIL").ToString()
                            End If
                        End If


                        ' Runs only when the patient was found. It rebinds the clinic list a
                        ' second time and selects this clinic instead of the session's HoCode.
                        If Not IsNothing(Request("MhCode")) AndAlso Request("MhCode").Length > 0 Then
                            LoadPageInitData(Request("MhCode"))
                        End If

                    Else
                        _genFun.RunScript(Me, "ShowError('Warning', 'Patient Details Not Found.');", True)
                    End If
                End If
            Else
                ' On postback no data is reloaded; only the client-side default setup runs again.
                _genFun.RunScript(Me, "DefSetting();", False)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the clinic dropdown from the full hospital list on each call. An empty MhCode
    ''' selects the session's HoCode instead. The list is disabled in both branches, so the user
    ''' cannot choose another clinic.
    ''' </summary>
    Public Sub LoadPageInitData(Optional MhCode As String = "")
        txtLUser.Value = DirectCast(Session("UserName"), String)
        Dim dtClinic As New DataTable
        dtClinic = New IndentBLL().GetMultiHospitalList("", "", "")
        ddlClinic.Items.Clear()
        ddlClinic.DataSource = dtClinic
        ddlClinic.DataValueField = "MH_CODE"
        ddlClinic.DataTextField = "MHC_DESC"
        ddlClinic.DataBind()

        If MhCode.Length > 0 Then
            ddlClinic.Value = MhCode
            ddlClinic.Disabled = True
        Else
            ddlClinic.Value = Session("HoCode")
            ddlClinic.Disabled = True
        End If
    End Sub
    Protected Sub btnClear_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.ServerClick
        _genFun.RunScript(Me, "Clear();", True)
    End Sub
    ''' <summary>
    ''' An empty message hides the message box. Otherwise the text is shown and, by default, fades
    ''' out after 6000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String
        If (sMessage = "") Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" + sMessage + "');$('#divMessage').show();"
            If (bAutoHide) Then
                sScript += "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ' The key combines a timestamp with Rnd, so two blocks registered in the same second are
        ' unlikely to share a key and be dropped as duplicates.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sScript, True)
    End Sub
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' With addScriptTag the script is deferred until the document is ready.
        If addScriptTag = True Then Script = "$(document).ready(function() {   " + Script + "});"
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' A page method callable from client script. The number is trimmed and upper-cased before
    ''' conversion, so " ab12 " is passed on as "AB12".
    ''' </summary>
    <WebMethod()>
    Public Shared Function PatientNumberConvert(ByVal ptno As String) As String
        Return New PatientBLL().PatientNumberConvert(ptno.Trim().ToUpper())
    End Function
    ''' <summary>
    ''' The recipient is checked first. With email checked, the address, subject and content are
    ''' required. For SMS, only the address and content are required, and a missing address moves
    ''' focus to the recipient box.
    ''' </summary>
    Protected Sub btnSend_ServerClick(sender As Object, e As EventArgs) Handles btnSend.ServerClick
        Try
            Dim oComm As CommonSMSEMAILDto = New CommonSMSEMAILDto
            If txtRecipient.Value.Trim = "" Then
                _genFun.RunScript(Me, "ShowError('Warning', 'Recipient Not Found.');", True)
                txtRecipient.Focus()
                Exit Sub
            End If
            If chkEmail.Checked Then
                If txtRAddress.Value.Trim = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning', 'Email Address Not Found.');", True)
                    txtRecipient.Focus()
                    Exit Sub
                End If
                If txtSubject.Value.Trim = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning', 'Enter Subject.');", True)
                    txtSubject.Focus()
                    Exit Sub
                End If
                If txtContent.Value.Trim = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning', 'Enter Email Content.');", True)
                    txtContent.Focus()
                    Exit Sub
                End If
            Else
                If txtRAddress.Value.Trim = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning', 'Contact Number Not Found.');", True)
                    txtRecipient.Focus()
                    Exit Sub
                End If
                If txtContent.Value.Trim = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning', 'Enter SMS Text.');", True)
                    txtContent.Focus()
                    Exit Sub
                End If
            End If
            ' Module and BillNo come only from the query string and are Nothing when absent. Flag
            ' is fixed at "N", and the subject is stored even for SMS.
            oComm.Comm_MhCode = ddlClinic.Value
            oComm.Comm_Module = Request.QueryString("Module")
            oComm.Comm_Flag = "N"
            oComm.Comm_Subject = txtSubject.Value
            oComm.Comm_Message = txtContent.Value
            oComm.Comm_UsCode = Session("UserCode")
            If chkEmail.Checked Then
                oComm.Comm_SendType = "EMAIL"
                oComm.Comm_Email = txtRAddress.Value
            Else
                oComm.Comm_SendType = "SMS"
                oComm.Comm_Mobile = txtRAddress.Value
            End If
            oComm.Comm_SendTo = cmdRecipientType.Value
            ' A patient number is recorded only when the recipient type is PT.
            If cmdRecipientType.Value = "PT" Then
                oComm.Comm_PtNo = txtRecipient.Value
            End If
            oComm.Comm_Recipient = hdnRecipientName.Value
            oComm.Comm_BillNo = Request.QueryString("BillNo")
            ' The result is untyped. Nothing or a String counts as failure, and only Boolean True
            ' counts as success. A result of any other type shows no message.
            Dim comRes As Object = New CollectionBLL().SendCommonEmailSms(oComm)
            If IsNothing(comRes) Then
                _genFun.RunScript(Me, "ShowError('Error','Error Sending Failed.');", True)

            ElseIf TypeOf comRes Is String Then
                _genFun.RunScript(Me, "ShowError('Error','Error Sending Failed.');", True)

            ElseIf TypeOf comRes Is Boolean Then
                If comRes = True Then
                    ' The form is reset on the client by the Clear() script and on the server by
                    ' Clear().
                    _genFun.RunScript(Me, "ShowError('Info','Sucessfully Send');Clear();", True)
                    Clear()
                Else
                    _genFun.RunScript(Me, "ShowError('Error','Error Sending Failed.');", True)

                End If
            End If
        Catch ex As Exception
            ' Exceptions are logged and shown as the same failure message.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Error Sending Failed.');", True)
        End Try
    End Sub
    ''' <summary>
    ''' The hidden recipient name and number fields are left unchanged. Recipient type returns to
    ''' its first option.
    ''' </summary>
    Private Sub Clear()
        cmdRecipientType.SelectedIndex = 0
        txtRecipient.Value = ""
        txtRAddress.Value = ""
        txtSubject.Value = ""
        ' For the LR module, the content is reset to a report-ready template with placeholder
        ' tokens instead of being emptied.
        If Request("Module") = "LR" Then
            txtContent.Value = "Laboratory investigation report is ready,pls collect. Patient Name:<PATIENT NAME>, Hosp_no: <PATIENT NO>, Bill No.<BILL NO>"
        Else
            txtContent.Value = ""
        End If

    End Sub
End Class
