' Stand-in for POS for .NET (Microsoft.PointOfService): a simulated cash drawer. OpenDrawer opens it;
' WaitForDrawerClose closes it again, as a cashier would, and returns.

Public Class CashDrawer
    Inherits PosCommon

    Public Const StatusClosed As Integer = 0
    Public Const StatusOpen As Integer = 1

    Private mDrawerOpened As Boolean

    Friend Sub New(ByVal info As DeviceInfo, ByVal synchronizingObject As ISynchronizeInvoke)
        MyBase.New(info, synchronizingObject)
    End Sub

    ''' <summary>A cash drawer is sharable: it needs no claim.</summary>
    Protected Overrides ReadOnly Property Exclusive As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property CapStatus As Boolean = True
    Public ReadOnly Property CapStatusMultiDrawerDetect As Boolean = False

    Public ReadOnly Property DrawerOpened As Boolean
        Get
            Return mDrawerOpened
        End Get
    End Property

    Public Sub OpenDrawer()
        RequireEnabled()
        If Not mDrawerOpened Then
            mDrawerOpened = True
            QueueStatusUpdate(StatusOpen)
        End If
    End Sub

    Public Sub WaitForDrawerClose(ByVal beepTimeout As Integer, ByVal beepFrequency As Integer, ByVal beepDuration As Integer, ByVal beepDelay As Integer)
        RequireEnabled()
        If mDrawerOpened Then
            mDrawerOpened = False
            QueueStatusUpdate(StatusClosed)
        End If
    End Sub
End Class
