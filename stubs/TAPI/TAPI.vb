' Stand-in for Windows' TAPI telephony service, which CYDEDEX makes by CreateObject("TAPI.TAPI.1").
' A device's host is not rebuilt here: this plain stand-in only lets the dialer run. Its lines are
' this machine's setting TAPI_ADDRESSES, line names separated by ';' (unset: no line), and a call
' goes out as one line on standard output, e.g. "TAPI Connect: Büro -> 0301234567".
<ProgId("TAPI.TAPI.1")>
Public Class TAPI
    Public ReadOnly Property Addresses As Addresses

    Public Sub Initialize()
        _Addresses = New Addresses(Environment.GetEnvironmentVariable("TAPI_ADDRESSES"))
    End Sub
End Class

Public Class Addresses
    Private ReadOnly Leitungen As New List(Of Address)

    Public Sub New(Namen As String)
        For Each Name In (Namen & "").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            Leitungen.Add(New Address(Name))
        Next
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Leitungen.Count
        End Get
    End Property

    ' TAPI counts its collections from 1.
    Default Public ReadOnly Property Item(Index As Integer) As Address
        Get
            Return Leitungen(Index - 1)
        End Get
    End Property
End Class

Public Class Address
    Public ReadOnly Property AddressName As String

    Public Sub New(Name As String)
        AddressName = Name
    End Sub

    Public Function CreateCall(DestAddress As String, MediaType As Integer, AddressType As Integer) As BasicCallControl
        Return New BasicCallControl(Me, DestAddress)
    End Function
End Class

Public Class BasicCallControl
    Private ReadOnly Leitung As Address
    Private ReadOnly Nummer As String

    Public Sub New(Address As Address, DestAddress As String)
        Leitung = Address
        Nummer = DestAddress
    End Sub

    Public Sub Connect(Sync As Boolean)
        Console.WriteLine("TAPI Connect: " & Leitung.AddressName & " -> " & Nummer)
    End Sub
End Class
