''' <summary>
''' Drives the cash drawer panel through its buttons and the Drawer FreezeEvents menu, then checks
''' the DrawerStatusUpdateEvent lines in the events list. Opening the drawer and waiting for its
''' close must give exactly three status events in the order 2001, 1, 0. With events frozen the
''' Status=1 event is held back, and it must appear once events are unfrozen and Pump has run.
''' </summary>
Public Class DrawerTests
    Inherits ProgramTest

    <Fact>
    Public Sub OpenDrawerThenWaitCloseAddTwoEvents()
        With fMainForm.frmOposDrawer
            Click(._cmdDrawerOpen_0)
            Click(._cmdDrawerOpen_2)
            Click(.cmdDrawOpen)
            Assert.Contains("OpenDrawer-> OposSuccess", LastResult())
            Click(.cmdDrawerClose)
            Assert.Contains("WaitForDrawerClose-> OposSuccess", LastResult())
        End With
        Dim drawerEvents As List(Of String) = Events().Where(Function(line) line.Contains("DrawerStatusUpdateEvent-> Status=")).ToList()
        Assert.Equal(3, drawerEvents.Count)
        Assert.Contains("Status=2001", drawerEvents(0))
        ' The space after the digit keeps longer values that begin with the same digit from
        ' matching.
        Assert.Contains("Status=1 ", drawerEvents(1))
        Assert.Contains("Status=0 ", drawerEvents(2))
    End Sub

    <Fact>
    Public Sub FrozenEventsArriveWhenFreezeEventsTurnsFalse()
        With fMainForm.frmOposDrawer
            Click(._cmdDrawerOpen_0)
            Click(._cmdDrawerOpen_2)
            fMainForm.mnuDrawerFreezeEventsTrue.PerformClick()
            Click(.cmdDrawOpen)
        End With
        Assert.DoesNotContain(Events(), Function(line) line.Contains("DrawerStatusUpdateEvent-> Status=1 "))
        fMainForm.mnuDrawerFreezeEventsFalse.PerformClick()
        Pump()
        Assert.Contains(Events(), Function(line) line.Contains("DrawerStatusUpdateEvent-> Status=1 "))
    End Sub
End Class
