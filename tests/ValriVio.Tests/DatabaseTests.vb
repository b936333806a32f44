Imports System.IO
Imports ValriVio.Common
Imports ValriVio.Managers

''' <summary>
''' The database for every test that needs one: Ready() joins Servers.Server to the core library
''' (once per process) and points the SQL Server stand-in at a fresh database file in a new temp
''' folder, made from dbTeam.sql on first use, with the caches emptied.
''' </summary>
Public Module Database

    Private m_Joined As Boolean
    Private m_Folder As String

    Public Sub Ready()
        If Not m_Joined Then Servers.Server.Initialize()
        m_Joined = True
        If m_Folder IsNot Nothing Then Directory.Delete(m_Folder, True)
        m_Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(m_Folder)
        AppDomain.CurrentDomain.SetData("DataDirectory", m_Folder & Path.DirectorySeparatorChar)
        For Each d As Domains In [Enum].GetValues(GetType(Domains))
            Cache.Invalidate(d)
        Next
        MyCache.StoreUser(Nothing)
    End Sub

End Module

Public Class DatabaseTests

    Public Sub New()
        Database.Ready()
    End Sub

    <Fact>
    Public Sub TaskRoundTripsThroughItsManager()
        Dim task As New Business.Task With {.Summary = "It's done", .Datestamp = #3/5/2010 1:04:05 PM#, .IsDeleted = True, .Progress = 12.5}
        Dim id As Integer = TaskManager.Insert(task)
        Assert.True(id > 0)

        Dim back As Business.Task = TaskManager.GetByPrimaryKey(id)
        Assert.Equal("It's done", back.Summary)
        Assert.Equal(#3/5/2010 1:04:05 PM#, back.Datestamp)
        Assert.True(back.IsDeleted)
        Assert.Equal(12.5, back.Progress)
    End Sub

End Class
