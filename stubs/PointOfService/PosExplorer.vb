' Stand-in for POS for .NET (Microsoft.PointOfService): device discovery. PosExplorer reads the device
' configuration XML whose path stands in the value Configuration under HKLM\SOFTWARE\POSfor.NET and
' creates simulated devices bound to its entries.
Imports Microsoft.Win32

''' <summary>The device type names GetDevices takes.</summary>
Public NotInheritable Class DeviceType
    Public Const PosPrinter As String = "PosPrinter"
    Public Const CashDrawer As String = "CashDrawer"
    Public Const LineDisplay As String = "LineDisplay"
End Class

''' <summary>One configured device: a Device element of the configuration file.</summary>
Public Class DeviceInfo
    Friend ReadOnly Properties As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Property Type As String
    Public Property ServiceObjectName As String
    Public Property LogicalNames As String() = New String() {}
    Public Property HardwarePath As String = ""
    Public Property HardwareId As String = ""
    Public Property Description As String = ""

    ''' <summary>A Property value of the device's configuration, or the given default.</summary>
    Friend Function Setting(ByVal name As String, ByVal fallback As String) As String
        Dim value As String = Nothing
        If Properties.TryGetValue(name, value) Then Return value
        Return fallback
    End Function
End Class

Public Class DeviceCollection
    Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of DeviceInfo)

    Friend Sub New(ByVal list As IList(Of DeviceInfo))
        MyBase.New(list)
    End Sub
End Class

Public Class DeviceChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property Device As DeviceInfo

    Public Sub New(ByVal device As DeviceInfo)
        Me.Device = device
    End Sub
End Class

Public Delegate Sub DeviceChangedEventHandler(ByVal sender As Object, ByVal e As DeviceChangedEventArgs)

Public NotInheritable Class PosExplorer
    Private Const ConfigurationValue As String = "Configuration"
    Private ReadOnly synchronizingObject As ISynchronizeInvoke

    ''' <summary>Raised when a device is plugged in; simulated devices never are.</summary>
    Public Event DeviceAddedEvent As DeviceChangedEventHandler
    Public Event DeviceRemovedEvent As DeviceChangedEventHandler

    Public Shared ReadOnly Property PosRegistryKey As String
        Get
            Return "SOFTWARE\POSfor.NET"
        End Get
    End Property

    ''' <summary>Device events of the devices this explorer creates go through synchronizingObject.</summary>
    Public Sub New(ByVal synchronizingObject As ISynchronizeInvoke)
        Me.synchronizingObject = synchronizingObject
    End Sub

    ''' <summary>
    ''' The configuration file named in the registry. Where the value is missing, or names no file,
    ''' the file shipped beside this assembly is registered, as a setup would.
    ''' </summary>
    Friend Shared Function ConfigurationFile() As String
        ' CreateSubKey opens the key for writing even when the value is already there, so this
        ' call needs write access to HKLM. POS for .NET only reads its configuration.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(PosRegistryKey)
            Dim path As String = TryCast(key.GetValue(ConfigurationValue), String)
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
                path = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PosExplorer).Assembly.Location), "PosConfig.xml")
                key.SetValue(ConfigurationValue, path)
            End If
            Return path
        End Using
    End Function

    ''' <summary>
    ''' The compatibility argument is ignored here, while POS for .NET filters the devices by it.
    ''' The configuration file is also loaded afresh on every call.
    ''' </summary>
    Public Function GetDevices(ByVal type As String, ByVal compatibility As DeviceCompatibilities) As DeviceCollection
        Dim found As New List(Of DeviceInfo)
        Dim doc As New XmlDocument()
        doc.Load(ConfigurationFile())
        For Each so As XmlElement In doc.SelectNodes("/PointOfServiceConfig/ServiceObject")
            If Not String.Equals(so.GetAttribute("Type"), type, StringComparison.OrdinalIgnoreCase) Then Continue For
            For Each dev As XmlElement In so.SelectNodes("Device")
                Dim info As New DeviceInfo With {
                    .Type = so.GetAttribute("Type"),
                    .ServiceObjectName = so.GetAttribute("Name"),
                    .HardwarePath = dev.GetAttribute("HardwarePath"),
                    .HardwareId = dev.GetAttribute("HardwareId")}
                Dim names As New List(Of String)
                For Each logical As XmlElement In dev.SelectNodes("LogicalName")
                    names.Add(logical.GetAttribute("Name"))
                Next
                info.LogicalNames = names.ToArray()
                For Each prop As XmlElement In dev.SelectNodes("Property")
                    info.Properties(prop.GetAttribute("Name")) = prop.GetAttribute("Value")
                Next
                info.Description = info.Setting("Description", "")
                found.Add(info)
            Next
        Next
        Return New DeviceCollection(found)
    End Function

    ''' <summary>A new simulated device of the device's type, bound to its configuration.</summary>
    Public Function CreateInstance(ByVal device As DeviceInfo) As PosDevice
        ' Devices are created from their type alone, each as one of the three simulated classes.
        ' POS for .NET instead loads the service object that the configuration names.
        Select Case device.Type.ToLowerInvariant()
            Case "posprinter"
                Return New PosPrinter(device, synchronizingObject)
            Case "cashdrawer"
                Return New CashDrawer(device, synchronizingObject)
            Case "linedisplay"
                Return New LineDisplay(device, synchronizingObject)
        End Select
        Throw New PosControlException("No service object for device type " & device.Type, ErrorCode.NoService)
    End Function
End Class

Public Class PosControlException
    Inherits Exception

    Public ReadOnly Property ErrorCode As ErrorCode
    Public ReadOnly Property ErrorCodeExtended As Integer

    Public Sub New(ByVal message As String, ByVal errorCode As ErrorCode)
        Me.New(message, errorCode, 0)
    End Sub

    Public Sub New(ByVal message As String, ByVal errorCode As ErrorCode, ByVal errorCodeExtended As Integer)
        MyBase.New(message)
        Me.ErrorCode = errorCode
        Me.ErrorCodeExtended = errorCodeExtended
    End Sub
End Class

Public Class StatusUpdateEventArgs
    Inherits EventArgs

    Public ReadOnly Property Status As Integer

    Public Sub New(ByVal status As Integer)
        Me.Status = status
    End Sub
End Class

Public Class DeviceErrorEventArgs
    Inherits EventArgs

    Public ReadOnly Property ErrorCode As ErrorCode
    Public ReadOnly Property ErrorCodeExtended As Integer

    Public Sub New(ByVal errorCode As ErrorCode, ByVal errorCodeExtended As Integer)
        Me.ErrorCode = errorCode
        Me.ErrorCodeExtended = errorCodeExtended
    End Sub
End Class

Public Class OutputCompleteEventArgs
    Inherits EventArgs

    Public ReadOnly Property OutputId As Integer

    Public Sub New(ByVal outputId As Integer)
        Me.OutputId = outputId
    End Sub
End Class

Public Delegate Sub StatusUpdateEventHandler(ByVal sender As Object, ByVal e As StatusUpdateEventArgs)
Public Delegate Sub DeviceErrorEventHandler(ByVal sender As Object, ByVal e As DeviceErrorEventArgs)
Public Delegate Sub OutputCompleteEventHandler(ByVal sender As Object, ByVal e As OutputCompleteEventArgs)
