' Lists player, recording and station states as integers numbered from zero in declaration order.
Namespace RCPlayer

Public Enum EPlayerStatus As Integer
    ''' <summary>
    ''' Being zero, this is an unset status's default.
    ''' </summary>
    [PlayerIsNotReady]
    [PlayerStop]
    [RecordStop]
    [BassProblem]
    [RecordProblem]
    [WrongBassVersion]
    [WMALoadingProblem]
    [PlayerReady]
    [PlayerStartToConnect]
    [PlayerConnected]
    [StationConnectError]
    [StationLoadingInProgress]
    [StationBuffering]
    [ReadyToPlayStation]
    [StationPlaying]
    [SongInfoSync]
    [RecordStarted]
End Enum

End Namespace
