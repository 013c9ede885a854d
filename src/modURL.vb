Imports System.IO

Module modURL


    Public Function DownloadData(_URL As String, _FILE As String, timeout_msec As Integer) As Byte()
        ' Function to download Data from a URL to a local file
        ' e.g.: DownloadData("http://test.com/blah.zip", "C:\blah.zip",20000)

        Try
            ' DownloadFile is called with overwrite False and would throw on an existing file. A
            ' missing file here is ignored.
            My.Computer.FileSystem.DeleteFile(_FILE)
        Catch ex As Exception

        End Try


        Try
            My.Computer.Network.DownloadFile(_URL, _FILE, "", "", False, timeout_msec, True)
            Dim buf0 As Byte() = My.Computer.FileSystem.ReadAllBytes(_FILE)
            Return buf0
        Catch ex As Exception

        End Try

        ' Any failure to download or read yields Nothing, never an exception.
        Return Nothing

    End Function

End Module
