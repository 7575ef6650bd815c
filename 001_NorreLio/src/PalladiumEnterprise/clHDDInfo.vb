' Returns an identifier for this machine: the serial number of the physical disk holding the
' Windows folder, found through WMI, or the machine name when that lookup fails or yields nothing.
' Each logical drive letter is first mapped to its physical disk through the partition
' associations, and the system drive's disk is then matched against the physical-media entries.
Imports System.Management

Namespace NorreLio.PalladiumEnterprise
Public Class clHDDInfo

    Public Function GetSerialOrName() As String
        Dim ret As String = ""
        Try
            ' The first two characters of windir give the system drive, such as C:.
            Dim windrive As String = Environment.GetEnvironmentVariable("windir").Substring(0, 2)
            Dim driveLetter21 As New Dictionary(Of String, String)
            ' Walks from disk to partition to logical disk to map each drive letter to its
            ' physical disk DeviceID.
            For Each diskDrive As ManagementObject In (New ManagementObjectSearcher("select DeviceID, MediaType,InterfaceType from Win32_DiskDrive")).Get
                For Each partition As ManagementObject In (New ManagementObjectSearcher(String.Format("associators of {{Win32_DiskDrive.DeviceID='{0}'}} where AssocClass = Win32_DiskDriveToDiskPartition", diskDrive("DeviceID")))).Get()
                    If partition IsNot Nothing Then
                        For Each partit As ManagementObject In (New ManagementObjectSearcher(String.Format("associators of {{Win32_DiskPartition.DeviceID='{0}'}} where AssocClass= Win32_LogicalDiskToPartition", partition("DeviceID")))).Get()
                            If partit IsNot Nothing Then
                                Dim logicalDiskEnum As ManagementObjectCollection.ManagementObjectEnumerator = (New ManagementObjectSearcher(String.Format("select DeviceID from Win32_LogicalDisk where Name='{0}'", partit("Name")))).Get().GetEnumerator()
                                logicalDiskEnum.MoveNext()
                                Dim logicalDisk As ManagementObject = CType(logicalDiskEnum.Current, ManagementObject)
                                driveLetter21.Add(CStr(logicalDisk("DeviceID")), CStr(diskDrive("DeviceID")))
                            End If
                        Next
                    End If
                Next
            Next
            Dim drivename As String = String.Empty
            ' If the system drive is not in the map, drivename becomes Nothing and the Trim below
            ' throws, which ends in the fallback.
            driveLetter21.TryGetValue(windrive, drivename)
            Dim ms As New ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
            Dim col As ManagementObjectCollection = ms.Get()
            For Each DiskMedia As ManagementObject In col
                ' A physical-media Tag is compared with the disk DeviceID, and the first non-blank
                ' serial wins.
                If Convert.ToString(DiskMedia("Tag")).Trim = drivename.Trim AndAlso DiskMedia("SerialNumber") IsNot Nothing Then
                    ret = DiskMedia("SerialNumber").ToString().Trim
                    If Len(ret) > 0 Then Exit For
                End If
            Next
            ' A blank serial is forced into the catch so the machine name is used instead.
            If Len(ret) = 0 Then Throw New Exception("Hardware Code is blank")
        Catch ex As Exception
            ret = Environment.MachineName()
        End Try
        Return ret
    End Function
End Class
End Namespace
