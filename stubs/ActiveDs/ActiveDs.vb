' Stand-in for the COM interop assembly of activeds.tlb (ADSI), which is Windows-only and served by no registry.
' It holds only the large-integer types the project uses: IADsLargeInteger and its coclass LargeIntegerClass.
Public Interface IADsLargeInteger
    Property HighPart() As Integer
    Property LowPart() As Integer
End Interface

Public Class LargeIntegerClass
    Implements IADsLargeInteger

    Private _highPart As Integer
    Private _lowPart As Integer

    Public Property HighPart() As Integer Implements IADsLargeInteger.HighPart
        Get
            Return _highPart
        End Get
        Set(ByVal value As Integer)
            _highPart = value
        End Set
    End Property

    Public Property LowPart() As Integer Implements IADsLargeInteger.LowPart
        Get
            Return _lowPart
        End Get
        Set(ByVal value As Integer)
            _lowPart = value
        End Set
    End Property
End Class
