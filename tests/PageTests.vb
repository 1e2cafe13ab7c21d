Imports Mono.Data.Sqlite

''' <summary>
''' The page as the site serves it: tests/run starts the site at SITE_URL on a fresh database of
''' its own under SITE_ROOT, and these tests read both the answers and that database.
''' </summary>
Public Class PageTests
    ''' <summary>
    ''' Both values are set by the test runner: SiteUrl prefixes every request, and SiteRoot locates
    ''' the site's App_Data database and error log.
    ''' </summary>
    Private Shared ReadOnly SiteUrl As String = Environment.GetEnvironmentVariable("SITE_URL")
    Private Shared ReadOnly SiteRoot As String = Environment.GetEnvironmentVariable("SITE_ROOT")
    Private Const PagePath As String = "/Collection/CommonEmailSMS.aspx"
    ''' <summary>
    ''' Form fields for an email to patient PT000012, with the recipient name and address already
    ''' filled as the page would post them; Send appends the subject, the content and the postback
    ''' fields.
    ''' </summary>
    Private Const ToPatientByEmail As String = "Sendby=chkEmail&cmdRecipientType=PT&txtRecipient=PT000012&hdnRecipientName=Asha+Rao&txtRAddress=asha%40example.com"

    ''' <summary>
    ''' Seeds two clinics and three patients before any test runs; INSERT OR REPLACE lets a rerun on
    ''' the same database succeed. PT000013 has no mobile and no email, and PT000099 belongs only to
    ''' MH02.
    ''' </summary>
    Shared Sub New()
        Execute("INSERT OR REPLACE INTO MULTI_HOSPITAL VALUES ('MH01', 'Main Clinic'), ('MH02', 'North Clinic');" &
                "INSERT OR REPLACE INTO PATIENT VALUES ('PT000012', 'MH01', 'Asha Rao', '9800000001', 'asha@example.com'), ('PT000099', 'MH02', 'Ravi Das', '9800000002', 'ravi@example.com'), ('PT000013', 'MH01', 'Meena Iyer', NULL, NULL)")
    End Sub

    <Fact>
    Public Sub OpeningShowsTheSenderAndEveryClinicWithTheSessionsSelected()
        Dim html As String = GetPage(SignIn("MH02"), "")
        Assert.Equal("Nurse One", Field(html, "txtLUser"))
        ' The clinic select must be rendered disabled, still list every clinic, and have the
        ' session's HoCode, MH02, selected.
        Dim clinics As String = Regex.Match(html, "<select name=""ddlClinic""[^>]*disabled=""disabled""[^>]*>[\s\S]*?</select>").Value
        Assert.Contains("<option value=""MH01"">Main Clinic</option>", clinics)
        Assert.Contains("<option selected=""selected"" value=""MH02"">North Clinic</option>", clinics)
    End Sub

    <Fact>
    Public Sub OpeningWithAPatientNumberFillsTheRecipientFromTheRecord()
        Dim client As HttpClient = SignIn("MH01")
        Dim html As String = GetPage(client, "?PtNo=PT000012&Mode=SMS&MhCode=MH02")
        Assert.Equal({"PT000012", "PT000012", "Asha Rao", "9800000001"}, {"txtRecipient", "hdnRecipient", "hdnRecipientName", "txtRAddress"}.Select(Function(id) Field(html, id)))
        Assert.Contains("<option selected=""selected"" value=""MH02"">", html)
        ' A Mobile query value takes precedence over the stored mobile, while Mode=EMAIL fills the
        ' address from PTC_EMAIL instead.
        Assert.Equal("9811111111", Field(GetPage(client, "?PtNo=PT000012&Mode=SMS&Mobile=9811111111"), "txtRAddress"))
        Assert.Equal("asha@example.com", Field(GetPage(client, "?PtNo=PT000012&Mode=EMAIL"), "txtRAddress"))
        html = GetPage(client, "?PtNo=PT000013&Mode=EMAIL&MhCode=MH02")
        ' A patient whose email is NULL still fills the name and leaves the address empty rather
        ' than raising a warning.
        Assert.Equal({"Meena Iyer", ""}, {Field(html, "hdnRecipientName"), Field(html, "txtRAddress")})
        Assert.Contains("<option selected=""selected"" value=""MH02"">", html)
    End Sub

    ''' <summary>
    ''' PT000077 does not exist and PT000099 exists only at MH02; for a user signed in at MH01, both
    ''' must give the same warning and leave the recipient blank.
    ''' </summary>
    <Theory>
    <InlineData("PT000077")>
    <InlineData("PT000099")>
    Public Sub OpeningWithAPatientNotOfTheSessionsClinicWarns(ptNo As String)
        Dim html As String = GetPage(SignIn("MH01"), "?PtNo=" & ptNo & "&Mode=SMS")
        Assert.Contains("ShowError('Warning', 'Patient Details Not Found.');", html)
        Assert.Equal("", Field(html, "txtRecipient"))
    End Sub

    <Fact>
    Public Sub SendingAnEmailStoresItAndClearsTheForm()
        ' Module=LR and BillNo=B77 come from the query string, and the content holds placeholder
        ' text; the sender is U1 signed in at MH01.
        Dim html As String = Send("?PtNo=PT000012&Mode=EMAIL&Module=LR&BillNo=B77", ToPatientByEmail & "&txtSubject=Report&txtContent=Name%3A%3CPATIENT+NAME%3E")
        Assert.Contains("ShowError('Info','Sucessfully Send');Clear();", html)
        ' After the send, the content box shows the LR module's template, HTML-encoded, instead of
        ' the text that was sent.
        Assert.Contains(">Laboratory investigation report is ready,pls collect. Patient Name:&lt;PATIENT NAME&gt;, Hosp_no: &lt;PATIENT NO&gt;, Bill No.&lt;BILL NO&gt;</textarea>", html)
        ' The stored row keeps the placeholders unexpanded, takes the clinic from the session,
        ' gets flag N, records EMAIL with an empty mobile, and stores PT as the recipient type.
        Assert.Equal("MH01|LR|N|Report|Name:<PATIENT NAME>|U1|EMAIL|asha@example.com||PT|PT000012|Asha Rao|B77", LastMessage())
    End Sub

    <Fact>
    Public Sub SendingAnSmsToADoctorStoresTheMobileAndNoPatientNumber()
        Dim html As String = Send("?Mode=SMS", "Sendby=chkSms&cmdRecipientType=DOC&txtRecipient=Dr+Mehta&hdnRecipientName=Dr+Mehta&txtRAddress=9822222222&txtContent=Closed+tomorrow")
        Assert.Contains("ShowError('Info','Sucessfully Send');Clear();", html)
        Assert.Contains("DefSetting();", html)
        ' Empty slots between the pipes stand for absent values: no module, subject, email,
        ' patient number or bill number, only the mobile, DOC and the typed name besides clinic,
        ' flag, user and SMS.
        Assert.Equal("MH01||N||Closed tomorrow|U1|SMS||9822222222|DOC||Dr Mehta|", LastMessage())
    End Sub

    ''' <summary>
    ''' Each row gives a posted form and the warning it must produce; checks run in the order
    ''' recipient, address, subject (email only), then content, and a value of only a space counts
    ''' as missing.
    ''' </summary>
    <Theory>
    <InlineData("Sendby=chkEmail&txtRecipient=+", "Recipient Not Found.")>
    <InlineData("Sendby=chkEmail&txtRecipient=PT000012&txtRAddress=", "Email Address Not Found.")>
    <InlineData("Sendby=chkEmail&txtRecipient=PT000012&txtRAddress=a%40b.c&txtSubject=+", "Enter Subject.")>
    <InlineData("Sendby=chkEmail&txtRecipient=PT000012&txtRAddress=a%40b.c&txtSubject=Hi&txtContent=", "Enter Email Content.")>
    <InlineData("Sendby=chkSms&txtRecipient=PT000012&txtRAddress=", "Contact Number Not Found.")>
    <InlineData("Sendby=chkSms&txtRecipient=PT000012&txtRAddress=98&txtContent=+", "Enter SMS Text.")>
    Public Sub SendingWithAFieldMissingWarnsAndStoresNothing(form As String, warning As String)
        ' Counts the rows before and after, so a rejected send is shown to store nothing whatever
        ' other tests have left in the table.
        Dim stored As Object = Execute("SELECT COUNT(*) FROM COMMON_EMAIL_SMS")
        Assert.Contains("ShowError('Warning', '" & warning & "');", Send("", form))
        Assert.Equal(stored, Execute("SELECT COUNT(*) FROM COMMON_EMAIL_SMS"))
    End Sub

    <Fact>
    Public Sub AStoreThatFailsSaysSoAndIsLogged()
        Dim html As String
        ' Renaming the table makes the insert fail inside SendCommonEmailSms; the Finally block
        ' restores the table for later tests even if the request throws.
        Execute("ALTER TABLE COMMON_EMAIL_SMS RENAME TO COMMON_EMAIL_SMS_AWAY")
        Try
            html = Send("", ToPatientByEmail & "&txtSubject=Hi&txtContent=Hello")
        Finally
            Execute("ALTER TABLE COMMON_EMAIL_SMS_AWAY RENAME TO COMMON_EMAIL_SMS")
        End Try
        Assert.Contains("ShowError('Error','Error Sending Failed.');", html)
        ' The failure must also reach App_Data/ErrorLog.txt under the site root, which
        ' GenFunction.AddToLogFile appends to.
        Assert.Contains("Method : SendCommonEmailSms", IO.File.ReadAllText(IO.Path.Combine(SiteRoot, "App_Data", "ErrorLog.txt")))
    End Sub

    ''' <summary>
    ''' Calls the page method with JSON the way a browser script would, and ASP.NET wraps the
    ''' returned string as a d property. The expected answers show the input trimmed and
    ''' upper-cased, a number without digits unchanged, and one with more than five digits
    ''' unchanged.
    ''' </summary>
    <Theory>
    <InlineData(" ab12", "AB000012")>
    <InlineData("ab", "AB")>
    <InlineData("AB1234567", "AB1234567")>
    Public Sub PatientNumberConvertAnswersTheStoredForm(ptNo As String, stored As String)
        Dim body As New StringContent("{""ptno"": """ & ptNo & """}", Text.Encoding.UTF8, "application/json")
        Dim answer As String = New HttpClient().PostAsync(SiteUrl & PagePath & "/PatientNumberConvert", body).Result.Content.ReadAsStringAsync().Result
        Assert.Equal("{""d"":""" & stored & """}", answer)
    End Sub

    <Fact>
    Public Sub NotSignedInGoesToTheSignInPageAndBack()
        Dim client As HttpClient = NewClient()
        ' Without a session the page redirects to Login.aspx, whose form carries the requested URL
        ' in a hidden ReturnUrl field.
        Dim signInPage As String = client.GetStringAsync(SiteUrl & PagePath & "?PtNo=PT000012&Mode=SMS").Result
        Dim returnUrl As String = Regex.Match(signInPage, "name=""ReturnUrl"" value=""([^""]*)""").Groups(1).Value
        ' The hidden value is HTML-decoded and then URL-escaped so it travels as one query value;
        ' signing in through the stub with it must land back on the page with the patient filled
        ' in.
        Dim html As String = client.GetStringAsync(SiteUrl & "/Login.aspx?UserCode=U9&UserName=Clerk&HoCode=MH01&ReturnUrl=" & Uri.EscapeDataString(Web.HttpUtility.HtmlDecode(returnUrl))).Result
        Assert.Equal({"Clerk", "PT000012"}, {Field(html, "txtLUser"), Field(html, "txtRecipient")})
    End Sub

    ''' <summary>
    ''' Each client has its own cookie container, so the session cookie set at sign-in is reused by
    ''' that client's later requests but is never shared between tests.
    ''' </summary>
    Private Shared Function NewClient() As HttpClient
        Return New HttpClient(New HttpClientHandler With {.CookieContainer = New Net.CookieContainer()})
    End Function

    Private Shared Function SignIn(hoCode As String) As HttpClient
        Dim client As HttpClient = NewClient()
        ' The stub puts these values in the session and, with no ReturnUrl, redirects to the page,
        ' which HttpClient follows.
        client.GetStringAsync(SiteUrl & "/Login.aspx?UserCode=U1&UserName=Nurse+One&HoCode=" & hoCode).Wait()
        Return client
    End Function

    Private Shared Function GetPage(client As HttpClient, query As String) As String
        Return client.GetStringAsync(SiteUrl & PagePath & query).Result
    End Function

    ''' <summary>
    ''' Opens the page signed in at MH01, then posts the form back as btnSend's click.
    ''' </summary>
    Private Shared Function Send(query As String, form As String) As String
        Dim client As HttpClient = SignIn("MH01")
        ' Reads __VIEWSTATE from a GET with the same query in the same session, so the POST is
        ' accepted as a postback of that page.
        Dim viewState As String = Field(GetPage(client, query), "__VIEWSTATE")
        ' __EVENTTARGET=btnSend makes WebForms raise btnSend's server-side click, and the query is
        ' repeated on the POST so the page sees the same PtNo, Module and BillNo.
        Dim body As New StringContent(form & "&__EVENTTARGET=btnSend&__EVENTARGUMENT=&__VIEWSTATE=" & Uri.EscapeDataString(viewState), Text.Encoding.UTF8, "application/x-www-form-urlencoded")
        Return client.PostAsync(SiteUrl & PagePath & query, body).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Field(html As String, id As String) As String
        ' Finds the input by its id and returns its value HTML-decoded; a missing input or value
        ' attribute gives an empty string.
        Dim tag As String = Regex.Match(html, "<input[^>]* id=""" & id & """[^>]*>").Value
        Return Web.HttpUtility.HtmlDecode(Regex.Match(tag, " value=""([^""]*)""").Groups(1).Value)
    End Function

    Private Shared Function Execute(sql As String) As Object
        ' Opens the site's own SQLite file directly and returns the first column of the first row,
        ' or Nothing for statements such as ALTER that return no rows.
        Using connection As New SqliteConnection("Data Source=" & IO.Path.Combine(SiteRoot, "App_Data", "CAS.db")), command As New SqliteCommand(sql, connection)
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    Private Shared Function LastMessage() As String
        ' Joins every stored column of the newest row, by COMM_ID, with pipes, mapping NULL to an
        ' empty string; COMM_DATE is left out because it changes on every run.
        Return Execute("SELECT IFNULL(COMM_MHCODE, '') || '|' || IFNULL(COMM_MODULE, '') || '|' || COMM_FLAG || '|' || IFNULL(COMM_SUBJECT, '') || '|' || IFNULL(COMM_MESSAGE, '') || '|' || " &
                       "IFNULL(COMM_USCODE, '') || '|' || IFNULL(COMM_SENDTYPE, '') || '|' || IFNULL(COMM_EMAIL, '') || '|' || IFNULL(COMM_MOBILE, '') || '|' || IFNULL(COMM_SENDTO, '') || '|' || " &
                       "IFNULL(COMM_PTNO, '') || '|' || IFNULL(COMM_RECIPIENT, '') || '|' || IFNULL(COMM_BILLNO, '') FROM COMMON_EMAIL_SMS ORDER BY COMM_ID DESC LIMIT 1")
    End Function
End Class
