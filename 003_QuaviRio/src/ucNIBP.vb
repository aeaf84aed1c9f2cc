''' <summary>
''' Shows systolic, diastolic and mean blood pressure readings on labels, coloring each against a
''' limit stored in LimitTable under the same key. LimitsAdd must register a key before readings
''' with that key get colored. The button sends a start command for the selected patient through
''' Net_Client and then disables itself.
''' </summary>
Public Class ucNIBP
    ''' <summary>
    ''' Keys must exactly match the strings the property setters pass to SetAlert.
    ''' </summary>
    Private LimitTable As New Hashtable

    Public WriteOnly Property Systolic() As String
        Set(ByVal value As String)
            SetAlert("Systolic", lblSystolic, value)
            lblSystolic.Text = value
        End Set
    End Property
    Public WriteOnly Property Diastolic() As String
        Set(ByVal value As String)
            SetAlert("Diastolic", lblDiastolic, value)
            lblDiastolic.Text = value
        End Set
    End Property
    Public WriteOnly Property Mean() As String
        Set(ByVal value As String)
            SetAlert("Mean", lblMean, value)
            lblMean.Text = value
        End Set
    End Property

    Public WriteOnly Property NIBPStatus() As String
        Set(ByVal value As String)
            lblNIBPStatus.Text = value
        End Set
    End Property

    Public WriteOnly Property RawNIBPStatus() As Short
        Set(ByVal value As Short)
            Select Case value

                ' Only status code 3 shows "Stop"; every other value shows "Start".
                Case 3
                    btnStartNIBP.Text = "Stop"
                Case Else
                    btnStartNIBP.Text = "Start"
            End Select
        End Set

    End Property

    Public WriteOnly Property StartNIBP() As Boolean
        Set(ByVal value As Boolean)
            btnStartNIBP.Enabled = value
        End Set
    End Property

    Private Sub btnStartNIBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartNIBP.Click
        Dim LVitem As ListViewItem
        Dim info As ConnectionInfo
        ' The first selected item's Tag is read as its ConnectionInfo, whose Key addresses the
        ' command.
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            LVitem = frm_Conlist.lvPatients.SelectedItems(0)
            info = LVitem.Tag
            If Net_Client Is Nothing Then
                Exit Sub
            End If
            If Net_Client.IsConnected Then
                Net_Client.SendCommand("CLIENTCOMMAND", info.Key, System.Text.Encoding.Default.GetBytes("<STARTNIBP></STARTNIBP>"))
                ' The button stays disabled until StartNIBP sets it back; when not connected it
                ' stays enabled.
                btnStartNIBP.Enabled = False
            End If
        End If

    End Sub

    Public Sub LimitsAdd(ByVal Key As String, ByVal Val As VitalLimit)
        ' Re-adding a key replaces its limit instead of throwing as Hashtable.Add would on a
        ' duplicate.
        If LimitTable.ContainsKey(Key) Then
            LimitTable.Item(Key) = Val
        Else
            LimitTable.Add(Key, Val)
        End If
        Select Case Key
            Case "Systolic"
                ' Max is shown before min, e.g. MaxValue 140 and MinValue 90 give "140 90".
                lblNIBPS.Text = String.Format("{0} {1}", Val.MaxValue, Val.MinValue)
            Case "Diastolic"
                lblNIBPD.Text = String.Format("{0} {1}", Val.MaxValue, Val.MinValue)
            Case "Mean"
                lblNIBPm.Text = String.Format("{0} {1}", Val.MaxValue, Val.MinValue)
        End Select
    End Sub

    Public Sub SetAlert(ByVal Key As String, ByRef Obj As Object, ByVal Value As String)
        If LimitTable.ContainsKey(Key) Then
            Dim limit As VitalLimit = LimitTable.Item(Key)
            Dim reading As Double
            If Double.TryParse(Value, reading) Then
                ' Bounds are inclusive: with limits 90 to 140, 140 is green and 150 is red;
                ' non-numeric text such as "---" resets to the default color.
                If limit.MinValue > reading OrElse limit.MaxValue < reading Then
                    Obj.ForeColor = Color.Red
                Else
                    Obj.ForeColor = Color.Green
                End If
            Else
                Obj.ForeColor = SystemColors.WindowText
            End If
        End If
    End Sub

End Class
