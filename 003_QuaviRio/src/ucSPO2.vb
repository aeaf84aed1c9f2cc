''' <summary>
''' The SpO2 readout of the vitals window, the sibling of ucHR and ucNIBP.
''' </summary>
Public Class ucSPO2
    ''' <summary>
    ''' Maps a vital key to its VitalLimit. Only the "SPO2" entry is read in this control.
    ''' </summary>
    Private LimitTable As New Hashtable

    Public WriteOnly Property SPO2() As String
        Set(ByVal Value As String)
            ' The trailing "%" is trimmed before the check, so "97%" compares as 97. The label
            ' shows the untrimmed text.
            SetAlert("SPO2", lblSPO2, Value.TrimEnd("%"c))
            lblSPO2.Text = Value
        End Set
    End Property

    Public WriteOnly Property SPO2Status() As String
        Set(ByVal Value As String)
            lblSPO2Status.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' An existing key is overwritten, so a later LIMITS message replaces the earlier bounds.
    ''' </summary>
    Public Sub LimitsAdd(ByVal Key As String, ByVal Val As VitalLimit)
        If LimitTable.ContainsKey(Key) Then
            LimitTable(Key) = Val
        Else
            LimitTable.Add(Key, Val)
        End If

        Select Case Key
            Case "SPO2"
                ' Shows the maximum then the minimum, e.g. "100 90".
                lblSPO2num.Text = String.Format("{0} {1}", Val.MaxValue, Val.MinValue)
        End Select
    End Sub

    ''' <summary>
    ''' Bounds are inclusive. With Min 90 and Max 100, 89 turns red and 90 turns green. Text that
    ''' does not parse gets the default text colour. Before any limit arrives, the colour is left
    ''' unchanged.
    ''' </summary>
    Sub SetAlert(ByVal Key As String, ByRef Obj As Object, ByVal Value As String)
        If Not LimitTable.ContainsKey(Key) Then Exit Sub

        Dim val As VitalLimit = LimitTable(Key)
        Dim Result As Double
        If Double.TryParse(Value, Result) Then
            If Result < val.MinValue Or Result > val.MaxValue Then
                Obj.ForeColor = Color.Red
            Else
                Obj.ForeColor = Color.Green
            End If
            Exit Sub
        End If

        Obj.ForeColor = SystemColors.WindowText
    End Sub

End Class
