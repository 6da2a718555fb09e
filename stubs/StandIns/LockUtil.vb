' Stand-in for LockUtil, the network licence lock (a hardware lock reached by IP, used through its
' COM library) that FenteTec and AGPUpgrade ask for their licence. It ALWAYS refuses, so both programs
' run in their demo mode: no lock number, no licence, no key, no users.
Imports System.Runtime.InteropServices

Namespace LockUtil

    ''' <summary>
    ''' The lock as the callers type it. CoClass lets them write New LockUtility.
    ''' </summary>
    <ComImport(), Guid("05E829B5-5FF9-4BE8-9ADE-1E0FC51B99CD"), CoClass(GetType(LockUtilityClass))> _
    Public Interface LockUtility
        Function GetLockNo(ByVal blnNetwork As Boolean, ByVal strLockNo As String) As String
        Function LockStatus(ByVal strProduct As String, ByVal blnNetwork As Boolean, ByVal strLockNo As String, ByRef strPKey As String) As Boolean
        Function NoOfUsers(ByVal strProduct As String, ByVal blnNetwork As Boolean, ByVal strLockNo As String) As Integer
    End Interface

    Public Class LockUtilityClass
        Implements LockUtility

        ''' <summary>
        ''' No lock is found: the serial number is empty.
        ''' </summary>
        Public Function GetLockNo(ByVal blnNetwork As Boolean, ByVal strLockNo As String) As String Implements LockUtility.GetLockNo
            Return ""
        End Function

        ''' <summary>
        ''' Never licensed: returns False and hands back an empty key.
        ''' </summary>
        Public Function LockStatus(ByVal strProduct As String, ByVal blnNetwork As Boolean, ByVal strLockNo As String, ByRef strPKey As String) As Boolean Implements LockUtility.LockStatus
            strPKey = ""
            Return False
        End Function

        ''' <summary>
        ''' No licensed users.
        ''' </summary>
        Public Function NoOfUsers(ByVal strProduct As String, ByVal blnNetwork As Boolean, ByVal strLockNo As String) As Integer Implements LockUtility.NoOfUsers
            Return 0
        End Function
    End Class

End Namespace
