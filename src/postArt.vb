Imports System.Threading

''' <summary>
''' The article posting job that Form1 schedules: its time, its row in the job list and the
''' account's site list.
''' </summary>
Public Class postArt

    Public postarttime As Date
    Public postItemId As Int16
    Public postpbweb As String
    Private _workerThread As Thread

    ''' <summary>
    ''' Runs the posting job on a background thread.
    ''' </summary>
    Public Sub postarticlestart()
        _workerThread = New Thread(AddressOf RunPostJob)
        _workerThread.IsBackground = True
        _workerThread.Start()
    End Sub

    ''' <summary>
    ''' The posting job: it waits for its time.
    ''' </summary>
    Private Sub RunPostJob()
        Do While Now < postarttime
            Thread.Sleep(500)
        Loop
    End Sub
End Class
