' Stand-in for the eSellerate licence and purchase control (COM library ESELLERATECONTROL365Lib).
' Licensing and payment cannot be had here, so it always refuses and answers unpaid: no serial
' number validates, every activation, manual activation and purchase is refused, and it holds no
' serial numbers. Nothing passes the licence check through it.

''' <summary>The control as 004 names it.</summary>
Public Class eSellerClass

    ''' <summary>What every check, activation and purchase answers: refused (never 0, success, nor -1).</summary>
    Public Const Refused As Integer = -25

    Public Function ValidateSerialNumber(serialNumber As String, name As String, extra As String, publisherKey As String) As Integer
        Return Refused
    End Function

    ''' <summary>The serial as it is stored: trimmed and in capitals.</summary>
    Public Function StandardizeSerialNumber(serialNumber As String) As String
        Return UCase(Trim(serialNumber))
    End Function

    Public Function ActivateSerialNumber(publisherId As String, activationId As String, serialNumber As String, flags As Integer) As Integer
        Return Refused
    End Function

    Public Function ValidateActivation(publisherId As String, activationId As String, serialNumber As String) As Integer
        Return Refused
    End Function

    Public Function ManualActivateSerialNumber(publisherId As String, activationId As String, serialNumber As String, title As String, extra As String) As Integer
        Return Refused
    End Function

    Public Function Purchase(ParamArray args() As Object) As Integer
        Return Refused
    End Function

    Public Function GetSerialNumberCount() As Integer
        Return 0
    End Function

    Public Function GetSerialNumberKey(index As Integer) As String
        Return String.Empty
    End Function

    Public Function GetSerialNumber(index As Integer) As String
        Return String.Empty
    End Function

End Class

''' <summary>The control as 002 names it.</summary>
Public Class eSeller
    Inherits eSellerClass
End Class
