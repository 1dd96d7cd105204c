' Stand-in for the enumerations of the ADODB COM library that the desktop program uses.
Namespace ADODB

    ''' <summary>
    ''' ADODB also defines connecting, executing and fetching states; this stub has only closed and
    ''' open.
    ''' </summary>
    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum ConnectModeEnum
        adModeUnknown = 0
        adModeRead = 1
        adModeWrite = 2
        adModeReadWrite = 3
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum StreamTypeEnum
        adTypeBinary = 1
        adTypeText = 2
    End Enum

End Namespace
