/*
 * Gives names to function-key actions as values of pcapps_functionKey_t, numbered one by one from
 * 1001 to 1055. Every value is a constant cast from an int, and C# accepts such a cast even when
 * the enum declares no member with that number. For such a number, ToString yields the digits and
 * Enum.IsDefined returns false. The names are in ordinal string order, with upper case before
 * lower case, and the numbers follow that order. Because the values are const, they are compiled
 * into every assembly that uses them, so changing a number needs those assemblies rebuilt.
 */
using System;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Function key actions that the function-key rules name but that the radio's action list
    /// (pcapps_functionKey_t) does not have. They are numbered from 1001, past every action the list
    /// has, so that none of them matches an action stored in a radio's data.
    /// </summary>
    public static class VirtualFunctionKeys
    {
        /// <summary>
        /// The first of the run; any new name takes the next unused number, 1056, rather than a
        /// slot in the alphabetical order, so existing numbers keep their meaning.
        /// </summary>
        public const pcapps_functionKey_t AcknowledgeRadioReset = (pcapps_functionKey_t)1001;
        public const pcapps_functionKey_t CallDivert = (pcapps_functionKey_t)1002;
        public const pcapps_functionKey_t CreateEmergency = (pcapps_functionKey_t)1003;
        public const pcapps_functionKey_t CustomFunctionKey = (pcapps_functionKey_t)1004;
        public const pcapps_functionKey_t CustomFunctionKeyRelease = (pcapps_functionKey_t)1005;
        /// <summary>
        /// DecrementZoneFunctionKey, DecrementZoneKey and VirtualFunctionKeyDecrementZone are 1006,
        /// 1007 and 1032, so a test against one of them never matches the others.
        /// </summary>
        public const pcapps_functionKey_t DecrementZoneFunctionKey = (pcapps_functionKey_t)1006;
        public const pcapps_functionKey_t DecrementZoneKey = (pcapps_functionKey_t)1007;
        public const pcapps_functionKey_t DirectMode = (pcapps_functionKey_t)1008;
        /// <summary>
        /// Down (1009), MenuDown (1014) and VirtualFunctionKeyDown (1033) are distinct values,
        /// though their names are alike.
        /// </summary>
        public const pcapps_functionKey_t Down = (pcapps_functionKey_t)1009;
        /// <summary>
        /// The CHANNEL and ZONE variants differ by one (1010 and 1011), so each must be compared on
        /// its own.
        /// </summary>
        public const pcapps_functionKey_t FUNCTION_CHANNEL_OR_ZONE_CHANGE_ASSIGNED_CHANNEL = (pcapps_functionKey_t)1010;
        public const pcapps_functionKey_t FUNCTION_CHANNEL_OR_ZONE_CHANGE_ASSIGNED_ZONE = (pcapps_functionKey_t)1011;
        public const pcapps_functionKey_t IncrementZoneKey = (pcapps_functionKey_t)1012;
        public const pcapps_functionKey_t KeySelect = (pcapps_functionKey_t)1013;
        public const pcapps_functionKey_t MenuDown = (pcapps_functionKey_t)1014;
        public const pcapps_functionKey_t MenuRight = (pcapps_functionKey_t)1015;
        public const pcapps_functionKey_t MotorolaLTRRoam = (pcapps_functionKey_t)1016;
        public const pcapps_functionKey_t Mute = (pcapps_functionKey_t)1017;
        public const pcapps_functionKey_t Paging = (pcapps_functionKey_t)1018;
        public const pcapps_functionKey_t PriorityMonitor = (pcapps_functionKey_t)1019;
        /// <summary>
        /// RSSI sorts before RegroupKeyDown because ordinal order puts 'S' (83) before 'e' (101);
        /// this keeps the numbering in name order.
        /// </summary>
        public const pcapps_functionKey_t RSSI = (pcapps_functionKey_t)1020;
        public const pcapps_functionKey_t RegroupKeyDown = (pcapps_functionKey_t)1021;
        public const pcapps_functionKey_t RegroupKeyUp = (pcapps_functionKey_t)1022;
        public const pcapps_functionKey_t SecurePaging = (pcapps_functionKey_t)1023;
        public const pcapps_functionKey_t ShortDataMessage = (pcapps_functionKey_t)1024;
        public const pcapps_functionKey_t SignalingOnOff = (pcapps_functionKey_t)1025;
        public const pcapps_functionKey_t SiteLock = (pcapps_functionKey_t)1026;
        public const pcapps_functionKey_t TalkgroupSelect = (pcapps_functionKey_t)1027;
        public const pcapps_functionKey_t TonePaging = (pcapps_functionKey_t)1028;
        public const pcapps_functionKey_t Up = (pcapps_functionKey_t)1029;
        /// <summary>
        /// The VirtualFunctionKey-prefixed names run without a gap from 1030 to 1052, between Up
        /// (1029) and ZoneLock (1053).
        /// </summary>
        public const pcapps_functionKey_t VirtualFunctionKeyCloseAlternateSite = (pcapps_functionKey_t)1030;
        public const pcapps_functionKey_t VirtualFunctionKeyCloseConventionalSite = (pcapps_functionKey_t)1031;
        public const pcapps_functionKey_t VirtualFunctionKeyDecrementZone = (pcapps_functionKey_t)1032;
        public const pcapps_functionKey_t VirtualFunctionKeyDown = (pcapps_functionKey_t)1033;
        public const pcapps_functionKey_t VirtualFunctionKeyEmergencyCall = (pcapps_functionKey_t)1034;
        public const pcapps_functionKey_t VirtualFunctionKeyEncryptionOff = (pcapps_functionKey_t)1035;
        public const pcapps_functionKey_t VirtualFunctionKeyEncryptionOn = (pcapps_functionKey_t)1036;
        public const pcapps_functionKey_t VirtualFunctionKeyGroupCall = (pcapps_functionKey_t)1037;
        public const pcapps_functionKey_t VirtualFunctionKeyIncrementZone = (pcapps_functionKey_t)1038;
        public const pcapps_functionKey_t VirtualFunctionKeyKeysetSelect = (pcapps_functionKey_t)1039;
        /// <summary>
        /// VirtualFunctionKeyLockZone (1040) and ZoneLock (1053) are separate values.
        /// </summary>
        public const pcapps_functionKey_t VirtualFunctionKeyLockZone = (pcapps_functionKey_t)1040;
        public const pcapps_functionKey_t VirtualFunctionKeyOpenAlternateSite = (pcapps_functionKey_t)1041;
        public const pcapps_functionKey_t VirtualFunctionKeyOpenConventionalSite = (pcapps_functionKey_t)1042;
        public const pcapps_functionKey_t VirtualFunctionKeyPhase2Off = (pcapps_functionKey_t)1043;
        public const pcapps_functionKey_t VirtualFunctionKeyPhase2On = (pcapps_functionKey_t)1044;
        public const pcapps_functionKey_t VirtualFunctionKeyRadioCheck = (pcapps_functionKey_t)1045;
        public const pcapps_functionKey_t VirtualFunctionKeyRegroup = (pcapps_functionKey_t)1046;
        public const pcapps_functionKey_t VirtualFunctionKeyScan = (pcapps_functionKey_t)1047;
        public const pcapps_functionKey_t VirtualFunctionKeyStatusMessage = (pcapps_functionKey_t)1048;
        public const pcapps_functionKey_t VirtualFunctionKeyTalkgroupScan = (pcapps_functionKey_t)1049;
        public const pcapps_functionKey_t VirtualFunctionKeyTextMessage = (pcapps_functionKey_t)1050;
        public const pcapps_functionKey_t VirtualFunctionKeyTrunkedCall = (pcapps_functionKey_t)1051;
        public const pcapps_functionKey_t VirtualFunctionKeyTrunkedStatus = (pcapps_functionKey_t)1052;
        /// <summary>
        /// ZoneLock comes before the lower-case names because ordinal order puts every capital
        /// letter before every small one.
        /// </summary>
        public const pcapps_functionKey_t ZoneLock = (pcapps_functionKey_t)1053;
        public const pcapps_functionKey_t keypress_tone_enable_accept = (pcapps_functionKey_t)1054;
        /// <summary>
        /// The last value, 1055; the class holds 55 constants, one for each number from 1001 to
        /// 1055.
        /// </summary>
        public const pcapps_functionKey_t pcapps_functionKey_annunciateCyclePartition = (pcapps_functionKey_t)1055;
    }
}
