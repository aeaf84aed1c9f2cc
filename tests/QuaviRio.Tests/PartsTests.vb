Imports QuaviRio

Public Class PartsTests

    <Fact>
    Public Sub RememberedPasswordIsEncryptedAndComesBack()
        Dim crypt As New QuaviRio.S3DSEncDec.S3DS
        ' The stored form must not contain the plain password.
        Dim stored As String = crypt.EncryptData("s3cret pass")

        Assert.DoesNotContain("s3cret", stored)
        ' A fresh instance decrypts it, so the round trip does not rely on state left in the first
        ' instance.
        Assert.Equal("s3cret pass", New QuaviRio.S3DSEncDec.S3DS().DecryptData(stored))
    End Sub

    <Fact>
    Public Sub LimitsFromTheServerAreParsedAndAnnounced()
        Dim vl As New VitalLimits
        Dim announced As Object = Nothing
        ' ChangeValue passes the VitalLimits as its sender.
        AddHandler vl.ChangeValue, Sub(sender) announced = sender

        vl.Limits = "<LIMITS FLD_ID=""F7""><HR><LOW>50</LOW><HIGH>140</HIGH></HR><SPO2><LOW>90</LOW><HIGH>100</HIGH></SPO2></LIMITS>"

        Assert.Same(vl, announced)
        Assert.Equal("F7", vl.FLD_ID)
        Assert.Equal(50.0, vl("HR").MinValue)
        Assert.Equal(140.0, vl("HR").MaxValue)
        Assert.Equal(90.0, vl("SPO2").MinValue)
        ' Mean is absent from this LIMITS, so its lookup gives Nothing.
        Assert.Null(vl("Mean"))
    End Sub

    <Fact>
    Public Sub PatientListSortsByVisibleId()
        Dim frm As New frmConnection
        Try
            ' Reading Handle creates the list's window before rows are added, as it is in the
            ' running form.
            Dim h As IntPtr = frm.lvPatients.Handle
            For Each row As String() In {New String() {"Carol", "300"}, New String() {"Alice", "100"}, New String() {"Bob", "200"}}
                frm.lvPatients.Items.Add(row(0)).SubItems.Add(row(1))
            Next

            ' Ids 300, 100 and 200 sort as 100, 200 and 300, giving Alice, Bob and Carol.
            frm.UpdatePList()

            Assert.Equal({"Alice", "Bob", "Carol"}, frm.lvPatients.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
