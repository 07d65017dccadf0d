Imports System
Imports System.Security
Imports System.Security.AccessControl
Imports System.IO

Module AccessControl
    ''' <summary>
    ''' Adds an allow or deny rule for Account to the directory's access list. Nothing changes on
    ''' disk until SetAccessControl writes the list back. FileName must name a directory.
    ''' </summary>
    Sub AddDirectorySecurity(ByVal FileName As String, _
    ByVal Account As String, _
    ByVal Rights As FileSystemRights, _
    ByVal ControlType As AccessControlType)

        ' Create a new DirectoryInfo object.
        Dim dInfo As New DirectoryInfo(FileName)

        ' Get a DirectorySecurity object that represents the 
        ' current security settings.
        Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()

        ' Add the FileSystemAccessRule to the security settings.
        dSecurity.AddAccessRule(New FileSystemAccessRule(Account, _
                                                        Rights, _
                                                        ControlType))

        ' Set the new access settings.
        dInfo.SetAccessControl(dSecurity)

    End Sub


    ''' <summary>
    ''' Takes the given rights away from a matching rule. When no rule matches, the list is written
    ''' back unchanged and no error is raised.
    ''' </summary>
    Sub RemoveDirectorySecurity(ByVal FileName As String, _
    ByVal Account As String, _
    ByVal Rights As FileSystemRights, _
    ByVal ControlType As AccessControlType)

        ' Create a new DirectoryInfo object.
        Dim dInfo As New DirectoryInfo(FileName)

        ' Get a DirectorySecurity object that represents the 
        ' current security settings.
        Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()

        ' Remove the FileSystemAccessRule from the security settings.
        dSecurity.RemoveAccessRule(New FileSystemAccessRule(Account, _
                                                        Rights, _
                                                        ControlType))

        ' Set the new access settings.
        dInfo.SetAccessControl(dSecurity)

    End Sub
End Module
