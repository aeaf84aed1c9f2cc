Option Strict Off
Option Explicit On
''' <summary>
''' Holds one vital's name with the lower and upper bounds that ucSPO2.SetAlert checks a reading
''' against.
''' </summary>
Public Class VitalLimit
    Private mvar_MaxValue As Double 'local copy
    Private mvar_MinValue As Double 'local copy
    Private mvar_Name As String 'local copy

    Public Property Name() As String
        Get
            Return mvar_Name
        End Get
        Set(ByVal value As String)
            mvar_Name = value
        End Set
    End Property

    Public Property MaxValue() As Double
        Get
            Return mvar_MaxValue
        End Get
        Set(ByVal value As Double)
            mvar_MaxValue = value
        End Set
    End Property

    Public Property MinValue() As Double
        Get
            Return mvar_MinValue
        End Get
        Set(ByVal value As Double)
            mvar_MinValue = value
        End Set
    End Property


    ''' <summary>
    ''' The arguments come in the order Name, Min, Max. With Option Strict Off, CType parses each
    ''' string as a number, so text that is not a number throws before the object is built.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Min As String, ByVal Max As String)
        Me.Name = Name
        ' No check keeps MinValue at or below MaxValue.
        Me.MaxValue = CType(Max, Double)
        Me.MinValue = CType(Min, Double)
    End Sub
End Class
