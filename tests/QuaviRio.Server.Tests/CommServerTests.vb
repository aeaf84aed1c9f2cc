Imports System.Windows.Forms
Imports QuaviRio.Server.Tests.ProgramFixture

''' <summary>
''' Issue 10's jobs over the comm server stand-in: log in from the login dialog, the Patients
''' window filled from the connection list, the Vitals window showing what the station sends
''' against the limits.
''' </summary>
<Collection("Program")>
Public Class CommServerTests
    Implements IDisposable

    ''' <summary>
    ''' Three logins: drblue at site 202, drgreen and drred at site 101. drred's password is escaped
    ''' as XML, so its value reads salt&amp;&lt;pepper&gt;, and the markup test types that text raw.
    ''' </summary>
    Friend Const Doctors As String =
        "<DOCTORS><DOCTOR><LG>drgreen</LG><PW>heart42</PW><SITEID>101</SITEID><SITENAME>North</SITENAME></DOCTOR>" &
        "<DOCTOR><LG>drblue</LG><PW>lungs7</PW><SITEID>202</SITEID><SITENAME>Lake</SITENAME></DOCTOR>" &
        "<DOCTOR><LG>drred</LG><PW>salt&amp;&lt;pepper&gt;</PW><SITEID>101</SITEID><SITENAME>North</SITENAME></DOCTOR></DOCTORS>"
    ''' <summary>
    ''' st-1 and st-2 are at site 101 and st-3 at site 202, so a site-101 login lists two rows and
    ''' the site-202 login lists one. Each FLDID is what the vitals and portal tests expect back for
    ''' its station.
    ''' </summary>
    Friend Const Stations As String =
        "<STATIONS><CON><CONID>st-1</CONID><DESC>Alice</DESC><FLDID>f-1</FLDID><VITALSESS>0</VITALSESS><SITEID>101</SITEID><SITENAME>North</SITENAME></CON>" &
        "<CON><CONID>st-2</CONID><DESC>Bruno</DESC><FLDID>f-2</FLDID><VITALSESS>-1</VITALSESS><SITEID>101</SITEID><SITENAME>North</SITENAME></CON>" &
        "<CON><CONID>st-3</CONID><DESC>Chen</DESC><FLDID>f-3</FLDID><VITALSESS>0</VITALSESS><SITEID>202</SITEID><SITENAME>Lake</SITENAME></CON></STATIONS>"
    ''' <summary>
    ''' The whole document the comm server process loads. It is Friend so that EnterpriseTests
    ''' reuses it. The vitals test checks its Systolic limits of 90 to 140 and its Diastolic limits
    ''' of 60 to 90.
    ''' </summary>
    Friend Const Data As String = "<COMMSERVER>" & Doctors & Stations &
        "<LIMITS><SPO2><LOW>90</LOW><HIGH>100</HIGH></SPO2><PP><LOW>50</LOW><HIGH>120</HIGH></PP><HR><LOW>50</LOW><HIGH>120</HIGH></HR>" &
        "<Systolic><LOW>90</LOW><HIGH>140</HIGH></Systolic><Diastolic><LOW>60</LOW><HIGH>90</HIGH></Diastolic><Mean><LOW>70</LOW><HIGH>105</HIGH></Mean></LIMITS></COMMSERVER>"

    Private ReadOnly _Program As ProgramFixture
    ''' <summary>
    ''' A new comm server for each test, since xUnit builds a CommServerTests instance per fact.
    ''' Dispose kills it.
    ''' </summary>
    Private ReadOnly _Server As StandIn

    Public Sub New(ByVal program As ProgramFixture)
        _Program = program
        _Server = New StandIn("CommServer", Data)
        ' The program finds the comm server through mdlMain's HOST_PORT, so this must be set
        ' before Connect clicks the toolbar.
        SetReach(Nothing, "HOST_PORT", CStr(_Server.Port))
    End Sub

    ''' <summary>Connect on the main toolbar, and the login dialog answered as a professional.</summary>
    Private Sub Connect(ByVal user As String, ByVal password As String)
        ' Set before the click: the fixture's dialog timer takes LoginAnswer once and clears it,
        ' and it cancels any later login dialog.
        _Program.LoginAnswer = Sub(login)
                                   CType(Reach(login, "rbProfessional"), RadioButton).Checked = True
                                   CType(Reach(login, "txtPROServer"), TextBox).Text = "localhost"
                                   CType(Reach(login, "txtPROUsername"), TextBox).Text = user
                                   CType(Reach(login, "txtPROPassword"), TextBox).Text = password
                                   CType(Reach(login, "btnLogin"), Button).PerformClick()
                               End Sub
        ' The dialog is filled by the fixture's timer on the UI thread, not by this call.
        _Program.OnUi(Sub() CType(Reach(Reach(Nothing, "frMdi"), "tsbConnect"), ToolStripButton).PerformClick())
    End Sub

    <Fact>
    Public Sub Login_ListsTheStationsOfTheDoctorsSite()
        ' drblue's site's station comes last, so the first station listed is checked too.
        Connect("drblue", "lungs7")

        ' The list fills after the login completes, so wait for rows before comparing them.
        Assert.True(WaitFor(Function() _Program.PatientRows().Length > 0))
        ' PatientRows joins key and text with a space. Site 202 holds only st-3.
        Assert.Equal({"st-3 Chen"}, _Program.PatientRows())
        Assert.Equal("202", Reach(Nothing, "SiteID"))
    End Sub

    <Fact>
    Public Sub Login_WithMarkupCharactersInThePassword_IsLogged()
        Connect("drred", "salt&<pepper>")

        ' drred is at site 101, so two rows appear only if the unescaped password matched.
        Assert.True(WaitFor(Function() _Program.PatientRows().Length = 2))
    End Sub

    <Fact>
    Public Sub Login_WithAWrongPassword_IsAccessDenied()
        Connect("drgreen", "wrong")

        ' After the refusal the login dialog shows again with the message. LoginAnswer is already
        ' spent, so that dialog is cancelled.
        Assert.True(_Program.WasShown("Login: Access denied"))
        ' No wait is needed here: WasShown has already waited for the refusal.
        Assert.Empty(_Program.PatientRows())
    End Sub

    <Fact>
    Public Sub Vitals_ShowWhatTheStationSends_AgainstItsLimits()
        Connect("drgreen", "heart42")
        Assert.True(WaitFor(Function() _Program.PatientRows().Length = 2))
        _Program.OnUi(Sub()
                          Dim patients As Object = Reach(Nothing, "frm_Conlist")
                          ' Items(key) finds the row by its Name, which is the station's CONID.
                          CType(Reach(patients, "lvPatients"), ListView).Items("st-1").Selected = True
                          CType(Reach(patients, "TSBVitals"), ToolStripButton).PerformClick()
                      End Sub)
        ' The comm server prints each command it receives from the program.
        Assert.True(_Server.Printed("STARTVITALS st-1"))
        ' FLD_ID reaches f-1, st-1's FLDID, once the limits for that station have arrived.
        Assert.True(WaitFor(Function() CStr(_Program.OnUi(Function() Reach(Reach(Nothing, "Vital_Limits"), "FLD_ID"))) = "f-1"))

        Dim vitals As String = Path.GetTempFileName()
        Try
            File.WriteAllText(vitals, "<NIBP><BP>165,85</BP><M>99</M><STATUS>0</STATUS></NIBP>")
            ' The station's message goes through a temporary file, named after the @.
            _Server.Send("SENDVITALS st-1 @" & vitals)
            ' Looks up a named label inside the NIBP control that frVitalD keeps in its
            ' VitalControls table.
            Dim readout As Func(Of String, Label) = Function(name) CType(Reach(CType(Reach(Reach(Nothing, "frVitalD"), "VitalControls"), Hashtable)("NIBP"), name), Label)
            Assert.True(WaitFor(Function() _Program.OnUi(Function() readout("lblSystolic").Text) = "165"))
            _Program.OnUi(Sub()
                              ' 165 is above the Systolic high of 140, so red. 85 lies within the
                              ' Diastolic range of 60 to 90, so green.
                              Assert.Equal(Drawing.Color.Red, readout("lblSystolic").ForeColor)
                              Assert.Equal("85", readout("lblDiastolic").Text)
                              Assert.Equal(Drawing.Color.Green, readout("lblDiastolic").ForeColor)
                          End Sub)
        Finally
            ' In Finally so the temporary file goes even when an assertion fails.
            File.Delete(vitals)
        End Try

        ' ECG samples, then a sweep of them across the graph the user has widened since.
        Dim ecg As String = Path.GetTempFileName()
        Try
            File.WriteAllBytes(ecg, New Byte(9) {})
            _Server.Send("ECGSTREAM st-1 @" & ecg)
            ' The first 10-byte stream fills _FreezeLeadValues, which the sweep after widening
            ' then works over.
            Assert.True(WaitFor(Function() Reach(Reach(Nothing, "frVitalD"), "_FreezeLeadValues") IsNot Nothing))
            ' The second stream is 8002 bytes, sent after the form has grown 400 pixels wider.
            File.WriteAllBytes(ecg, New Byte(8001) {})
            _Program.OnUi(Sub() CType(Reach(Nothing, "frVitalD"), Form).Width += 400)
            _Server.Send("ECGSTREAM st-1 @" & ecg)
            ' WasShown returns False only after its full 20 s wait, so this line always takes that
            ' long when the test passes.
            Assert.False(_Program.WasShown("IndexOutOfRangeException"))
        Finally
            File.Delete(ecg)
        End Try

        _Program.OnUi(Sub() CType(Reach(Nothing, "frVitalD"), Form).Close())
        ' Closing the vitals window makes the program tell the server to stop.
        Assert.True(_Server.Printed("STOPVITALS st-1"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disconnect also clears Shown, so the next test starts with no recorded dialog texts.
        _Program.Disconnect()
        _Server.Dispose()
    End Sub

End Class
