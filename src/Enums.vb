''' <summary>
''' Defines shared enumerations for monitor and record modes, licensed module bit masks, product
''' identifiers, activity types, custom message opcodes, player lock bits and session states.
''' Further classes hold string keys and integer values for properties and for the TEM test
''' activity. Nothing here holds runtime state: every member is an enum, a constant or a shared
''' function. The two shared functions build player lock masks from PlayerLockStates and return them
''' as plain Integer values.
''' </summary>
<System.Serializable()> _
Public Class Enums

    ''' <summary>
    ''' Members run from 0 to 3, and PropertyNames.PhoneSystemMonitorMode is the matching property
    ''' key.
    ''' </summary>
    Public Enum PhoneSystemMonitorMode
        None = 0
        Monitor
        Whisper
        Intervene
    End Enum

    ''' <summary>
    ''' None is 0, Record is 1 and FreeRecord is 2, and PropertyNames.ActivityRecordMode is the
    ''' matching property key.
    ''' </summary>
    Public Enum ActivityRecordMode
        None = 0
        Record
        FreeRecord
    End Enum

    ''' <summary>
    ''' Item/Module type, applies to DSLL and DSLL-Student product
    ''' </summary>
    <Flags()> _
    Public Enum ModuleTypesDSLL
        ''' <summary>
        ''' Each member is a single bit, so a license can be a combined mask; for example,
        ''' BasicSystem Or Exam gives 33. The bit layout differs from ModuleTypes (Voting is 256
        ''' here but 64 there), so a mask built from one enum must not be read with the other.
        ''' </summary>
        BasicSystem = 1
        Grouping = 2
        Player = 4
        Video = 8
        Whiteboard = 16
        Exam = 32
        VideoLive = 64
        Blackboard = 128
        Voting = 256
    End Enum

    ''' <summary>
    ''' Item/Module type, applies to Study500, Study700, Study1100, Study1200, Study1280
    ''' </summary>
    <Flags()> _
    Public Enum ModuleTypes
        BasicSystem = 1
        BasicLanguage = 2
        AdvancedLanguage = 4
        VideoStreaming = 8
        BlackboardLMS = 16
        Exam = 32
        Voting = 64
        ''' <summary>
        ''' Bit 128 stays declared so that the later members keep their values.
        ''' </summary>
        Obsolete_Study1280 = 128 'action record is no longer controlled on the server side, the voip share is controlled directly in GUI
        APExam = 256
        ScienceLab = 512
        Mp3 = 1024
        TTS = 2048
        Whiteboard = 4096
        Interpreting = 8192
        InterpretingSTS = 16384
    End Enum

    ''' <summary>
    ''' Product instance IDs, mapped to the product code in DB.
    ''' </summary>
    Public Enum ProductID
        ''' <summary>
        ''' Values are set explicitly and are neither ordered nor contiguous, so member order does
        ''' not matter, but changing a number changes which code is matched.
        ''' </summary>
        Study500 = 90
        Study1100 = 63
        Study1200 = 92
        Study700 = 91
        Study1280 = 93
        StudyLiteStudent = 95
        StudyPrimary = 96
        DSLL = 59
        DSLLStudent = 60
        BellavexVoiceNet = 97
        CyreTec = 98
    End Enum

    ''' <summary>
    ''' Activity Types
    ''' </summary>
    Public Enum ActivityTypes
        ''' <summary>
        ''' After SelfAccess = 1 the members count up by one, so WebBrowsing is 2 and Pronounce is
        ''' 19. Interpreting restarts at 21, leaving 20 unused, and InterpretingSTS and VideoPairing
        ''' follow as 22 and 23.
        ''' </summary>
        SelfAccess = 1
        [WebBrowsing]
        [Tutoring]
        [ListeningComp]
        [Discussion]
        [ModelImitation]
        [ReadingPractice]
        [LaunchPad2]
        [APTest]
        [Exam]
        [ScienceLab]
        [RoundTable]
        [CustomActivity]
        ''' <summary>
        ''' TEM4 is 14 and TEM8 is 15 here, unlike TEMActivity.ActivityType, where they are 0 and 1.
        ''' </summary>
        [TEM4]
        [TEM8]
        [Vocab]
        [Exercise]
        [Telephone]
        [Pronounce]
        [Interpreting] = 21
        [InterpretingSTS]
        [VideoPairing]
    End Enum

    ''' <summary>
    ''' Opcode of GUICustomMessage
    ''' </summary>
    Public Enum GUICustomMessageType
        ''' <summary>
        ''' Opcodes run from 1 to 7 in declaration order, so inserting a member before
        ''' TEMActivityRequest renumbers every member after it.
        ''' </summary>
        RequestToChangeClassroom = 1
        StudentLicenseException
        SoundSettingInfo
        TempfileRemove
        LogFileCollect
        RequestTestID
        TEMActivityRequest
    End Enum

    ''' <summary>
    ''' Every named member is a distinct power of two meant to be combined with Or, although the
    ''' enum has no Flags attribute. All is 134217727, which sets the 27 low bits and so also covers
    ''' bit value 1, which no named member uses.
    ''' </summary>
    Public Enum PlayerLockStates
        [None] = 0
        Bookmarks = 2
        MenuOptions = 4
        MinimizeAndClose = 8
        Sidetone = 16
        Chat = 32
        Mute = 64
        Volume = 128
        PlayerTabs = 256
        PlayerPlayButton = 512
        PlayerRepeatButton = 1024
        PlayerMarkToSpeakButton = 2048
        PlayerRecapButton = 4096
        PlayerStopButton = 8192
        PlayerSpeakButton = 16384
        PlayerNewButton = 32768
        PlayerOpenButton = 65536
        PlayerSaveButton = 131072
        PlayerTabulators = 262144
        PlayerLessonFiles = 524288
        PlayerSessionFiles = 1048576
        PlayerBalance = 2097152
        PlayerModeButton = 4194304
        PlayerManualSeek = 8388608
        PlayerMainButton = 16777216
        AudioGraph = 33554432
        Message = 67108864
        All = 134217727
    End Enum

    Public Enum UserFollowStatus
        Idle = 0
        Confused
        Lost
    End Enum

    ''' <summary>
    ''' Values run from Idle = 0 to Ended = 3 in declaration order.
    ''' </summary>
    Public Enum SessionStates
        Idle = 0
        Started
        Paused
        Ended
    End Enum

    ''' <summary>
    ''' Clears Sidetone (16), Volume (128) and Message (67108864) from All. 134217727 minus 67109008
    ''' gives 67108719, so every other control stays locked, including the unnamed bit 1.
    ''' </summary>
    Public Shared Function GetPlayerLockRegularActivity() As Integer
        Return PlayerLockStates.All And Not _
                (PlayerLockStates.Sidetone Or _
                PlayerLockStates.Volume Or _
                PlayerLockStates.Message)
    End Function

    ''' <summary>
    ''' Returns 0, so no control is locked during free recording.
    ''' </summary>
    Public Shared Function GetPlayerLockFreeRecord() As Integer
        Return PlayerLockStates.None
    End Function

    ''' <summary>
    ''' The file name with its extension must stay equal to StudentUpdateApplicationName plus ".EXE"
    ''' whenever either constant changes.
    ''' </summary>
    Public Const StudentUpdateApplicationNameExe As String = "StudentUPDATE.EXE"
    Public Const StudentUpdateApplicationName As String = "StudentUPDATE"
    Public Const GROUP_ID_STARTVAL As Integer = 100

End Class

''' <summary>
''' Constant values of properties
''' </summary>
<System.Serializable()> _
Public Class PropertyValues

    ''' <summary>
    ''' Holds integer codes that share their name with the PropertyNames.RecordScreen key.
    ''' </summary>
    <System.Serializable()> _
    Public Class RecordScreen
        Public Const Cancel As Integer = 0
        Public Const Start As Integer = 1
        Public Const Save As Integer = 2
    End Class

End Class

''' <summary>
''' Constant values of property names
''' </summary>
<System.Serializable()> _
Public Class PropertyNames
    Public Const TelephoneAutoAnswer As String = "TelephoneAutoAnswer"
    Public Const AudioSettings As String = "AudioSettings"
    ''' <summary>
    ''' used to show/hide custom activity dialog
    ''' </summary>
    Public Const UILockMode As String = "UserInterface/LockMode"
    Public Const ActivityRecordMode As String = "activity_record_mode"
    Public Const ActionRecordVoip As String = "action_record_voip"
    Public Const PhoneSystemMonitorMode As String = "phonesystem_monitor_mode"
    ''' <summary>
    ''' Auto start share voip, applied to Study1280 client
    ''' </summary>
    ''' <remarks>this is deprecated, since action record is not controlled in server side any more</remarks>
    Public Const VoipShare As String = "VoipShare"

    ''' <summary>
    ''' Student tutor connect changed event arguments
    ''' </summary>
    Public Const PN_CLASSROOMNAME As String = "ClassroomName"
    ''' <summary>
    ''' Keys containing slashes form path-like names grouped by prefix, such as the player/collect
    ''' and player/file families below.
    ''' </summary>
    Public Const CollectScreenRecording As String = "player/collect/screenrec"
    Public Const RecordScreen As String = "RecordScreen"

    Public Const PLAYER_COL_SEPARATE_STEREO As String = "player/collect/separateasstereo"
    Public Const PLAYER_COL_FILEINFO As String = "player/collect/fileinfo"
    Public Const PLAYER_COL_SAVETYPE As String = "player/collect/savetype"
    Public Const PLAYER_COL_COMMAND = "player/collect/command"
    Public Const PLAYER_COL_STATUS = "player/collect/status"
    Public Const PLAYER_COL_EXCEPTION = "player/collect/exception"

    Public Const HELP_STATUS As String = "help_status"

    Public Const FOLDER As String = "folder"
    Public Const FOLDER_LOCALPATH As String = "folder/local_path"

    Public Const PLAYER_LOCKED As String = "player_locked"

    Public Const PLAYER_STATE = "player/state"
    Public Const PLAYER_FILE_POSTCOMMAND = "player/file/post_command"
    Public Const PLAYER_FILEINFO = "player/file/fileinfo"
    Public Const PLAYER_FILEOPEN_STATUS = "player/file/open"
    Public Const PLAYER_FILE_STATE = "player/file/state"
    Public Const PLAYER_POS = "player/position"
    Public Const PLAYER_PRGTRCK = "player/prgtrack"
    Public Const PLAYER_ERRORCODE = "player/error/errorcode"
    Public Const PLAYER_ERRORTEXT = "player/error/errortext"

    ''' <summary>
    ''' ContentKeyListSeparator is the character placed between the entries of the list stored under
    ''' the ContentKeyList key.
    ''' </summary>
    Public Class DRMStates
        Public Const ContentKeyList As String = "Pictures/Data"
        Public Const ContentKeyListSeparator As String = "|"
    End Class


End Class 'PropertyNames

<System.Serializable()> _
Public Class TEMActivity

    ''' <summary>
    ''' The first group of keys sits under the Activities/TEM path, while the remaining PN_ keys are
    ''' bare names.
    ''' </summary>
    Public Const PN_Activity As String = "Activities/TEM"
    Public Const PN_ActivityUserName As String = "Activities/TEM/UserName"
    Public Const PN_ActivityUserGender As String = "Activities/TEM/Gender"
    Public Const PN_ActivityUserID As String = "Activities/TEM/UserID"
    Public Const PN_ActivityAttendance As String = "Activities/TEM/Attendance"
    Public Const PN_ActivityInstitute As String = "Activities/TEM/Institute"
    Public Const PN_DigitCount As String = "DigitCount"
    Public Const PN_TestState As String = "TestState"
    Public Const PN_RetellRecordTime As String = "RetellRecordTime"
    Public Const PN_ImpromptuRecordTime As String = "ImpromptuRecordTime"
    Public Const PN_ImpromptuReadTime As String = "ImpromptuReadTime"
    Public Const PN_DialogReadTime As String = "DialogReadTime"
    Public Const PN_DialogRecordTime As String = "DialogRecordTime"

    ''' <summary>
    ''' These integer constants pair by name with the PN_ keys above, for example ID_DigitCount with
    ''' PN_DigitCount and RETELL_RecordTime with PN_RetellRecordTime.
    ''' </summary>
    Public Const ID_DigitCount As Integer = 14
    Public Const RETELL_RecordTime As Integer = 180
    Public Const IMPROMPTU_ReadTime As Integer = 240
    Public Const IMPROMPTU_RecordTime As Integer = 180
    Public Const DIALOG_ReadTime As Integer = 180
    Public Const DIALOG_RecordTime As Integer = 180

    Public Const COMMENT_RecordTime As Integer = 180
    Public Const COMMENT_PrepareTime As Integer = 240

    Public Const PN_UserRole As String = "UserRole"

    Public Const PN_CommentPrepareTime As String = "CommentPrepareTime"
    Public Const PN_CommentRecordTime As String = "CommentRecordTime"

    Public Const PN_ActivityType As String = "ActivityType"

    ''' <summary>
    ''' TEM4 is 0 and TEM8 is 1, which differs from Enums.ActivityTypes, so a value of one enum
    ''' cannot be converted to the other by its number.
    ''' </summary>
    Public Enum ActivityType
        TEM4
        TEM8
    End Enum

    ''' <summary>
    ''' States count up from Idle = 0 to TEM8CommentRecord = 20 in declaration order, so reordering
    ''' or inserting members changes their numeric values.
    ''' </summary>
    Public Enum TestState
        Idle = 0
        AskingID
        AskingIDDone
        CloseView
        EnteringInstituteInfo
        RetellPlay
        RetellRecord
        RetellRecordingDone
        ImpromptuRead
        ImpromptuRecord
        ImpromptuRecordingDone
        DialogRead
        DialogRecord
        DialogRecordingDone
        InterpretENCH
        Interpret_Listen
        Interpret_Record
        InterpretCHEN
        TEM8Comment
        TEM8CommentPrepare
        TEM8CommentRecord
    End Enum

End Class 'TEMActivity
