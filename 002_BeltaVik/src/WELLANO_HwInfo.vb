#If proj <> "db" Then
Imports System.Management

Public Class WELLANO_HwInfo

    ''' <summary>
    ''' Tries processor id, then disk serial, then volume serial, prefixing A, B or C for the
    ''' source. If none passes, the result is "C" with the last value obtained.
    ''' </summary>
    Public Function GetMachineID() As String

        ' Errors from WMI or StatusOk resume at the next statement, so a failing source falls
        ' through to the next one.
        On Error Resume Next

        Dim machineId As String = ""
        Dim source As String

        machineId = ProcessorId()
        source = "A"
        If (StatusOk(machineId)) Then GoTo MachineIdDone

        machineId = HDDSerialNumber()
        source = "B"
        If (StatusOk(machineId)) Then GoTo MachineIdDone

        machineId = VolSerialNumber()
        source = "C"
        If (StatusOk(machineId)) Then GoTo MachineIdDone

MachineIdDone:
        GetMachineID = source & machineId

    End Function

    ''' <summary>
    ''' Accepts only a trimmed value that reads as a positive hex number; the trimmed text is
    ''' written back through ByRef. Text that is not hex or is too long raises an error.
    ''' </summary>
    Private Function StatusOk(ByRef Number As String) As Boolean
        Number = Trim(Number)
        If (LCase(Number) = "none" Or Number = "") Then Exit Function
        If (CLng("&H" & Number) > 0) Then StatusOk = True
    End Function

    Public Function BiosSerialNumber() As String
        Dim objMOC As ManagementClass
        Dim objMO As ManagementObject
        Dim ret As String

        objMOC = New ManagementClass("Win32_BIOS")
        For Each objMO In objMOC.GetInstances()
            ret = Convert.ToString(objMO.Properties("SerialNumber").Value)
            Return ret
        Next

        Return String.Empty

    End Function
    Public Function ProcessorId() As String
        Dim objMOC As ManagementClass
        Dim objMO As ManagementObject
        Dim ret As String

        objMOC = New ManagementClass("Win32_Processor")
        For Each objMO In objMOC.GetInstances()
            ' ProcessorType 3 is a central processor in Win32_Processor.
            If Convert.ToInt16(objMO.Properties("ProcessorType").Value) = 3 Then
                ret = Convert.ToString(objMO.Properties("ProcessorId").Value)
                Return ret
            End If
        Next
        Return String.Empty

    End Function

    Public Function HDDSerialNumberOld() As String
        Dim objMOC As ManagementClass
        Dim objMO As ManagementObject
        Dim ret As String

        objMOC = New ManagementClass("Win32_PhysicalMedia")
        For Each objMO In objMOC.GetInstances()

            If Convert.ToInt16(objMO.Properties("MediaType").Value) = 29 Then
                ret = Convert.ToString(objMO.Properties("SerialNumber").Value)
                Return ret
            End If
        Next
        Return String.Empty

    End Function

    Public Function HDDSerialNumber() As String
        Dim Match As ManagementObject

        Dim objMOS As New ManagementObjectSearcher(
                "SELECT * FROM Win32_PhysicalMedia where MediaType=29")

        For Each Match In objMOS.Get()
            If Match.Properties("SerialNumber") IsNot Nothing Then
                Return Convert.ToString(Match.Properties("SerialNumber").Value)
            End If
        Next

        Return String.Empty

    End Function

    Public Function VolSerialNumber() As String
        Dim objMOC As ManagementClass
        Dim objMO As ManagementObject

        objMOC = New ManagementClass("Win32_LogicalDisk")

        For Each objMO In objMOC.GetInstances()


            ' DriveType 3 is a local fixed disk; only the first one found is used.
            If Convert.ToString(objMO.Properties("DriveType").Value) = 3# Then
                Return Convert.ToString(objMO.Properties("VolumeSerialNumber").Value)
            End If
        Next

        Return String.Empty

    End Function


End Class
#End If
