Imports System.IO

''' <summary>Copies of the Northwind sample that the build made beside the tests, for tests that write.</summary>
Public Module Sample

    Private ReadOnly copies As New List(Of String)

    ''' <summary>A new folder holding a copy of the sample as Northwind.mdb and as Northwind.mdf.</summary>
    Public Function CopyFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "northwind-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        copies.Add(folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Northwind.mdb"), Path.Combine(folder, "Northwind.mdb"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Northwind.mdb"), Path.Combine(folder, "Northwind.mdf"))
        Return folder
    End Function

    ''' <summary>Removes the folders that CopyFolder made.</summary>
    Public Sub RemoveCopies()
        For Each folder As String In copies
            Directory.Delete(folder, True)
        Next
        copies.Clear()
    End Sub

    ''' <summary>A CodeGenDataLib.DataLib on a copy of the sample, through the Jet or the SQL Server stand-in.</summary>
    Public Function NewDataLib(ByVal dbType As String) As CodeGenDataLib.DataLib
        Dim folder As String = CopyFolder()
        Dim db As New CodeGenDataLib.DataLib()
        db.DBType = dbType
        db.UID = "sa"
        db.Password = "secret"
        If dbType = "Microsoft Access" Then
            db.Filename = Path.Combine(folder, "Northwind.mdb")
        Else
            db.Servername = folder
            db.Catalog = "Northwind"
        End If
        Return db
    End Function
End Module
