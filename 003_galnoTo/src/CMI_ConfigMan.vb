Imports System.ComponentModel
Imports tscore
Imports ToolKit

''' <summary>
''' Settings model for one terminal. Each public property mirrors one device setting whose path is
''' listed in ConfigDict. Setters only change the in-memory value and notify bindings. Nothing
''' reaches the device until SaveSingleConfig is called for that property.
''' </summary>
Public Class CMI_ConfigMan
    Inherits CMIBase
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' Raised synchronously on the setter's thread on every assignment, even when the value is
    ''' unchanged. Bound screens match the string passed in each setter against the bound property,
    ''' so that string must stay equal to the property name.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Each backing field is read by its getter and written by its setter. In this file, only the
    ''' fNKey setters also write a second field, the matching _fNMessage. SaveSingleConfig and
    ''' GetSingleConfig reach the fields only through the properties, by reflection, and never touch
    ''' a field directly.
    ''' </summary>
    Private _IPAddress As String
    ''' <summary>
    ''' A Boolean field starts False. If Dhcp is saved before it is assigned or loaded,
    ''' SaveSingleConfig writes 0 to the device rather than a value read from it.
    ''' </summary>
    Private _Dhcp As Boolean
    Private _Gateway As String
    ''' <summary>
    ''' Gateway and Subnet are held and sent as text. No address parsing happens in this class, so
    ''' any string assigned here reaches the device unchanged when saved.
    ''' </summary>
    Private _Subnet As String
    Private _EnrollNoticeTimeOut As Integer
    Private _MotionDetectWait As Integer
    ''' <summary>
    ''' This field is declared Integer although its property is Boolean. In this file only the
    ''' MotionDetectUse setter writes it, so once set it holds either 0 or -1.
    ''' </summary>
    Private _MotionDetectUse As Integer
    Private _DebugMode As Boolean
    Private _UserPosInterface As Integer
    Private _SecurityLevel As Integer
    Private _IrisArea As Integer
    ''' <summary>
    ''' FalseAcceptRate, SecurityLevel and IrisArea are plain integers with no range check here.
    ''' Whatever is assigned is passed on to SetConfigInt when the property is saved.
    ''' </summary>
    Private _FalseAcceptRate As Integer
    ''' <summary>
    ''' MinDistance starts at 30 until a value is loaded or set. Every other field starts at 0,
    ''' False or Nothing.
    ''' </summary>
    Private _MinDistance As Integer = 30
    Private _FastRecogRate As Boolean
    Private _RecogEitherEye As Boolean
    Private _EnrollEitherEye As Boolean
    Private _FakeFace As Boolean
    Private _FaceColorCorrect As Boolean
    Private _DevVolume As Integer
    Private _MicVolume As Integer
    Private _DoorRelay As Integer
    ''' <summary>
    ''' DoorRelayID is a String while DoorRelay is an Integer. When each is saved, the runtime type
    ''' of its value sends them through different device calls: SetConfigString for DoorRelayID and
    ''' SetConfigInt for DoorRelay.
    ''' </summary>
    Private _DoorRelayID As String
    Private _RelayDrivenEvent As Integer
    Private _RelayDuration As Integer
    Private _RelayRTE As Integer
    Private _RelayRTEType As Integer
    Private _RelayDoorSensor As Integer
    Private _RelayDoorSensorType As Integer
    Private _RelayHeldOpenDuration As Integer
    Private _RelayLockTime As Integer
    Private _RelayUnlockTime As Integer
    Private _AlarmSensor As Integer
    Private _AlarmSensorType As Integer
    Private _Tamper As Boolean
    Private _DeviceName As String
    Private _InterphoneUse As Boolean
    Private _InterphoneIP As String
    Private _USBEnable As Boolean
    Private _PowerLineFreq As Integer
    Private _ServerUse As Boolean
    Private _ServerIP As String
    Private _ServerPort As String
    Private _ServerCommuteUri As String
    ''' <summary>
    ''' ServerEncryptKey is held as an ordinary String. It goes to the device through
    ''' SetConfigString like any other text setting, and this class does not transform it.
    ''' </summary>
    Private _ServerEncryptKey As String
    Private _ServerSyncUri As String
    Private _ServerAcceptableUri As String
    Private _ManuelCommand As Integer
    Private _ServerAuthenticataton As Integer
    Private _AntiPassBack As Integer
    Private _CentralTimeDisplay As Boolean
    Private _MenuTimeOut As Integer
    Private _ScreenSaver As Boolean
    Private _TimeDisplayPos As Integer
    Private _WaitTime As Integer
    Private _PopUpTime As Integer
    Private _VoiceInstruction As Integer
    Private _BackLightTimeout As Integer
    Private _DateDisplayed As Integer
    Private _start As Integer
    Private _CombinationMode As Integer
    Private _EnableTA As Boolean
    Private _ManuelTA As Integer
    Private _ValueTA As Integer
    ''' <summary>
    ''' _f1Key to _f5Key pair with _f1Message to _f5Message by number. The pairs are linked only
    ''' inside the key setters, not in the message setters.
    ''' </summary>
    Private _f1Key As Integer
    Private _f2Key As Integer
    Private _f3Key As Integer
    Private _f4Key As Integer
    Private _f5Key As Integer
    ''' <summary>
    ''' The message fields start as Nothing. A key set to any value other than 5 turns its message
    ''' into an empty string, so that message can then be saved. A message still holding Nothing
    ''' makes SaveSingleConfig report an error and return False.
    ''' </summary>
    Private _f1Message As String
    Private _f2Message As String
    Private _f3Message As String
    Private _f4Message As String
    Private _f5Message As String
    Private _TAMode As Integer
    Private _IndividualMode As Boolean
    Private _DualAuth As Boolean
    Private _MatchTimeOut As Integer
    Private _FaceImageLog As Boolean
    Private _ContRecog As Boolean
    Private _OutPutType As Integer
    ''' <summary>
    ''' ServerSyncTime is the last entry in ConfigDict, so GetConfiugurations requests its key last.
    ''' </summary>
    Private _ServerSyncTime As Integer

    Public Property IPAddress As String
        Get
            ' Getters return the stored field with no device access. The value is whatever was
            ' last assigned, because GetSingleConfig returns device values without writing them
            ' back into properties.
            Return _IPAddress
        End Get
        Set(ByVal value As String)
            ' No format check is done here, so any string, Nothing included, is stored as given.
            _IPAddress = value
            ' The event fires after the field is assigned, so a handler that reads IPAddress
            ' inside PropertyChanged already sees the new value.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IPAddress"))
        End Set
    End Property
    Public Property Dhcp As Boolean
        Get
            Return _Dhcp
        End Get
        Set(ByVal value As Boolean)
            ' On save, Convert.ToInt32 turns this Boolean into 1 for True and 0 for False before
            ' SetConfigInt sends it.
            _Dhcp = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Dhcp"))
        End Set
    End Property
    Public Property Gateway As String
        Get
            Return _Gateway
        End Get
        Set(ByVal value As String)
            _Gateway = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Gateway"))
        End Set
    End Property
    Public Property Subnet As String
        Get
            Return _Subnet
        End Get
        Set(ByVal value As String)
            _Subnet = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Subnet"))
        End Set
    End Property
    Public Property UserPosInterface As Integer
        Get
            ' Reflection in both SaveSingleConfig and GetSingleConfig finds this property by the
            ' name "UserPosInterface". The order of properties in the class therefore has no
            ' effect on saving or loading.
            Return _UserPosInterface
        End Get
        Set(ByVal value As Integer)
            _UserPosInterface = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("UserPosInterface"))
        End Set
    End Property
    Public Property EnrollNoticeTimeOut As Integer
        Get
            Return _EnrollNoticeTimeOut
        End Get
        Set(ByVal value As Integer)
            _EnrollNoticeTimeOut = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("EnrollNoticeTimeOut"))
        End Set
    End Property
    Public Property MotionDetectWait As Integer
        Get
            Return _MotionDetectWait
        End Get
        Set(ByVal value As Integer)
            _MotionDetectWait = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MotionDetectWait"))
        End Set
    End Property
    Public Property MotionDetectUse As Boolean
        Get
            ' The Integer field is exposed as a Boolean, so any nonzero value reads as True. In
            ' Visual Basic CInt(True) is -1, so setting True stores -1 and setting False stores 0.
            Return CBool(_MotionDetectUse)
        End Get
        Set(ByVal value As Boolean)
            ' The field stores -1 for True. SaveSingleConfig, however, reads the Boolean property,
            ' not the field, so saving True sends 1 through Convert.ToInt32, and the -1 never
            ' reaches the device.
            _MotionDetectUse = CInt(value)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MotionDetectUse"))
        End Set
    End Property
    Public Property DebugMode As Boolean
        Get
            Return _DebugMode
        End Get
        Set(ByVal value As Boolean)
            _DebugMode = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DebugMode"))
        End Set
    End Property
    Public Property SecurityLevel As Integer
        Get
            Return _SecurityLevel
        End Get
        Set(ByVal value As Integer)
            ' SecurityLevel is saved with SetConfigInt to a key under the bio path. Until it is
            ' assigned, it holds 0 like the other Integer fields.
            _SecurityLevel = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("SecurityLevel"))
        End Set
    End Property
    Public Property IrisArea As Integer
        Get
            Return _IrisArea
        End Get
        Set(ByVal value As Integer)
            _IrisArea = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IrisArea"))
        End Set
    End Property
    Public Property FalseAcceptRate As Integer
        Get
            Return _FalseAcceptRate
        End Get
        Set(ByVal value As Integer)
            _FalseAcceptRate = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("FalseAcceptRate"))
        End Set
    End Property
    Public Property MinDistance As Integer
        Get
            ' GetSingleConfig("MinDistance") does not replace this 30. A caller must assign the
            ' returned value to this property to see the device's setting here.
            Return _MinDistance
        End Get
        Set(ByVal value As Integer)
            ' Worked case: setting MinDistance to 45 and then calling SaveSingleConfig(Me,
            ' "MinDistance") reads a boxed 45 by reflection. SetConfigInt then writes it under
            ' launcher.device.bio.iris.mindistance.
            _MinDistance = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MinDistance"))
        End Set
    End Property
    Public Property FastRecogRate As Boolean
        Get
            Return _FastRecogRate
        End Get
        Set(ByVal value As Boolean)
            ' FastRecogRate maps to a key ending in fastrecogmode. Saving True takes the Boolean
            ' branch and writes 1.
            _FastRecogRate = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("FastRecogRate"))
        End Set
    End Property
    Public Property RecogEitherEye As Boolean
        Get
            Return _RecogEitherEye
        End Get
        Set(ByVal value As Boolean)
            _RecogEitherEye = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RecogEitherEye"))
        End Set
    End Property
    Public Property EnrollEitherEye As Boolean
        Get
            Return _EnrollEitherEye
        End Get
        Set(ByVal value As Boolean)
            ' EnrollEitherEye and RecogEitherEye are separate settings with separate keys.
            ' Changing one neither changes nor saves the other.
            _EnrollEitherEye = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("EnrollEitherEye"))
        End Set
    End Property
    Public Property FakeFace As Boolean
        Get
            Return _FakeFace
        End Get
        Set(ByVal value As Boolean)
            _FakeFace = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("FakeFace"))
        End Set
    End Property
    Public Property FaceColorCorrect As Boolean
        Get
            Return _FaceColorCorrect
        End Get
        Set(ByVal value As Boolean)
            _FaceColorCorrect = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("FaceColorCorrect"))
        End Set
    End Property
    Public Property DevVolume As Integer
        Get
            Return _DevVolume
        End Get
        Set(ByVal value As Integer)
            ' DevVolume and MicVolume accept any Integer here. This class does no clamping to a
            ' volume range, so the assigned number is what SetConfigInt receives.
            _DevVolume = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DevVolume"))
        End Set
    End Property
    Public Property MicVolume As Integer
        Get
            Return _MicVolume
        End Get
        Set(ByVal value As Integer)
            _MicVolume = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MicVolume"))
        End Set
    End Property
    Public Property DoorRelay As Integer
        Get
            Return _DoorRelay
        End Get
        Set(ByVal value As Integer)
            _DoorRelay = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DoorRelay"))
        End Set
    End Property
    Public Property DoorRelayID As String
        Get
            Return _DoorRelayID
        End Get
        Set(ByVal value As String)
            ' Because DoorRelayID is a String, leaving it unset means its value is Nothing. Saving
            ' it in that state fails inside SaveSingleConfig's Try, while an empty string "" is
            ' written normally.
            _DoorRelayID = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DoorRelayID"))
        End Set
    End Property
    Public Property RelayDrivenEvent As Integer
        Get
            Return _RelayDrivenEvent
        End Get
        Set(ByVal value As Integer)
            _RelayDrivenEvent = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayDrivenEvent"))
        End Set
    End Property
    Public Property RelayDuration As Integer
        Get
            Return _RelayDuration
        End Get
        Set(ByVal value As Integer)
            ' RelayDuration and RelayHeldOpenDuration are independent integers. No check here
            ' relates one to the other, and each needs its own SaveSingleConfig call.
            _RelayDuration = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayDuration"))
        End Set
    End Property
    Public Property RelayRTE As Integer
        Get
            Return _RelayRTE
        End Get
        Set(ByVal value As Integer)
            _RelayRTE = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayRTE"))
        End Set
    End Property
    Public Property RelayRTEType As Integer
        Get
            Return _RelayRTEType
        End Get
        Set(ByVal value As Integer)
            _RelayRTEType = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayRTEType"))
        End Set
    End Property
    Public Property RelayDoorSensor As Integer
        Get
            Return _RelayDoorSensor
        End Get
        Set(ByVal value As Integer)
            _RelayDoorSensor = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayDoorSensor"))
        End Set
    End Property
    Public Property RelayDoorSensorType As Integer
        Get
            Return _RelayDoorSensorType
        End Get
        Set(ByVal value As Integer)
            _RelayDoorSensorType = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayDoorSensorType"))
        End Set
    End Property
    Public Property RelayHeldOpenDuration As Integer
        Get
            Return _RelayHeldOpenDuration
        End Get
        Set(ByVal value As Integer)
            _RelayHeldOpenDuration = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayHeldOpenDuration"))
        End Set
    End Property
    Public Property RelayLockTime As Integer
        Get
            Return _RelayLockTime
        End Get
        Set(ByVal value As Integer)
            ' RelayLockTime and RelayUnlockTime are separate Integer settings. This class does not
            ' check that one comes before the other.
            _RelayLockTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayLockTime"))
        End Set
    End Property
    Public Property RelayUnlockTime As Integer
        Get
            Return _RelayUnlockTime
        End Get
        Set(ByVal value As Integer)
            _RelayUnlockTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("RelayUnlockTime"))
        End Set
    End Property
    Public Property AlarmSensor As Integer
        Get
            Return _AlarmSensor
        End Get
        Set(ByVal value As Integer)
            ' AlarmSensor and AlarmSensorType, like the RTE and door sensor pairs above, are saved
            ' one property at a time. Updating only one of a pair on the device leaves the other
            ' with its previous device value.
            _AlarmSensor = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("AlarmSensor"))
        End Set
    End Property
    Public Property AlarmSensorType As Integer
        Get
            Return _AlarmSensorType
        End Get
        Set(ByVal value As Integer)
            _AlarmSensorType = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("AlarmSensorType"))
        End Set
    End Property
    Public Property Tamper As Boolean
        Get
            Return _Tamper
        End Get
        Set(ByVal value As Boolean)
            ' Tamper is a Boolean, so a save writes 1 or 0 through SetConfigInt.
            _Tamper = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Tamper"))
        End Set
    End Property
    Public Property DeviceName As String
        Get
            Return _DeviceName
        End Get
        Set(ByVal value As String)
            ' DeviceName is saved with SetConfigString. An empty string is still a String and is
            ' written as empty text, while Nothing makes the save fail and return False.
            _DeviceName = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DeviceName"))
        End Set
    End Property
    Public Property InterphoneUse As Boolean
        Get
            Return _InterphoneUse
        End Get
        Set(ByVal value As Boolean)
            _InterphoneUse = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("InterphoneUse"))
        End Set
    End Property
    Public Property InterphoneIP As String
        Get
            Return _InterphoneIP
        End Get
        Set(ByVal value As String)
            ' InterphoneIP and InterphoneUse are not checked against each other here. Turning
            ' InterphoneUse on does not require an address to be set.
            _InterphoneIP = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("InterphoneIP"))
        End Set
    End Property
    Public Property USBEnable As Boolean
        Get
            Return _USBEnable
        End Get
        Set(ByVal value As Boolean)
            _USBEnable = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("USBEnable"))
        End Set
    End Property
    Public Property PowerLineFreq As Integer
        Get
            Return _PowerLineFreq
        End Get
        Set(ByVal value As Integer)
            ' PowerLineFreq stores the assigned integer unchanged. No list of allowed values is
            ' enforced in this class.
            _PowerLineFreq = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("PowerLineFreq"))
        End Set
    End Property
    Public Property ServerUse As Boolean
        Get
            Return _ServerUse
        End Get
        Set(ByVal value As Boolean)
            ' ServerUse is independent of ServerIP and ServerPort here. Setting it to True does
            ' not check that those values are filled in.
            _ServerUse = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerUse"))
        End Set
    End Property
    Public Property ServerIP As String
        Get
            Return _ServerIP
        End Get
        Set(ByVal value As String)
            ' ServerIP is sent as text through SetConfigString, with no address validation in this
            ' class.
            _ServerIP = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerIP"))
        End Set
    End Property
    ''' <summary>
    ''' ServerPort is a String, so SaveSingleConfig writes it with SetConfigString and
    ''' GetSingleConfig reads it with GetConfigString. Changing its type changes which device call
    ''' is used.
    ''' </summary>
    Public Property ServerPort As String
        Get
            Return _ServerPort
        End Get
        Set(ByVal value As String)
            _ServerPort = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerPort"))
        End Set
    End Property
    Public Property ServerCommuteUri As String
        Get
            Return _ServerCommuteUri
        End Get
        Set(ByVal value As String)
            ' ServerCommuteUri, ServerSyncUri and ServerAcceptableUri are plain strings. Any text
            ' is accepted and stored without URI parsing.
            _ServerCommuteUri = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerCommuteUri"))
        End Set
    End Property
    Public Property ServerEncryptKey As String
        Get
            Return _ServerEncryptKey
        End Get
        Set(ByVal value As String)
            _ServerEncryptKey = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerEncryptKey"))
        End Set
    End Property
    Public Property ServerSyncUri As String
        Get
            Return _ServerSyncUri
        End Get
        Set(ByVal value As String)
            _ServerSyncUri = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerSyncUri"))
        End Set
    End Property
    Public Property ServerAcceptableUri As String
        Get
            Return _ServerAcceptableUri
        End Get
        Set(ByVal value As String)
            _ServerAcceptableUri = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerAcceptableUri"))
        End Set
    End Property
    Public Property ManuelCommand As Integer
        Get
            Return _ManuelCommand
        End Get
        Set(ByVal value As Integer)
            ' ManuelCommand maps to a key ending in manualcommand. Only the property's own
            ' spelling matters for ConfigDict and reflection, not the key's spelling.
            _ManuelCommand = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ManuelCommand"))
        End Set
    End Property
    Public Property ServerAuthenticataton As Integer
        Get
            Return _ServerAuthenticataton
        End Get
        Set(ByVal value As Integer)
            _ServerAuthenticataton = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerAuthenticataton"))
        End Set
    End Property
    Public Property AntiPassBack As Integer
        Get
            Return _AntiPassBack
        End Get
        Set(ByVal value As Integer)
            ' AntiPassBack is an Integer even though its device key ends in enable. Saving it uses
            ' SetConfigInt with the stored number as is.
            _AntiPassBack = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("AntiPassBack"))
        End Set
    End Property
    Public Property CentralTimeDisplay As Boolean
        Get
            Return _CentralTimeDisplay
        End Get
        Set(ByVal value As Boolean)
            _CentralTimeDisplay = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("CentralTimeDisplay"))
        End Set
    End Property
    Public Property MenuTimeOut As Integer
        Get
            Return _MenuTimeOut
        End Get
        Set(ByVal value As Integer)
            _MenuTimeOut = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MenuTimeOut"))
        End Set
    End Property
    Public Property ScreenSaver As Boolean
        Get
            Return _ScreenSaver
        End Get
        Set(ByVal value As Boolean)
            _ScreenSaver = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ScreenSaver"))
        End Set
    End Property
    Public Property TimeDisplayPos As Integer
        Get
            Return _TimeDisplayPos
        End Get
        Set(ByVal value As Integer)
            ' TimeDisplayPos and WaitTime sit under the screensaver path on the device but are
            ' saved separately from ScreenSaver. Each needs its own SaveSingleConfig call.
            _TimeDisplayPos = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("TimeDisplayPos"))
        End Set
    End Property
    Public Property WaitTime As Integer
        Get
            Return _WaitTime
        End Get
        Set(ByVal value As Integer)
            _WaitTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("WaitTime"))
        End Set
    End Property
    Public Property PopUpTime As Integer
        Get
            Return _PopUpTime
        End Get
        Set(ByVal value As Integer)
            _PopUpTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("PopUpTime"))
        End Set
    End Property
    Public Property VoiceInstruction As Integer
        Get
            Return _VoiceInstruction
        End Get
        Set(ByVal value As Integer)
            ' VoiceInstruction is stored as any Integer. Its key sits under the display path with
            ' the other screen settings.
            _VoiceInstruction = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("VoiceInstruction"))
        End Set
    End Property
    Public Property BackLightTimeout As Integer
        Get
            Return _BackLightTimeout
        End Get
        Set(ByVal value As Integer)
            _BackLightTimeout = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("BackLightTimeout"))
        End Set
    End Property
    Public Property DateDisplayed As Integer
        Get
            Return _DateDisplayed
        End Get
        Set(ByVal value As Integer)
            _DateDisplayed = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DateDisplayed"))
        End Set
    End Property
    ''' <summary>
    ''' The lower-case name has to match both the "start" key in ConfigDict and the "start" event
    ''' string. The dictionary lookup and GetProperty both compare names case-sensitively.
    ''' </summary>
    Public Property start As Integer
        Get
            Return _start
        End Get
        Set(ByVal value As Integer)
            _start = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("start"))
        End Set
    End Property
    Public Property CombinationMode As Integer
        Get
            Return _CombinationMode
        End Get
        Set(ByVal value As Integer)
            ' CombinationMode maps to the combi step1 key. Only that one step is held by this
            ' class.
            _CombinationMode = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("CombinationMode"))
        End Set
    End Property
    Public Property EnableTA As Boolean
        Get
            Return _EnableTA
        End Get
        Set(ByVal value As Boolean)
            _EnableTA = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("EnableTA"))
        End Set
    End Property
    Public Property ManuelTA As Integer
        Get
            Return _ManuelTA
        End Get
        Set(ByVal value As Integer)
            ' ManuelTA and ValueTA are plain integers. ValueTA and TAMode both map to keys under
            ' launcher.auth.tamode.
            _ManuelTA = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ManuelTA"))
        End Set
    End Property
    Public Property ValueTA As Integer
        Get
            Return _ValueTA
        End Get
        Set(ByVal value As Integer)
            _ValueTA = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ValueTA"))
        End Set
    End Property
    Public Property f1Key As Integer
        Get
            Return _f1Key
        End Get
        Set(ByVal value As Integer)
            ' The key is assigned before the message test on the next line, so the test compares
            ' the new key value, not the previous one.
            _f1Key = value
            ' Any key value other than 5 clears the stored message, and 5 keeps the message that
            ' was there. Set the key before the message: setting the message first and then a
            ' non-5 key erases it. The clearing is not announced, because only "f1Key" raises
            ' PropertyChanged. The f2 to f5 setters below follow the same rule.
            _f1Message = If(_f1Key = 5, _f1Message, "")
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f1Key"))
        End Set
    End Property
    Public Property f2Key As Integer
        Get
            Return _f2Key
        End Get
        Set(ByVal value As Integer)
            _f2Key = value
            ' Worked case: with f2Message set to "Break", setting f2Key to 3 empties the message.
            ' Setting f2Key to 5 afterwards keeps the empty string, because 5 only preserves what
            ' is already there.
            _f2Message = If(_f2Key = 5, _f2Message, "")
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f2Key"))
        End Set
    End Property
    Public Property f3Key As Integer
        Get
            Return _f3Key
        End Get
        Set(ByVal value As Integer)
            _f3Key = value
            ' Setting f3Key to 5 while _f3Message is still Nothing leaves it Nothing. A save of
            ' f3Message in that state then fails and returns False.
            _f3Message = If(_f3Key = 5, _f3Message, "")
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f3Key"))
        End Set
    End Property
    Public Property f4Key As Integer
        Get
            Return _f4Key
        End Get
        Set(ByVal value As Integer)
            _f4Key = value
            ' On the device, a key and its message are written by two separate SaveSingleConfig
            ' calls. Only the in-memory order affects whether the message survives the key setter.
            _f4Message = If(_f4Key = 5, _f4Message, "")
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f4Key"))
        End Set
    End Property
    Public Property f5Key As Integer
        Get
            Return _f5Key
        End Get
        Set(ByVal value As Integer)
            _f5Key = value
            _f5Message = If(_f5Key = 5, _f5Message, "")
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f5Key"))
        End Set
    End Property
    Public Property f1Message As String
        Get
            Return _f1Message
        End Get
        Set(ByVal value As String)
            ' No key check is made here. A message can be stored while f1Key is not 5, and it
            ' stays until the next f1Key assignment clears it.
            _f1Message = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f1Message"))
        End Set
    End Property
    Public Property f2Message As String
        Get
            Return _f2Message
        End Get
        Set(ByVal value As String)
            _f2Message = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f2Message"))
        End Set
    End Property
    Public Property f3Message As String
        Get
            Return _f3Message
        End Get
        Set(ByVal value As String)
            _f3Message = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f3Message"))
        End Set
    End Property
    Public Property f4Message As String
        Get
            Return _f4Message
        End Get
        Set(ByVal value As String)
            _f4Message = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f4Message"))
        End Set
    End Property
    Public Property f5Message As String
        Get
            Return _f5Message
        End Get
        Set(ByVal value As String)
            _f5Message = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("f5Message"))
        End Set
    End Property
    Public Property TAMode As Integer
        Get
            Return _TAMode
        End Get
        Set(ByVal value As Integer)
            ' TAMode maps to launcher.auth.tamode.mode. It is written independently of EnableTA,
            ' and no rule here ties the two together.
            _TAMode = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("TAMode"))
        End Set
    End Property
    Public Property IndividualMode As Boolean
        Get
            Return _IndividualMode
        End Get
        Set(ByVal value As Boolean)
            _IndividualMode = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IndividualMode"))
        End Set
    End Property
    Public Property DualAuth As Boolean
        Get
            Return _DualAuth
        End Get
        Set(ByVal value As Boolean)
            ' IndividualMode and DualAuth are separate Booleans. No mutual check is made in this
            ' class, and each is saved as 1 or 0.
            _DualAuth = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DualAuth"))
        End Set
    End Property
    Public Property MatchTimeOut As Integer
        Get
            Return _MatchTimeOut
        End Get
        Set(ByVal value As Integer)
            ' MatchTimeOut is stored as any Integer, with no lower bound enforced here, so zero or
            ' a negative number is kept as assigned.
            _MatchTimeOut = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("MatchTimeOut"))
        End Set
    End Property
    Public Property FaceImageLog As Boolean
        Get
            Return _FaceImageLog
        End Get
        Set(ByVal value As Boolean)
            _FaceImageLog = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("FaceImageLog"))
        End Set
    End Property
    Public Property ContRecog As Boolean
        Get
            Return _ContRecog
        End Get
        Set(ByVal value As Boolean)
            _ContRecog = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ContRecog"))
        End Set
    End Property
    Public Property OutPutType As Integer
        Get
            Return _OutPutType
        End Get
        Set(ByVal value As Integer)
            ' OutPutType maps to the wiegand output type key and is saved with SetConfigInt.
            _OutPutType = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("OutPutType"))
        End Set
    End Property
    Public Property ServerSyncTime As Integer
        Get
            Return _ServerSyncTime
        End Get
        Set(ByVal value As Integer)
            ' ServerSyncTime maps to the key ending in sync_update_sectime and is written as an
            ' Integer.
            _ServerSyncTime = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ServerSyncTime"))
        End Set
    End Property

#Region "ConfigMan"
    ''' <summary>
    ''' Keys are property names and must match them exactly, case included, as with "start" and
    ''' "ServerAuthenticataton". SaveSingleConfig and GetSingleConfig use the same string both for
    ''' the dictionary lookup and for GetProperty. A property renamed without its key fails in both
    ''' methods. The values are the device's setting paths.
    ''' </summary>
    Private ConfigDict As New Dictionary(Of String, String) From {
        {"Dhcp", "launcher.network.tcpip.dhcp"},
        {"IPAddress", "launcher.network.tcpip.ipaddress"},
        {"Gateway", "launcher.network.tcpip.gateway"},
        {"Subnet", "launcher.network.tcpip.subnet"},
        {"UserPosInterface", "launcher.device.config.userpositioninterface"},
        {"EnrollNoticeTimeOut", "launcher.device.config.enrolnoticetimeout"},
        {"MotionDetectWait", "launcher.device.config.motiondetectionwaittime"},
        {"MotionDetectUse", "launcher.device.config.motiondetection"},
        {"DebugMode", "launcher.device.config.debug"},
        {"SecurityLevel", "launcher.device.bio.securitylevel"},
        {"IrisArea", "launcher.device.bio.iris.MinimumUsableIrisArea"},
        {"FalseAcceptRate", "launcher.device.bio.iris.recogfalseacceptrate"},
        {"MinDistance", "launcher.device.bio.iris.mindistance"},
        {"FastRecogRate", "launcher.device.bio.iris.fastrecogmode"},
        {"RecogEitherEye", "launcher.device.bio.iris.recogeithereye"},
        {"EnrollEitherEye", "launcher.device.bio.iris.enroleithereye"},
        {"FakeFace", "launcher.device.bio.face.fakeface"},
        {"FaceColorCorrect", "launcher.device.bio.face.facecolorcorrection"},
        {"DevVolume", "launcher.device.volume.devicevolume"},
        {"MicVolume", "launcher.device.volume.micvolume"},
        {"DoorRelay", "launcher.device.door.relay"},
        {"DoorRelayID", "launcher.device.door.relayid"},
        {"RelayDrivenEvent", "launcher.device.door.drivenevent"},
        {"RelayDuration", "launcher.device.door.duration"},
        {"RelayRTE", "launcher.device.door.rte"},
        {"RelayRTEType", "launcher.device.door.rtetype"},
        {"RelayDoorSensor", "launcher.device.door.doorsensor"},
        {"RelayDoorSensorType", "launcher.device.door.doorsensortype"},
        {"RelayHeldOpenDuration", "launcher.device.door.heldopenperiod"},
        {"RelayLockTime", "launcher.device.door.schedule.locktime"},
        {"RelayUnlockTime", "launcher.device.door.schedule.unlocktime"},
        {"AlarmSensor", "launcher.device.door.alarmsensor"},
        {"AlarmSensorType", "launcher.device.door.alarmsensortype"},
        {"Tamper", "launcher.device.door.tamper"},
        {"DeviceName", "launcher.device.deviceinfo.devicename"},
        {"InterphoneUse", "launcher.device.interphone.enable"},
        {"InterphoneIP", "launcher.device.interphone.ipaddress"},
        {"PowerLineFreq", "launcher.device.camera.powerlinefrequency"},
        {"ManuelCommand", "launcher.network.server.manualcommand"},
        {"ServerAuthenticataton", "launcher.network.server.serverauthentication"},
        {"USBEnable", "launcher.network.usbmemory.enable"},
        {"AntiPassBack", "launcher.network.apb.enable"},
        {"VoiceInstruction", "launcher.display.voiceinstruction"},
        {"CentralTimeDisplay", "launcher.display.centraltimedisplay"},
        {"MenuTimeOut", "launcher.display.menutimeout"},
        {"ScreenSaver", "launcher.display.screensaver"},
        {"TimeDisplayPos", "launcher.display.screensaver.timedisplayposition"},
        {"WaitTime", "launcher.display.screensaver.waittime"},
        {"PopUpTime", "launcher.display.popuptime"},
        {"BackLightTimeout", "launcher.display.backlighttimeout"},
        {"DateDisplayed", "launcher.display.datedisplay"},
        {"start", "launcher.auth.mode.start"},
        {"CombinationMode", "launcher.auth.mode.combi.step1"},
        {"EnableTA", "launcher.auth.ta.enable"},
        {"ManuelTA", "launcher.auth.ta.manual"},
        {"ValueTA", "launcher.auth.tamode.value"},
        {"f1Key", "launcher.auth.takey.f1"},
        {"f2Key", "launcher.auth.takey.f2"},
        {"f3Key", "launcher.auth.takey.f3"},
        {"f4Key", "launcher.auth.takey.f4"},
        {"f5Key", "launcher.auth.takey.f5"},
        {"f1Message", "launcher.auth.customkey.f1.message"},
        {"f2Message", "launcher.auth.customkey.f2.message"},
        {"f3Message", "launcher.auth.customkey.f3.message"},
        {"f4Message", "launcher.auth.customkey.f4.message"},
        {"f5Message", "launcher.auth.customkey.f5.message"},
        {"IndividualMode", "launcher.mode.operation.individualmode"},
        {"DualAuth", "launcher.mode.operation.dualauthentication"},
        {"MatchTimeOut", "launcher.mode.operation.matchtimeout"},
        {"FaceImageLog", "launcher.mode.operation.faceimagelog"},
        {"ContRecog", "launcher.mode.operation.continuousrecognition"},
        {"OutPutType", "launcher.mode.wiegand.outputtype"},
        {"TAMode", "launcher.auth.tamode.mode"},
        {"ServerUse", "launcher.network.server.useserver"},
        {"ServerIP", "launcher.network.server.serverip"},
        {"ServerPort", "launcher.network.server.port"},
        {"ServerAcceptableUri", "launcher.network.server.acceptableuri"},
        {"ServerSyncUri", "launcher.network.server.syncuri"},
        {"ServerCommuteUri", "launcher.network.server.commuteuri"},
        {"ServerEncryptKey", "launcher.network.server.encrypt.key"},
        {"ServerSyncTime", "launcher.network.server.sync_update_sectime"}
    }
    ''' <summary>
    ''' Requests every mapped key from the device as a string, in the dictionary's insertion order,
    ''' whatever the type of the property. The returned values are not kept and no property is
    ''' assigned.
    ''' </summary>
    Public Sub GetConfiugurations()
        ' ToList copies the dictionary's values into a new list before the loop starts, so the
        ' loop runs over that copy.
        For Each Item As String In ConfigDict.Values.ToList
            ' The returned string is dropped. No Try surrounds the call, so an exception from it
            ' ends the loop, and the keys after it are not requested.
            CModule.Devices.devices_shared.CMI_Client.GetConfigString(Item)
        Next
    End Sub
    ''' <summary>
    ''' Writes one setting to the device under the key mapped to PropertyName. Every exception is
    ''' caught, including a PropertyName missing from ConfigDict: its message is shown and False
    ''' is returned, as nothing was written.
    ''' </summary>
    Public Function SaveSingleConfig(ByRef Prop As Object, ByVal PropertyName As String) As Boolean
        ' The Try covers both the reflection read and the device write. A failure in either step
        ' ends in the same message box and a False result.
        Try
            ' When the caller passes this object itself, the value is read by reflection from the
            ' property named PropertyName. Because Prop is ByRef, the caller's variable holds that
            ' value, not this object, once the method returns. A Nothing Prop throws on Equals,
            ' and the Catch below reports it, so nothing is written.
            If Prop.Equals(Me) Then
                ' GetValue reads from this object, since Prop equals it. For an Integer property
                ' the result is a boxed Integer, which matches the Integer branch below. An
                ' unknown PropertyName makes GetProperty return Nothing, and the GetValue call
                ' then throws into the Catch.
                Prop = Me.GetType.GetProperty(PropertyName).GetValue(Prop, Nothing)
            End If
            ' The runtime type of the value picks the device call, not the declared type of the
            ' property. A Nothing value, such as a string property that was never loaded, throws
            ' on GetType and is caught. A value of any type other than the four below writes
            ' nothing.
            If Prop.GetType Is GetType(String) Then
                ' When Prop is not this object, PropertyName only picks the key, while Prop's own
                ' type picks the call. For example, passing a variable holding "8080" with
                ' "ServerPort" writes the text 8080 under launcher.network.server.port.
                CModule.Devices.devices_shared.CMI_Client.SetConfigString(ConfigDict.Item(PropertyName), CType(Prop, String))
            ElseIf Prop.GetType Is GetType(Integer) Then
                ' Worked case: with MinDistance still at its start value, the reflection read
                ' yields a boxed 30, and this branch sends 30.
                CModule.Devices.devices_shared.CMI_Client.SetConfigInt(ConfigDict.Item(PropertyName), CType(Prop, Integer))
            ElseIf Prop.GetType Is GetType(Boolean) Then
                ' Booleans are stored on the device as integers through SetConfigInt.
                ' GetSingleConfig reads them back with GetConfigInt and ToBool, so the write and
                ' read sides must keep this pairing.
                CModule.Devices.devices_shared.CMI_Client.SetConfigInt(ConfigDict.Item(PropertyName), Convert.ToInt32(Prop))
            ElseIf Prop.GetType Is GetType(Single) Then
                ' No property in this class is declared Single, so this branch runs only for a
                ' Single passed in directly. CType rounds to the nearest integer with halves to
                ' even: 2.5 becomes 2, 3.5 becomes 4 and 3.7 becomes 4. A value outside the
                ' Integer range throws OverflowException, which is caught.
                CModule.Devices.devices_shared.CMI_Client.SetConfigInt(ConfigDict.Item(PropertyName), CType(Prop, Integer))
            End If
            ' This line is also reached when no branch matched. True therefore means no exception
            ' was raised, not that a value was written.
            Return True
        Catch ex As Exception
            ' MessageBox.Show is modal, so the caller does not get False back until the box is
            ' closed.
            MessageBox.Show(ex.Message)
            ' Prop keeps whatever it held when the exception happened. If the reflection read
            ' succeeded and the device call then failed, the caller's variable already holds the
            ' property value instead of this object.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads one setting from the device, choosing GetConfigString or GetConfigInt by the declared
    ''' type of the property. The value is only returned, so the property keeps its old value and no
    ''' PropertyChanged is raised. An unknown PropertyName makes GetProperty return Nothing and
    ''' throws on PropertyType. A property with no ConfigDict entry throws KeyNotFoundException.
    ''' Neither is caught here.
    ''' </summary>
    Public Function GetSingleConfig(ByVal PropertyName As String) As Object
        ' Every property of this class is String, Integer or Boolean. For these, only the first
        ' three cases can run, and the Single case and Case Else are reached by no property here.
        Dim Result As Object = Nothing
        ' The case is chosen by exact declared type, not by the value currently held. A property
        ' still holding Nothing or 0 uses the same device call as one holding data.
        Select Case Me.GetType.GetProperty(PropertyName).PropertyType
            Case GetType(String)
                ' The text comes back as the device call returned it and is not trimmed or checked
                ' here.
                Result = CModule.Devices.devices_shared.CMI_Client.GetConfigString(ConfigDict.Item(PropertyName))
            Case GetType(System.Int32)
                ' GetConfigInt's result is boxed into Result as Object. Callers need CInt or a
                ' cast to use it as a number.
                Result = CModule.Devices.devices_shared.CMI_Client.GetConfigInt(ConfigDict.Item(PropertyName))
            Case GetType(System.Boolean)
                ' MotionDetectUse is declared Boolean, so it comes back through this branch as a
                ' Boolean even though its field holds an Integer.
                Result = CModule.Devices.devices_shared.CMI_Client.GetConfigInt(ConfigDict.Item(PropertyName)).ToBool
            Case GetType(System.Single)
                ' The device integer is returned boxed as an Integer, not converted to Single.
                Result = CModule.Devices.devices_shared.CMI_Client.GetConfigInt(ConfigDict.Item(PropertyName))
            Case Else
                ' Assigning Nothing repeats the initial value of Result, so a type outside the
                ' listed cases yields Nothing.
                Result = Nothing
        End Select
        ' A caller that wants the device value in the model must assign it back. For example,
        ' MinDistance = CInt(GetSingleConfig("MinDistance")) updates the field and raises
        ' PropertyChanged.
        Return Result
    End Function
#End Region
End Class
