Imports System.ComponentModel

Public Class classAutoWork
    Public bgInDevice As New BackgroundWorker
    Public bgEjectDevice As New BackgroundWorker
    Sub dmStartEventWatcher()
        Try
            ' RunWorkerAsync throws if the worker is still running, so each worker is started only
            ' when idle. A second call while both are running does nothing.
            If Not bgInDevice.IsBusy Then bgInDevice.RunWorkerAsync()
            If Not bgEjectDevice.IsBusy Then bgEjectDevice.RunWorkerAsync()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Sub dmTest()
        MessageBox.Show("sd")

    End Sub
    Public Sub New()
        ' Handlers are attached once here, so restarting a worker later reuses them and does not
        ' add duplicates.
        AddHandler bgInDevice.DoWork, AddressOf dmbgInDevice_DoWork
        AddHandler bgInDevice.RunWorkerCompleted, AddressOf dmbgInDevice_RunWorkerCompleted

        AddHandler bgEjectDevice.DoWork, AddressOf dmbgEjectDevice_DoWork
        AddHandler bgEjectDevice.RunWorkerCompleted, AddressOf dmbgEjectDevice_RunWorkerCompleted
    End Sub
#Region "Detect IN Device"
    Private Sub dmbgInDevice_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' This runs on the worker thread. The watcher is created, used for one event and disposed
        ' within this call, so each run of the worker handles a single arrival.
        Dim watcher As System.Management.ManagementEventWatcher = New System.Management.ManagementEventWatcher()
        Dim query As System.Management.WqlEventQuery = New System.Management.WqlEventQuery("SELECT * FROM Win32_VolumeChangeEvent WHERE EventType = 2")
        AddHandler watcher.EventArrived, AddressOf watcher_EventArrived
        watcher.Query = query
        ' Start listening for events
        watcher.Start()
        ' Do something while waiting for events
        MessageBox.Show("ok started")
        ' This blocks the worker thread until the next matching event. The worker then completes
        ' and dmbgInDevice_RunWorkerCompleted runs.
        watcher.WaitForNextEvent()
        watcher.Stop()
        RemoveHandler watcher.EventArrived, AddressOf watcher_EventArrived
        watcher.Dispose()

    End Sub

    Private Sub watcher_EventArrived(sender As Object, e As System.Management.EventArrivedEventArgs)
        ' Get the Event object and display it
        Dim eventObject As System.Management.ManagementBaseObject
        eventObject = e.NewEvent
        Dim p As System.Management.PropertyDataCollection.PropertyDataEnumerator = eventObject.Properties.GetEnumerator()
        ' Each event property produces two dialogs, first its name and then its value.
        Do While p.MoveNext()
            MessageBox.Show(p.Current.Name)
            MessageBox.Show(p.Current.Value)
        Loop
    End Sub
    Private Sub dmbgInDevice_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MessageBox.Show("yes")
    End Sub
#End Region
#Region "Detect Out Device"
    Private Sub dmbgEjectDevice_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim watcher As System.Management.ManagementEventWatcher = New System.Management.ManagementEventWatcher()
        ' WITHIN 2 makes WMI poll every 2 seconds for deleted Win32_USBHub instances, so a removal
        ' can be noticed up to about two seconds late.
        Dim query As System.Management.WqlEventQuery = New System.Management.WqlEventQuery("SELECT * FROM __InstanceDeletionEvent WITHIN 2 WHERE TargetInstance ISA 'Win32_USBHub'")
        AddHandler watcher.EventArrived, AddressOf watcher_EventRemoved
        watcher.Query = query
        ' Start listening for events
        watcher.Start()
        watcher.WaitForNextEvent()
        watcher.Stop()
        RemoveHandler watcher.EventArrived, AddressOf watcher_EventRemoved
        watcher.Dispose()
    End Sub
    Private Sub watcher_EventRemoved(sender As Object, e As System.Management.EventArrivedEventArgs)
    End Sub
    Private Sub dmbgEjectDevice_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' IsBusy is already false when this handler runs, so the eject watcher is started again.
        ' The arrival watcher is restarted too if its own run has finished.
        dmStartEventWatcher()
        MessageBox.Show("Device Eject")
    End Sub
#End Region
End Class
