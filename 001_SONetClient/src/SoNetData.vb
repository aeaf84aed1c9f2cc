''' <summary>
''' Carries one named message from a NetClient, made of a name, a parameter string and a byte
''' payload, all readable and replaceable through properties.
''' </summary>
Public Class SoNetData
    Private mvar_Sender As NetClient
    Private mvar_Name As String
    Private mvar_Parameters As String
    Private mvar_Data As Byte()
    Public Sub New(ByVal Sender As NetClient, ByVal Name As String, ByVal Parameters As String, ByVal Data As Byte())
        mvar_Sender = Sender
        mvar_Name = Name
        mvar_Parameters = Parameters
        ' The constructor keeps its own copy of the payload, so later changes to the caller's
        ' array don't reach it; the Data setter stores the given array as is, and the getter hands
        ' out the stored array itself.
        mvar_Data = Data.Clone
    End Sub
    Public Property Sender As NetClient
        Get
            Return mvar_Sender
        End Get
        Set(value As NetClient)
            mvar_Sender = value
        End Set
    End Property

    Public Property Name As String
        Get
            Return mvar_Name
        End Get
        Set(value As String)
            mvar_Name = value
        End Set
    End Property

    Public Property Parameters As String
        Get
            Return mvar_Parameters
        End Get
        Set(value As String)
            mvar_Parameters = value
        End Set
    End Property

    Public Property Data As Byte()
        Get
            Return mvar_Data
        End Get
        Set(value As Byte())
            mvar_Data = value
        End Set
    End Property

End Class
