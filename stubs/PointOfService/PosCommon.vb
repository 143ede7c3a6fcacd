' Stand-in for POS for .NET (Microsoft.PointOfService): the common part of the simulated devices. Open,
' Claim, DeviceEnabled, Release and Close move through the UPOS states; a call in the wrong state throws
' PosControlException with the UPOS code. Events go to the handlers through the program's form, in order,
' and are held while FreezeEvents is True.

Public MustInherit Class PosDevice
End Class

Public MustInherit Class PosCommon
    Inherits PosDevice

    Protected ReadOnly Info As DeviceInfo
    Private ReadOnly synchronizingObject As ISynchronizeInvoke
    Private ReadOnly pendingEvents As New Queue(Of Action)
    Private mState As ControlState = ControlState.Closed
    Private mClaimed As Boolean
    Private mEnabled As Boolean
    Private mFreezeEvents As Boolean
    Private mPowerNotify As PowerNotification = PowerNotification.Disabled
    Private mCheckHealthText As String = ""

    Public Event StatusUpdateEvent As StatusUpdateEventHandler

    Protected Sub New(ByVal info As DeviceInfo, ByVal synchronizingObject As ISynchronizeInvoke)
        Me.Info = info
        Me.synchronizingObject = synchronizingObject
    End Sub

    ''' <summary>An exclusive device must be claimed before it is enabled or used.</summary>
    Protected Overridable ReadOnly Property Exclusive As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Shared Function Failure(ByVal code As ErrorCode, ByVal message As String, Optional ByVal extended As Integer = 0) As PosControlException
        Return New PosControlException(message, code, extended)
    End Function

    Protected Sub RequireOpen()
        If mState = ControlState.Closed Then Throw Failure(ErrorCode.Closed, "The device is closed.")
    End Sub

    Protected Sub RequireClaimed()
        RequireOpen()
        If Exclusive AndAlso Not mClaimed Then Throw Failure(ErrorCode.NotClaimed, "The device is not claimed.")
    End Sub

    Protected Sub RequireEnabled()
        RequireClaimed()
        If Not mEnabled Then Throw Failure(ErrorCode.Disabled, "The device is disabled.")
    End Sub

    ''' <summary>Sets a property the program writes, so that it reads back the value written.</summary>
    Protected Sub Store(Of T)(ByRef field As T, ByVal value As T, Optional ByVal valid As Boolean = True)
        RequireOpen()
        If Not valid Then Throw Failure(ErrorCode.Illegal, "The value " & value.ToString() & " is not supported.")
        field = value
    End Sub

    Public Overridable Sub Open()
        If mState <> ControlState.Closed Then Throw Failure(ErrorCode.Illegal, "The device is already open.")
        mState = ControlState.Idle
    End Sub

    Public Overridable Sub Close()
        RequireOpen()
        mEnabled = False
        mClaimed = False
        mFreezeEvents = False
        mPowerNotify = PowerNotification.Disabled
        SyncLock pendingEvents
            pendingEvents.Clear()
        End SyncLock
        mState = ControlState.Closed
    End Sub

    Public Sub Claim(ByVal timeout As Integer)
        RequireOpen()
        If timeout < -1 Then Throw Failure(ErrorCode.Illegal, "The timeout must be -1 or more.")
        ' Claim here succeeds at once and never checks for other programs, so the timeout is only
        ' range-checked. In UPOS, a device claimed elsewhere can make Claim wait up to the timeout
        ' and then fail.
        mClaimed = True
    End Sub

    Public Sub Release()
        RequireOpen()
        If Not mClaimed Then Throw Failure(ErrorCode.Illegal, "The device is not claimed.")
        mEnabled = False
        mClaimed = False
    End Sub

    Public ReadOnly Property State As ControlState
        Get
            ' State here is only ever Closed, Idle or Busy, where Busy comes from a subclass
            ' overriding Busy. This stub never reports the Error state that UPOS defines.
            Return If(mState <> ControlState.Closed AndAlso Busy, ControlState.Busy, mState)
        End Get
    End Property

    ''' <summary>True while output is still queued.</summary>
    Protected Overridable ReadOnly Property Busy As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Claimed As Boolean
        Get
            Return mClaimed
        End Get
    End Property

    Public Property DeviceEnabled As Boolean
        Get
            Return mEnabled
        End Get
        Set(ByVal value As Boolean)
            RequireClaimed()
            If value AndAlso Not mEnabled AndAlso mPowerNotify = PowerNotification.Enabled Then
                QueueStatusUpdate(PowerState.Online)
            End If
            mEnabled = value
        End Set
    End Property

    Public Property FreezeEvents As Boolean
        Get
            Return mFreezeEvents
        End Get
        Set(ByVal value As Boolean)
            RequireOpen()
            mFreezeEvents = value
            If Not value Then PostDelivery()
        End Set
    End Property

    Public Property PowerNotify As PowerNotification
        Get
            Return mPowerNotify
        End Get
        Set(ByVal value As PowerNotification)
            RequireOpen()
            If mEnabled Then Throw Failure(ErrorCode.Illegal, "PowerNotify can change only while the device is disabled.")
            If value <> PowerNotification.Disabled AndAlso value <> PowerNotification.Enabled Then Throw Failure(ErrorCode.Illegal, "Unknown PowerNotify value.")
            mPowerNotify = value
        End Set
    End Property

    Public ReadOnly Property PowerState As PowerState
        Get
            Return If(mEnabled AndAlso mPowerNotify = PowerNotification.Enabled, PowerState.Online, PowerState.Unknown)
        End Get
    End Property

    ''' <summary>
    ''' Statistics capabilities are fixed at False, and this stub has none of the statistics or
    ''' DirectIO members that PosCommon has in POS for .NET.
    ''' </summary>
    Public ReadOnly Property CapPowerReporting As PowerReporting = PowerReporting.Standard
    Public ReadOnly Property CapStatisticsReporting As Boolean = False
    Public ReadOnly Property CapUpdateStatistics As Boolean = False

    Public ReadOnly Property CheckHealthText As String
        Get
            Return mCheckHealthText
        End Get
    End Property

    ''' <summary>Runs the simulated device's self test at the level asked for and tells its outcome.</summary>
    Public Function CheckHealth(ByVal level As HealthCheckLevel) As String
        RequireEnabled()
        If level < HealthCheckLevel.Internal OrElse level > HealthCheckLevel.Interactive Then
            Throw Failure(ErrorCode.Illegal, "Unknown health check level " & CInt(level) & ".")
        End If
        mCheckHealthText = level.ToString() & " HCheck: " & RunHealthCheck(level)
        Return mCheckHealthText
    End Function

    Protected Overridable Function RunHealthCheck(ByVal level As HealthCheckLevel) As String
        Return "Successful"
    End Function

    Public ReadOnly Property DeviceName As String
        Get
            Return String.Join(";", Info.LogicalNames) & " (" & Info.HardwarePath & ")"
        End Get
    End Property

    Public ReadOnly Property DeviceDescription As String
        Get
            Return Info.Description
        End Get
    End Property

    Public ReadOnly Property ServiceObjectDescription As String
        Get
            Return Info.ServiceObjectName & ", simulated service object"
        End Get
    End Property

    Public ReadOnly Property ServiceObjectVersion As Version = New Version(1, 14, 1)

    Protected Sub QueueStatusUpdate(ByVal status As Integer)
        QueueEvent(Sub() RaiseEvent StatusUpdateEvent(Me, New StatusUpdateEventArgs(status)))
    End Sub

    ''' <summary>Events wait in order; they go out on the program's thread unless frozen.</summary>
    Protected Sub QueueEvent(ByVal raise As Action)
        SyncLock pendingEvents
            pendingEvents.Enqueue(raise)
        End SyncLock
        PostDelivery()
    End Sub

    Protected Sub Post(ByVal work As Action)
        ' With no synchronizing object, work runs on the caller's thread inside the call that
        ' queued it, so event handlers run before that call returns. POS for .NET raises its
        ' events from a thread of its own instead.
        If synchronizingObject Is Nothing Then
            work()
        Else
            synchronizingObject.BeginInvoke(work, Nothing)
        End If
    End Sub

    Private Sub PostDelivery()
        Post(AddressOf DeliverEvents)
    End Sub

    Private Sub DeliverEvents()
        Do
            Dim raise As Action
            SyncLock pendingEvents
                If mFreezeEvents OrElse pendingEvents.Count = 0 Then Exit Sub
                raise = pendingEvents.Dequeue()
            End SyncLock
            raise()
        Loop
    End Sub
End Class
