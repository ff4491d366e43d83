' Makes a dated copy of a file beside the original, with naming and collision choices kept in the
' per-user settings store that GetSetting and SaveSetting use. rename checks that the source
' exists, then DetermineNewFileName builds the target from InsertString's stamp plus the old name
' and extension, and CopyFile copies the file there. Each option getter reads the store on every
' access, so every name reflects the current settings. Most helpers log a failure and return an
' empty string or False; only CopyFile stores the exception and its message for the caller.
Imports NLog
Imports System.IO
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Reflection

Public Class Utility

    ''' <summary>
    ''' All three options are saved and read under this title, so changing it means values saved
    ''' earlier are no longer found.
    ''' </summary>
    Private Const RegistrySoftwareTitle As String = "FileStamper"

    ''' <summary>
    ''' Set only by CopyFile and never cleared, so after a later success it still holds the older
    ''' failure.
    ''' </summary>
    Private _ErrorCode As Exception
    Public ReadOnly Property ErrorCode() As Exception
        Get
            Return _ErrorCode
        End Get
    End Property
    Private _ErrorString As String
    Public ReadOnly Property ErrorString() As String
        Get
            Return _ErrorString
        End Get
    End Property

    ''' <summary>
    ''' Frame 1 is the method that called GetMyName, so from CopyFile this returns "CopyFile".
    ''' </summary>
    Private Function GetMyName() As String

        Dim st As StackFrame = New StackFrame(1)
        Dim sf As MethodBase = st.GetMethod()

        Return sf.Name
    End Function
    ''' <summary>
    ''' Frame 0 is this method itself, so frame 1, and the returned text, name the method that
    ''' invoked WhoCalledMe.
    ''' </summary>
    Private Function WhoCalledMe() As String

        Dim st As StackTrace = New StackTrace()
        Dim sf As StackFrame = st.GetFrame(1)
        Dim m As MethodBase
        m = sf.GetMethod()

        Return "I was called by: " + m.Name
    End Function
    Public Property FileNamingOption() As String
        Get
            Try
                ' Only "1" makes InsertString add the personal text; any other value, including
                ' the empty default, gives the stamp alone.
                If (GetSetting(RegistrySoftwareTitle, "Options", "Extension", "") <> "") Then
                    Return GetSetting(RegistrySoftwareTitle, "Options", "Extension", "")
                Else
                    Return ""
                End If
            Catch ex As Exception
                _Logger.Error(ex.Message)
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SaveSetting(RegistrySoftwareTitle, "Options", "Extension", value)
        End Set
    End Property
    Public Property PersonalizeOption() As String
        Get
            Try
                ' Used only when FileNamingOption is "1"; an empty value then leaves two
                ' underscores side by side.
                If (GetSetting(RegistrySoftwareTitle, "Options", "Personalization", "") <> "") Then
                    Return GetSetting(RegistrySoftwareTitle, "Options", "Personalization", "")
                Else
                    Return ""
                End If
            Catch ex As Exception
                _Logger.Error(ex.Message)
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            SaveSetting(RegistrySoftwareTitle, "Options", "Personalization", value)
        End Set
    End Property
    ''' <summary>
    ''' A missing key and a failed read both yield "2", which adds the time when the stamped name
    ''' already exists.
    ''' </summary>
    Public Property OverWriteOption() As String
        Get
            Try
                If (GetSetting(RegistrySoftwareTitle, "Options", "OverWriteOption", "") <> "") Then
                    Return GetSetting(RegistrySoftwareTitle, "Options", "OverWriteOption", "")
                Else
                    Return "2"

                End If
            Catch ex As Exception
                _Logger.Error(ex.Message)
                Return "2"
            End Try
        End Get
        Set(ByVal value As String)
            SaveSetting(RegistrySoftwareTitle, "Options", "OverWriteOption", value)
        End Set
    End Property
    ''' <summary>
    ''' Joins year, month and day with underscores, and adds hour, minute and second when
    ''' bIncludeTime is set. Without naming option "1" nothing follows the stamp, so it runs
    ''' straight into the file name; with "1" and text "ab" the prefix ends "_ab_".
    ''' </summary>
    Private Function InsertString(ByVal bIncludeTime As Boolean) As String
        Dim strMonth, strDay, strYear, strTime, strHour, strMinute, strSecond As String
        Dim strDate, strStamp, strPrefix As String
        Try
            strMonth = fixLengthto2(Now.Month)
            strYear = Now.Year
            strDay = fixLengthto2(Now.Day)
            strHour = fixLengthto2(Now.Hour)
            strMinute = fixLengthto2(Now.Minute)
            strSecond = fixLengthto2(Now.Second)
            strDate = strYear & "_" & strMonth & "_" & strDay
            strTime = strHour & "_" & strMinute & "_" & strSecond
            If bIncludeTime Then
                strStamp = strDate & "_" & strTime
            Else
                strStamp = strDate
            End If
            If FileNamingOption = "1" Then
                strPrefix = strStamp & "_" & PersonalizeOption & "_"
            Else
                strPrefix = strStamp
            End If
            Return strPrefix
        Catch ex As Exception
            _Logger.Error(ex.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Any length other than 2 gets exactly one leading zero, so 3 becomes "03" and 12 stays "12".
    ''' </summary>
    Private Function fixLengthto2(ByVal strValue As String) As String
        Dim strA As String
        strA = ""
        Try
            If Len(strValue) <> 2 Then
                strA = "0" & strValue
            Else
                Return strValue
            End If
            Return strA
        Catch ex As Exception
            _Logger.Error(ex.Message)
            Return ""
        End Try
    End Function

    Private Function DoesFileExist(ByVal strFile As String) As Boolean
        Try
            ' A malformed path throws here and is reported as False, the same as a missing file.
            Dim info As New System.IO.FileInfo(strFile)
            If info.Exists Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            _Logger.Error(ex.Message)
            Return False
        End Try
    End Function
    Public Function DetermineFolderName(ByVal strFileName As String) As String

        Try
            Dim info As New System.IO.FileInfo(strFileName)
            Return info.DirectoryName

        Catch ex As Exception
            _Logger.Error(ex.Message)
            Return ""
        End Try

    End Function

    Private _Logger As Logger = LogManager.GetCurrentClassLogger()
    ''' <summary>
    ''' The first candidate carries a date-only stamp, and a new name is built only when that name
    ''' is taken.
    ''' </summary>
    Public Function DetermineNewFileName(ByVal strFileName As String) As String
        Try
            Dim strNewFileName As String
            Dim FileObj As FileInfo
            Dim strNameWOExt As String = ""

            FileObj = New FileInfo(strFileName)
            strNameWOExt = System.IO.Path.GetFileNameWithoutExtension(strFileName)
            strNewFileName = DetermineFolderName(strFileName) & "\" & InsertString(False) & strNameWOExt & FileObj.Extension

            ' The stored option is compared with a number, so a non-numeric value throws and the
            ' method returns "". On "0" the taken name is kept and CopyFile then refuses to
            ' overwrite it. On "1" the same date-only name is rebuilt and overwritten. On "2" the
            ' time is added, so a second stamp of report.txt on one day gets a name that includes
            ' hours, minutes and seconds.
            If DoesFileExist(strNewFileName) Then
                'Cancel.
                If OverWriteOption = 0 Then

                ElseIf OverWriteOption = 1 Then
                    strNameWOExt = System.IO.Path.GetFileNameWithoutExtension(strFileName)
                    strNewFileName = DetermineFolderName(strFileName) & "\" & InsertString(False) & strNameWOExt & FileObj.Extension

                ElseIf OverWriteOption = 2 Then
                    strNameWOExt = System.IO.Path.GetFileNameWithoutExtension(strFileName)
                    strNewFileName = DetermineFolderName(strFileName) & "\" & InsertString(True) & strNameWOExt & FileObj.Extension
                End If
            End If
            Return strNewFileName
        Catch ex As Exception
            _Logger.Error(ex.Message)
            Return ""
        End Try
    End Function

    Private Function CopyFile(ByVal strFileName As String, ByVal strNewFileName As String) As Boolean
        Try
            Dim FileObj As FileInfo
            FileObj = New FileInfo(strFileName)

            ' With "0" an existing target throws, and that exception becomes ErrorCode and
            ' ErrorString. An empty target from DetermineNewFileName also fails here and is
            ' recorded the same way.
            If OverWriteOption = 0 Then
                FileObj.CopyTo(strNewFileName, False)
            Else
                FileObj.CopyTo(strNewFileName, True)
            End If
            Return True

        Catch ex As Exception
            _ErrorCode = ex
            _ErrorString = ex.Message
            _Logger.Error(ex.Message & "|" & GetMyName() & "|" & WhoCalledMe())
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A missing source skips every branch, so the function returns its default of False without
    ''' setting ErrorString. An exception caught here also returns False and leaves ErrorString
    ''' unchanged.
    ''' </summary>
    Public Function rename(ByVal strFile As String) As Boolean

        Try
            If DoesFileExist(strFile) Then
                Return CopyFile(strFile, DetermineNewFileName(strFile))
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
