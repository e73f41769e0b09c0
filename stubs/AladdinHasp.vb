' Stand-in for Aladdin.HASP, the HASP dongle's licence API. It is a licence stand-in that always
' refuses: Login never logs in and no file can be read, whatever the vendor code, feature,
' setting or caller.
Namespace Aladdin.HASP

    Public Enum HaspStatus
        StatusOk = 0
        HaspNotFound = 7
    End Enum

    Public Enum FeatureOptions
        [Default] = 0
        NotRemote = 1
    End Enum

    Public Enum HaspFiles
        Main = 65524
    End Enum

    Public Class HaspFeature
        Private ReadOnly number As Integer

        Public Sub New(ByVal feature As Integer)
            number = feature
        End Sub

        Public Shared Function FromProgNum(ByVal progNum As Integer) As HaspFeature
            Return New HaspFeature(progNum)
        End Function

        Public ReadOnly Property Feature() As Integer
            Get
                Return number
            End Get
        End Property

        Public Sub SetOptions(ByVal add As FeatureOptions, ByVal remove As FeatureOptions)
        End Sub
    End Class

    Public Class Hasp
        Public Sub New(ByVal feature As HaspFeature)
        End Sub

        ''' <summary>No dongle is present: the login always fails.</summary>
        Public Function Login(ByVal vendorCode As Byte()) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function

        Public Function IsLoggedIn() As Boolean
            Return False
        End Function

        Public Function GetFile(ByVal file As HaspFiles) As HaspFile
            Return New HaspFile()
        End Function
    End Class

    Public Class HaspFile
        Public Function IsLoggedIn() As Boolean
            Return False
        End Function

        Public Function FileSize(ByRef size As Integer) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function

        Public Function Read(ByVal data As Byte(), ByVal offset As Integer, ByVal length As Integer) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function
    End Class
End Namespace
