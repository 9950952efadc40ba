Module basFile

    ''' <summary>
    ''' The folder and the file name joined.
    ''' </summary>
    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFileName As String) As String
        Return System.IO.Path.Combine(strPath, strFileName)
    End Function

    Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFileName As String) As String
        Return pAdd_PathFile(strPath, strFileName)
    End Function

    ''' <summary>
    ''' The name of lorveLor.exe without its extension.
    ''' </summary>
    Public Function pGetApp2RouteExecuteName() As String
        Return System.IO.Path.GetFileNameWithoutExtension(basComm.pGetAppExeName)
    End Function

    Public Function pGetFilePathName2FileNameNet(ByVal strPathName As String) As String
        Return System.IO.Path.GetFileName(strPathName)
    End Function

    Public Function pGetFilePathName2PathNameNet(ByVal strPathName As String) As String
        Return System.IO.Path.GetDirectoryName(strPathName)
    End Function

    ''' <summary>
    ''' Deletes the file when it exists: ok when it is gone.
    ''' </summary>
    Public Function pFileDelete(ByVal strFileName As String, ByVal strDummy As String) As basComm.eRetCode

        Try
            If System.IO.File.Exists(strFileName) Then
                System.IO.File.Delete(strFileName)
            End If
            Return basComm.eRetCode.ok

        Catch ex As Exception
            Return basComm.eRetCode.failed
        End Try

    End Function

    ''' <summary>
    ''' Renames the file; with bolOverwrite False an existing target stays and failed comes back.
    ''' </summary>
    Public Function pFileRename(ByVal strFrom As String, ByVal strTo As String, ByVal bolOverwrite As Boolean) As basComm.eRetCode

        Try
            If System.IO.File.Exists(strTo) Then
                If Not bolOverwrite Then Return basComm.eRetCode.failed
                System.IO.File.Delete(strTo)
            End If

            System.IO.File.Move(strFrom, strTo)
            Return basComm.eRetCode.ok

        Catch ex As Exception
            Return basComm.eRetCode.failed
        End Try

    End Function

    Public Function pFileMove(ByVal strFrom As String, ByVal strTo As String) As basComm.eRetCode
        Return pFileRename(strFrom, strTo, True)
    End Function

    ''' <summary>
    ''' Creates the folder when it is missing.
    ''' </summary>
    Public Function pCreateFolder(ByVal strPath As String) As basComm.eRetCode

        Try
            System.IO.Directory.CreateDirectory(strPath)
            Return basComm.eRetCode.ok

        Catch ex As Exception
            Return basComm.eRetCode.failed
        End Try

    End Function

End Module
