''' <summary>
''' Displays a heart-rate string and colours it against limits kept in a table that maps each key to
''' a VitalLimit. LimitsAdd inserts or replaces the limit for a key, and for "HR" it also shows the
''' maximum, then the minimum, on lblPPnum. Setting HR calls SetAlert before updating the label, so
''' limits must be added first: with no "HR" entry, the colour is left unchanged. With limits of 50
''' to 120, "130" turns red and "120" turns green, since the bounds are inclusive. Non-numeric text
''' reverts to WindowText.
''' </summary>
Public Class ucHR

#Region "Structure"
    Private LimitTable As New Hashtable
#End Region

    Public WriteOnly Property HR() As String
        Set(ByVal Value As String)
            SetAlert("HR", lblHR, Value)
            lblHR.Text = Value
        End Set
    End Property

    Public WriteOnly Property HRStatus() As String
        Set(ByVal Value As String)
            lblHRStatus.Text = Value
        End Set
    End Property

    Public Sub LimitsAdd(ByVal Key As String, ByVal Val As VitalLimit)
        If (LimitTable.ContainsKey(Key)) Then
            LimitTable(Key) = Val
        Else
            LimitTable.Add(Key, Val)
        End If


        Select Case Key
            Case "HR"
                lblPPnum.Text = String.Format("{0} {1}", Val.MaxValue, Val.MinValue)
        End Select
    End Sub

    Sub SetAlert(ByVal Key As String, ByRef Obj As Object, ByVal Value As String)
        If Not (LimitTable.ContainsKey(Key)) Then Exit Sub

        Dim val As VitalLimit
        val = LimitTable(Key)

        Dim Result As Double
        If (Double.TryParse(Value, Result)) Then

            If (Result < val.MinValue Or Result > val.MaxValue) Then
                Obj.ForeColor = Color.Red
            Else
                Obj.ForeColor = Color.Green
            End If

            Exit Sub
        End If

        Obj.ForeColor = SystemColors.WindowText
    End Sub

End Class
