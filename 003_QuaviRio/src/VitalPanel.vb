''' <summary>
''' The panel of the vitals window that holds the ECG trace and its controls.
''' </summary>
Public Class VitalPanel
    Inherits System.Windows.Forms.Panel

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
    End Sub
End Class
