Imports System.Windows.Forms
Imports QuaviRio.Server.Tests.ProgramFixture

''' <summary>
''' Issue 12's enterprise login over the web service stand-in (the generated client ValbeFen.utility
''' as frmLogin and the Patients window's site filter call it) and the comm server stand-in.
''' </summary>
<Collection("Program")>
Public Class EnterpriseTests
    Implements IDisposable

    ' drblue may see site 202 only.
    Private Const Users As String =
        "<WEBSERVICE><COMSERVER>localhost</COMSERVER><USERS><USER name=""drblue"" password=""lungs7""><SITE id=""202"" name=""Lake"" /></USER></USERS></WEBSERVICE>"

    Private ReadOnly _Program As ProgramFixture
    Private ReadOnly _Server As StandIn
    ''' <summary>
    ''' Each test gets its own comm server and web service. The web service's data names the comm
    ''' server as localhost and gives drblue only site 202.
    ''' </summary>
    Private ReadOnly _Web As StandIn

    Public Sub New(ByVal program As ProgramFixture)
        _Program = program
        _Server = New StandIn("CommServer", CommServerTests.Data)
        _Web = New StandIn("WebService", Users)
        ' LoginView is set in mdlMain, which the shared fixture keeps across tests, so Dispose
        ' sets it back to All.
        SetReach(Nothing, "HOST_PORT", CStr(_Server.Port))
        ' The login dialog's enterprise view (setting connection/LoginView).
        SetReach(Nothing, "LoginView", "Enterprise")
    End Sub

    ''' <summary>Connect on the main toolbar, and the login dialog's enterprise fields answered.</summary>
    Private Sub Connect(ByVal server As String, ByVal password As String)
        _Program.LoginAnswer = Sub(login)
                                   CType(Reach(login, "rbEnterprise"), RadioButton).Checked = True
                                   ' An empty server makes the program ask the web service for the
                                   ' comm server, which the first test checks.
                                   CType(Reach(login, "txtPROServer"), TextBox).Text = server
                                   ' The web address is built from the web service's own free
                                   ' port.
                                   CType(Reach(login, "txtNETWebAddress"), TextBox).Text = "http://localhost:" & _Web.Port & "/"
                                   CType(Reach(login, "txtNETUsername"), TextBox).Text = "drblue"
                                   CType(Reach(login, "txtNETPassword"), TextBox).Text = password
                                   CType(Reach(login, "btnLogin"), Button).PerformClick()
                               End Sub
        _Program.OnUi(Sub() CType(Reach(Reach(Nothing, "frMdi"), "tsbConnect"), ToolStripButton).PerformClick())
    End Sub

    <Fact>
    Public Sub EnterpriseLogin_FindsTheCommServer_AndListsOnlyTheUsersSites()
        ' The comm server holds three stations, but only st-3 at site 202 may show.
        Connect("", "lungs7")

        ' The web service prints each call with its HTTP status.
        Assert.True(_Web.Printed("POST GetVital_ComServer -> 200"))
        Assert.True(WaitFor(Function() _Program.PatientRows().Length > 0))
        Assert.True(_Web.Printed("POST GetUserSites -> 200"))
        Assert.Equal({"st-3 Chen"}, _Program.PatientRows())
    End Sub

    <Fact>
    Public Sub ManagerButton_OpensTheWebPortalAtTheSelectedPatient()
        ' xdg-open hands the address to the command BROWSER names, here one that fetches it.
        Environment.SetEnvironmentVariable("BROWSER", "curl -s -o /dev/null")
        Connect("", "lungs7")
        Assert.True(WaitFor(Function() _Program.PatientRows().Length > 0))

        _Program.OnUi(Sub()
                          CType(Reach(Reach(Nothing, "frm_Conlist"), "lvPatients"), ListView).Items("st-3").Selected = True
                          CType(Reach(Reach(Nothing, "frMdi"), "TSBManager"), ToolStripButton).PerformClick()
                      End Sub)
        ' curl fetches the address, so the web service logs the GET.
        Assert.True(_Web.Printed("GET /reviewex2.aspx?token="))
        ' f-3 is st-3's FLDID, so the page opens at the selected patient. The web service prints
        ' drblue after the arrow.
        Assert.Contains(_Web.Output(), Function(line) line.StartsWith("GET /reviewex2.aspx") AndAlso line.EndsWith("&idType=Patient&id=f-3 -> drblue"))
    End Sub

    <Fact>
    Public Sub EnterpriseLogin_WithAWrongPassword_IsRefused()
        ' The server is given here, yet the comm server lookup must still not happen once
        ' AndroidAuth refuses the password.
        Connect("localhost", "wrong")

        Assert.True(_Web.Printed("POST AndroidAuth -> 200"))
        Assert.True(_Program.WasShown("Login: Access denied"))
        ' Checked only after WasShown has waited for the refusal.
        Assert.DoesNotContain(_Web.Output(), Function(line) line.StartsWith("POST GetVital_ComServer"))
        Assert.Empty(_Program.PatientRows())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restored before disconnecting, so later tests in the collection see the All view.
        SetReach(Nothing, "LoginView", "All")
        _Program.Disconnect()
        _Server.Dispose()
        _Web.Dispose()
    End Sub

End Class
