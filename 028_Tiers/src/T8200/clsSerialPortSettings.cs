namespace Tiers.T8200
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;
    using Microsoft.VisualBasic;
    using Garteno.DataSchema;
    using XpaCore;
    using Types;
    using TerminalSupportSoftwareResources.Properties;
    using Garteno.DataSchema.Torso;

    /// <summary>
    /// Keeps the protocols that share radio ports (GPS, CCDI, MAP27/RAP, PPP, PAI, radio logging)
    /// apart, enforces baud-rate and flow-control limits tied to the MIC port, and carries port
    /// settings across database versions and tiers.
    /// </summary>
    public class clsSerialPortSettings
    {
        /// <summary>
        /// These ports exist only while the PPP serial port is enabled. The order here does not
        /// matter, since this is used only for membership tests.
        /// </summary>
        private readonly dsdbm_portId_t[] _tcpIpPorts = new[]
        {
            dsdbm_portId_t.DSDBM_TCPIP_PORT_A,
            dsdbm_portId_t.DSDBM_TCPIP_PORT_B,
            dsdbm_portId_t.DSDBM_TCPIP_PORT_C,
            dsdbm_portId_t.DSDBM_TCPIP_PORT_D,
            dsdbm_portId_t.DSDBM_TCPIP_PORT_E
        };

        /// <summary>
        /// The current provider is the source for configurable ports.
        /// If you need to modify a field on your destination provider, pass it in for that param.
        /// </summary>
        /// <param name="provider">The current provider</param>
        /// <param name="portValue">The port value to lookup.</param>
        private string LookupPortString(Iprovider provider, dsdbm_portId_t portValue)
        {
            // TCP/IP ports take their names from the provider's TCP/IP port table. All other ports
            // use fixed resource strings, and an unknown port gives an empty name.
            if (IsTcpIpPort(portValue))
            {
                return GetTcpIpPortName(provider, portValue);
            }

            switch (portValue)
            {
                case dsdbm_portId_t.DSDBM_PORT_MIC:
                    return Resources.Mic;
                case dsdbm_portId_t.DSDBM_PORT_AUX:
                    return Resources.Aux;
                case dsdbm_portId_t.DSDBM_PORT_INTERNAL_OPTIONS:
                    return Resources.InternalOptions;
                case dsdbm_portId_t.DSDBM_PORT_FRONT_PANEL_INTERNAL_CONNECTOR:
                    return Resources.FrontPanelInternalConnector;
                case dsdbm_portId_t.DSDBM_PORT_ACC:
                    return Resources.Acc;
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// Given a flow control field, determines the data port it's associated with.
        /// </summary>
        /// <param name="objTier">Current tier interface</param>
        /// <param name="strFlowControlField">Flow control field name</param>
        /// <returns>The port field associated with the flow control field.</returns>
        private string LookupPortFromFlowControl(Itier objTier, string strFlowControlField)
        {
            // The three CCDI data streams share a single port field.
            switch (strFlowControlField.ToUpperInvariant())
            {
                case "DATATMFLOWCONTROL":
                case "DATACMFLOWCONTROL":
                case "DATAHSDFLOWCONTROL":
                    return "DATACCDIPORT";
                case "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL":
                    return "DSDBM_PPP_SERIAL_PORT";
            }

            return string.Empty;
        }

        /// <summary>
        /// Determines if a specified port setting can be changed by determing what all ports are currently used for.
        /// If a given serial port is free, it will indicate which protocol it supports as well as which protocols are using the port for comparisons.
        /// </summary>
        /// <param name="objTier">Current tier interface</param>
        /// <param name="strField">Port field (GPSSerialPort, DataCCDIPort, etc)</param>
        /// <param name="lngNewSerialPort">New port value being checked</param>
        /// <param name="strProtocol">Protocol name of the field being checked</param>
        /// <param name="strOtherProtocol">Protcol name of the protocol using the given port</param>
        /// <returns>True if the requested port change is acceptable, false otherwise</returns>
        private bool IsPortFree(
            Itier objTier,
            string strField,
            dsdbm_portId_t lngNewSerialPort,
            ref string strProtocol,
            ref string strOtherProtocol)
        {
            bool blnEnabled = false;
            bool blnIsGpsUsing = false;
            bool blnIsCcdiUsing = false;
            bool blnIsMap27Using = false;
            bool blnIsPppUsing = false;
            bool blnIsPaiUsing = false;
            bool blnIsLoggingUsing = false;

            // Each flag is true only when that protocol is both enabled and assigned to
            // lngNewSerialPort. An enabled protocol on another port does not block this one.
            GetPortEnabledStates(objTier, lngNewSerialPort,
                ref blnIsGpsUsing, ref blnIsCcdiUsing, ref blnIsMap27Using,
                ref blnIsPppUsing, ref blnIsPaiUsing, ref blnIsLoggingUsing);

            // Each field has its own conflict set, and the sets are not symmetric. For example,
            // GPS is blocked by CCDI, but CCDI is not blocked by MAP27/RAP or PAI. Keep each
            // case's list and its message order in step with the other cases.
            switch (strField)
            {
                case "GPSSerialPort":
                    blnEnabled = !(blnIsCcdiUsing || blnIsMap27Using || blnIsPppUsing
                        || blnIsPaiUsing || blnIsLoggingUsing);
                    if (blnEnabled) { break; }
                    strProtocol = Resources.Gps;

                    // Only the first conflicting protocol in this order is reported, even when
                    // several protocols share the port.
                    if (blnIsCcdiUsing)
                        strOtherProtocol = Resources.Ccdi;
                    else if (blnIsMap27Using)
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider);
                    else if (blnIsPppUsing)
                        strOtherProtocol = Resources.Ppp;
                    else if (blnIsPaiUsing)
                        strOtherProtocol = Resources.Pai;
                    else if (blnIsLoggingUsing)
                        strOtherProtocol = Resources.RadioLogging;

                    break;

                case "DataCCDIPort":
                    blnEnabled = !(blnIsGpsUsing || blnIsPppUsing
                        || blnIsLoggingUsing);
                    if (blnEnabled) { break; }
                    strProtocol = Resources.Ccdi;

                    if (blnIsGpsUsing)
                        strOtherProtocol = Resources.Gps;
                    else if (blnIsPppUsing)
                        strOtherProtocol = Resources.Ppp;
                    else if (blnIsLoggingUsing)
                        strOtherProtocol = Resources.RadioLogging;

                    break;

                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":
                    blnEnabled = !(blnIsGpsUsing || blnIsPppUsing || blnIsPaiUsing || blnIsLoggingUsing);
                    if (blnEnabled) { break; }

                    strProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider);

                    if (blnIsGpsUsing)
                        strOtherProtocol = Resources.Gps;
                    else if (blnIsPppUsing)
                        strOtherProtocol = Resources.Ppp;
                    else if (blnIsPaiUsing)
                        strOtherProtocol = Resources.Pai;
                    else if (blnIsLoggingUsing)
                        strOtherProtocol = Resources.RadioLogging;

                    break;

                case "DSDBM_PPP_SERIAL_PORT":
                    blnEnabled = !(blnIsGpsUsing || blnIsCcdiUsing || blnIsMap27Using || blnIsPaiUsing || blnIsLoggingUsing);
                    if (blnEnabled) { break; }

                    strProtocol = Resources.Ppp;
                    if (blnIsCcdiUsing)
                        strOtherProtocol = Resources.Ccdi;
                    else if (blnIsMap27Using)
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider);
                    else if (blnIsGpsUsing)
                        strOtherProtocol = Resources.Gps;
                    else if (blnIsPaiUsing)
                        strOtherProtocol = Resources.Pai;
                    else if (blnIsLoggingUsing)
                        strOtherProtocol = Resources.RadioLogging;

                    break;

                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                    blnEnabled = !(blnIsGpsUsing || blnIsMap27Using || blnIsPppUsing || blnIsLoggingUsing);
                    if (blnEnabled) { break; }

                    strProtocol = Resources.Pai;
                    if (blnIsMap27Using)
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider);
                    else if (blnIsGpsUsing)
                        strOtherProtocol = Resources.Gps;
                    else if (blnIsPppUsing)
                        strOtherProtocol = Resources.Ppp;
                    else if (blnIsLoggingUsing)
                        strOtherProtocol = Resources.RadioLogging;
                    break;

                case "DSDBM_RADIO_LOGGING_PORT":
                    blnEnabled = !(blnIsCcdiUsing || blnIsGpsUsing || blnIsMap27Using || blnIsPppUsing || blnIsPaiUsing);
                    if (blnEnabled) { break; }

                    strProtocol = Resources.RadioLogging;
                    if(blnIsMap27Using)
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider);
                    else if (blnIsGpsUsing)
                        strOtherProtocol = Resources.Gps;                        
                    else if(blnIsPppUsing)
                        strOtherProtocol = Resources.Ppp;
                    else if (blnIsCcdiUsing)
                        strOtherProtocol = Resources.Ccdi;
                    else if (blnIsPaiUsing)
                        strOtherProtocol = Resources.Pai;

                    break;

                // An unknown field is never free, so callers report it as a port conflict.
                default:
                    return false;
            }

            return blnEnabled;
        }

        /// <summary>
        /// Gets the states of the data port enable states for a given serial port.
        /// </summary>
        private void GetPortEnabledStates(
            Itier objTier,
            dsdbm_portId_t lngNewSerialPort,
            ref bool blnIsGpsUsing,
            ref bool blnIsCcdiUsing,
            ref bool blnIsMap27Using,
            ref bool blnIsPppUsing,
            ref bool blnIsPaiUsing,
            ref bool blnIsLoggingUsing)
        {
            Iprovider provider = objTier.CurrentProvider;

            IdbItem dbItem = provider.Items[item.DSDBM_GPS];
            blnIsGpsUsing = (dbItem.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong == 1
                && dbItem.Fields["GPSSerialPort"].ValueLong == (int)lngNewSerialPort);

            dbItem = provider.Items[item.DSDBM_DATA];
            blnIsCcdiUsing = (dbItem.Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong == 1
                && dbItem.Fields["DataCCDIPort"].ValueLong == (int)lngNewSerialPort);

            blnIsMap27Using = (dbItem.Fields[RapOrMap27EnabledFieldName(objTier.CurrentProvider)].ValueLong == 1
                && dbItem.Fields[RapOrMap27SerialPortFieldName(objTier.CurrentProvider)].ValueLong == (int)lngNewSerialPort);

            // Radio logging counts as using the port only when the destination value is 1.
            // Databases without the logging field leave the flag false.
            if (dbItem.Fields.Exists("DSDBM_RADIO_LOGGING_DESTINATION"))
            {
                blnIsLoggingUsing = ((dbItem.Fields["DSDBM_RADIO_LOGGING_DESTINATION"].ValueLong == 1) &&
                     (dbItem.Fields["DSDBM_RADIO_LOGGING_PORT"].ValueLong == (int)lngNewSerialPort));
            }

            // PPP and MPT diagnostics items exist only in some database versions. When an item is
            // missing, the flag keeps the value the caller passed in, which is false in every
            // caller shown.
            if (provider.Items.Exists(item.DSDBM_PPP))
            {
                dbItem = provider.Items[item.DSDBM_PPP];
                blnIsPppUsing = (dbItem.Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].ValueLong == 1
                    && dbItem.Fields["DSDBM_PPP_SERIAL_PORT"].ValueLong == (int)lngNewSerialPort);
            }

            if (provider.Items.Exists(item.DSDBM_MPT_DIAGNOSTICS))
            {
                dbItem = provider.Items[item.DSDBM_MPT_DIAGNOSTICS];

                if (dbItem.Fields.Exists("DSDBM_DMR_DIAG_PAI_SERIAL_PORT"))
                {
                    blnIsPaiUsing =
                    (dbItem.Fields["DSDBM_MPT_DIAGNOSTICS_PAI"].ValueLong == 1
                     && dbItem.Fields["DSDBM_DMR_DIAG_PAI_SERIAL_PORT"].ValueLong ==
                     (int) lngNewSerialPort);
                }
                else
                    blnIsPaiUsing = false;
            }
        }

        /// <summary>
        /// Enables and disables ports on the destination provider according to the passed in parameters
        /// </summary>
        /// <param name="enableGps"></param>
        /// <param name="enableCcdi"></param>
        /// <param name="enableMap27"></param>
        private void EnableDisableSerialPorts(
            Iprovider destProvider,
            dsdbm_enable_t enableGps = dsdbm_enable_t.DSDBM_DISABLED,
            dsdbm_enable_t enableCcdi = dsdbm_enable_t.DSDBM_DISABLED,
            dsdbm_enable_t enableMap27 = dsdbm_enable_t.DSDBM_DISABLED,
            dsdbm_enable_t enablePpp = dsdbm_enable_t.DSDBM_DISABLED,
            dsdbm_enable_t enablePai = dsdbm_enable_t.DSDBM_DISABLED)
        {
            IdbItem dbItem = destProvider.Items[item.DSDBM_GPS];

            // A GPS port on internal options is left with its enabled state as it is. This matches
            // TransferToPortable, which never transfers such a GPS setting.
            if (dbItem.Fields["GPSSerialPort"].ValueLong != (long)dsdbm_portId_t.DSDBM_PORT_INTERNAL_OPTIONS)
            {
                dbItem.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong = (int)enableGps;
            }

            dbItem = destProvider.Items[item.DSDBM_DATA];
            dbItem.Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong = (int)enableCcdi;
            dbItem.Fields[RapOrMap27EnabledFieldName(destProvider)].ValueLong = (int)enableMap27;

            // Unlike the diagnostics item below, the PPP item is accessed without an existence
            // check, so the destination must have it.
            dbItem = destProvider.Items[item.DSDBM_PPP];
            dbItem.Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].ValueLong = (int)enablePpp;

            if (destProvider.Items.Exists(item.DSDBM_MPT_DIAGNOSTICS))
            {
                dbItem = destProvider.Items[item.DSDBM_MPT_DIAGNOSTICS];
                dbItem.Fields["DSDBM_MPT_DIAGNOSTICS_PAI"].ValueLong = (int)enablePai;
            }
        }

        /// <summary>
        /// Transfers any enabled serial ports to data when an upgrade to
        /// a portable occurs.
        /// </summary>
        /// <param name="sourceProvider">The portable's provider</param>
        /// <param name="destProvider">The destination tier's provider</param>
        public void TransferToPortable(Iprovider sourceProvider, Iprovider destProvider)
        {
            bool blnTransferGps = false;
            bool blnTransferCcdi = false;
            bool blnTransferMap27 = false;
            bool blnTransferPpp = false;
            bool blnTransferPai = false;

            IdbItem sourceDataItem = sourceProvider.Items[item.DSDBM_GPS];
            blnTransferGps = (sourceDataItem.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong == 1
                && sourceDataItem.Fields["GPSSerialPort"].ValueLong != (int)dsdbm_portId_t.DSDBM_PORT_INTERNAL_OPTIONS);

            // Despite its name, destDataItem is read from the source provider. Every flag in this
            // method describes the source.
            IdbItem destDataItem = sourceProvider.Items[item.DSDBM_DATA];
            blnTransferCcdi = destDataItem.Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong == 1;
            blnTransferMap27 = destDataItem.Fields[RapOrMap27EnabledFieldName(sourceProvider)].ValueLong == 1;

            if (sourceProvider.Items.Exists(item.DSDBM_PPP))
            {
                var ppp = sourceProvider.Items[item.DSDBM_PPP];
                blnTransferPpp = ppp.Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].ValueLong == 1;
            }

            if (sourceProvider.Items.Exists(item.DSDBM_MPT_DIAGNOSTICS))
            {
                var paiSettings = sourceProvider.Items[item.DSDBM_MPT_DIAGNOSTICS];
                blnTransferPai = paiSettings.Fields["DSDBM_MPT_DIAGNOSTICS_PAI"].ValueLong == 1;
            }

            // Protocols are transferred in priority order, GPS first, then CCDI/MAP27, then PPP,
            // then PAI. Only one branch applies, and every protocol not in that branch is disabled
            // on the destination. If nothing is enabled on the source, the destination is left
            // untouched.
            if (blnTransferGps)
            {
                // Only GPS is passed, so the default arguments disable CCDI, MAP27, PPP and PAI.
                EnableDisableSerialPorts(destProvider, dsdbm_enable_t.DSDBM_ENABLED);                
            }
            else if (blnTransferCcdi || blnTransferMap27)
            {
                dsdbm_enable_t enCcdi = blnTransferCcdi ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;
                dsdbm_enable_t enMap27 = blnTransferMap27 ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;

                EnableDisableSerialPorts(destProvider,
                    dsdbm_enable_t.DSDBM_DISABLED,
                    enableCcdi: enCcdi,
                    enableMap27: enMap27,
                    enablePpp: dsdbm_enable_t.DSDBM_DISABLED,
                    enablePai: dsdbm_enable_t.DSDBM_DISABLED);
            }
            else if (blnTransferPpp)
            {
                EnableDisableSerialPorts(destProvider,
                    dsdbm_enable_t.DSDBM_DISABLED,
                    dsdbm_enable_t.DSDBM_DISABLED,
                    dsdbm_enable_t.DSDBM_DISABLED,
                    enablePpp: dsdbm_enable_t.DSDBM_ENABLED,
                    enablePai: dsdbm_enable_t.DSDBM_DISABLED);
            }
            else if (blnTransferPai)
            {
                EnableDisableSerialPorts(destProvider, 
                    dsdbm_enable_t.DSDBM_DISABLED,
                    dsdbm_enable_t.DSDBM_DISABLED,
                    dsdbm_enable_t.DSDBM_DISABLED,
                    enablePpp: dsdbm_enable_t.DSDBM_DISABLED,
                    enablePai: dsdbm_enable_t.DSDBM_ENABLED);
            }

            
            // This runs even when nothing was transferred, so a portable GPS on internal options
            // always ends up at 9600 baud.
            EnsureBaudRateValidForPortableGps(destProvider);
        }

        /// <summary>
        /// Validates to see if the GPS and CCDI ports can both be enabled on the same port.
        /// This is checked when changing the CCDI port to ensure that CCDI and GPS do no interfere with each other.
        /// </summary>
        /// <param name="tier">Current tier</param>
        /// <returns>True/False if the field change is valid</returns>
        public bool ValidateCcdiAndGpsPort(Itier tier)
        {
            // Check to see if Permit Repeater Operations is enabled and GPS is trying to be put on the AUX port
            if (tier.CurrentProvider.Items[item.DSDBM_GPS].Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong == 1
                && tier.CurrentProvider.Items[item.DSDBM_GPS].Fields["GPSSerialPort"].ValueLong == (int)dsdbm_portId_t.DSDBM_PORT_AUX
                && tier.CurrentProvider.Items[item.DSDBM_SPECS].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].ValueLong == 1)
            {
                tier.Messenger.MsgBox(Resources.CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime,
                        MsgBoxStyle.Exclamation);
                return false;
            }

            // Check to see if Permit Repeater Operations is enabled and CCDI is trying to be put on the AUX port
            if (tier.CurrentProvider.Items[item.DSDBM_DATA].Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong == 1
             && tier.CurrentProvider.Items[item.DSDBM_DATA].Fields["DataCCDIPort"].ValueLong == (int)dsdbm_portId_t.DSDBM_PORT_AUX
             && tier.CurrentProvider.Items[item.DSDBM_SPECS].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].ValueLong == 1)
            {
                tier.Messenger.MsgBox(Resources.CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime,
                        MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Validates whether or not a given port can transmit at the given baud rate.
        /// Requires that the port not be disabled (in which case the baud rate would be irrelevant) and
        /// that the port be a port capable of 1152000.
        /// </summary>
        /// <param name="objTier">The current interface</param>
        /// <param name="strField">baud rate field</param>
        /// <param name="lngNewBaudRate">new baud rate</param>
        public bool IsValidBaudRateChange(Itier objTier, string strField, hwscom_baudRate_t lngNewBaudRate)
        {
            int intItemNum = 0;
            string strPortField = string.Empty;
            dsdbm_portId_t lngPortValue;
            string strMessage;

            switch (strField)
            {
                case "DataCMBaudRate":
                case "DataTMBaudRate":
                case "DataHSDBaudRate":
                    intItemNum = item.DSDBM_DATA;
                    strPortField = "DataCCDIPort";
                    break;

                case "GPSBaudRate":
                    intItemNum = item.DSDBM_GPS;
                    strPortField = "GPSSerialPort";
                    break;
                case "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_RAP_SERIAL_PORT_BAUD_RATE":
                    intItemNum = item.DSDBM_DATA;
                    strPortField = RapOrMap27SerialPortFieldName(objTier.CurrentProvider);
                    break;

                case "DSDBM_PPP_SERIAL_PORT_BAUD_RATE":
                    intItemNum = item.DSDBM_PPP;
                    strPortField = "DSDBM_PPP_SERIAL_PORT";
                    break;

                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE":
                // PAI and radio logging baud rates carry no port restriction, so they are accepted
                // without reading any port.
                case "DSDBM_RADIO_LOGGING_PORT_BAUD_RATE":
                    return true;
            }

            // An unrecognised field leaves intItemNum at 0 and an empty port field name, and that
            // lookup is still attempted.
            lngPortValue = (dsdbm_portId_t)objTier.CurrentProvider.Items[intItemNum].Fields[strPortField].ValueLong;

            // DMR and APCO Phase 2 tiers, and ports on MIC or ACC, accept any baud rate. Elsewhere
            // only 115.2 kBaud is refused.
            if (CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName) ||
                CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName) ||
                (lngPortValue == dsdbm_portId_t.DSDBM_PORT_MIC ||
                 lngPortValue == dsdbm_portId_t.DSDBM_PORT_ACC))
            {
                // No restrictions on assigning baud rate for non-configurable ports.
                return true;
            }


            if (lngNewBaudRate == hwscom_baudRate_t.hwscom115_2KBaud)
            {
                // Can only assign Baud for configurable ports.
                strMessage = Resources.OnlyThe_Tk0_PortIsCapableOf1152KBaud;
                // The MIC port's display name fills the message placeholder, naming the only port
                // that can run 115.2 kBaud.
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, LookupPortString(objTier.CurrentProvider, dsdbm_portId_t.DSDBM_PORT_MIC));
                return false;
            }

            return true;
        }

        /// <summary>
        /// Determines if a port being changed is being changed to a non-Fpic port from the default setting or not.
        /// This is useful for determining if a warning should be issued when a non-Fpic port is assigned besides the default.
        /// </summary>
        /// <param name="objTier">Current tier interface</param>
        /// <param name="strField">Port field</param>
        /// <param name="lngNewPort">New port value</param>
        /// <returns>True if the change is supposed to issue a warning, false otherwise.</returns>
        private bool IsChangeFromMicPort(Itier objTier, string strField, dsdbm_portId_t lngNewPort)
        {
            int intItemNum = 0;
            dsdbm_portId_t lngOldPort;

            switch (strField)
            {
                case "DataCCDIPort":
                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":
                case "DSDBM_RADIO_LOGGING_PORT":
                    intItemNum = item.DSDBM_DATA;
                    break;

                case "GPSSerialPort":
                    intItemNum = item.DSDBM_GPS;
                    break;

                case "DSDBM_PPP_SERIAL_PORT":
                    intItemNum = item.DSDBM_PPP;
                    break;

                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                    intItemNum = item.DSDBM_MPT_DIAGNOSTICS;
                    break;

                default:
                    return false;
            }

            // The stored value is read before the change is committed, so this compares the old
            // port with the proposed one. The result is true only when moving off MIC to a
            // different port.
            lngOldPort = (dsdbm_portId_t)objTier.CurrentProvider.Items[intItemNum].Fields[strField].ValueLong;

            return (lngOldPort != lngNewPort && lngOldPort == dsdbm_portId_t.DSDBM_PORT_MIC);
        }

        /// <summary>
        /// Determines if a given port should issue a message for changing back to the Mic port.
        /// </summary>
        /// <param name="objTier">Tier interface</param>
        /// <param name="strField">Port field</param>
        /// <param name="lngNewPort">New port value</param>
        /// <returns>True if message should be issued, false otherwise</returns>
        private bool IsChangeToMicPort(Itier objTier, string strField, dsdbm_portId_t lngNewPort)
        {
            int intItemNum = 0;
            dsdbm_portId_t lngOldPort;

            switch (strField)
            {
                case "DataCCDIPort":
                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":
                case "DSDBM_RADIO_LOGGING_PORT":
                    intItemNum = item.DSDBM_DATA;
                    break;

                case "GPSSerialPort":
                    intItemNum = item.DSDBM_GPS;
                    break;

                case "DSDBM_PPP_SERIAL_PORT":
                    intItemNum = item.DSDBM_PPP;
                    break;

                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                    intItemNum = item.DSDBM_MPT_DIAGNOSTICS;
                    break;

                default:
                    return false;
            }

            lngOldPort = (dsdbm_portId_t)objTier.CurrentProvider.Items[intItemNum].Fields[strField].ValueLong;

            // The result is true only when moving onto MIC from a different port. Assigning the
            // same port again never triggers the flow-control prompt.
            return (lngOldPort != lngNewPort && lngNewPort == dsdbm_portId_t.DSDBM_PORT_MIC);
        }

        /// <summary>
        /// Determines if flow control needs to be changed when the port is changed away from the Mic port
        /// from a hardware flow control setting.
        /// </summary>
        /// <param name="objTier">Tier interface</param>
        /// <param name="strField">Port field being changed</param>
        /// <param name="blnSilent">If set, the function will determine if any actions should occur instead of performing any of them</param>
        /// <returns>True if the port change should be aborted</returns>
        private bool ValidateFlowControl(Itier objTier, string strField, bool blnSilent = false)
        {
            string strFields = string.Empty;

            if (strField == "DataCCDIPort")
            {
                Iprovider provider = objTier.CurrentProvider;
                // The non-short-circuit | evaluates all three fields, and each one must exist on
                // the provider. The value 2 is compared as stored hardware flow control and 0 as
                // none.
                if (provider.Field["DataCMFlowControl"].ValueLong == 2 |
                    provider.Field["DataTMFlowControl"].ValueLong == 2 |
                    provider.Field["DataHSDFlowControl"].ValueLong == 2)
                {
                    if (!blnSilent)
                    {
                        strFields = Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicIfYouContinueTheFlowControlFieldsThatAreSet;

                        // Answering No returns false, and callers treat false as "reject the port
                        // change". In silent mode no prompt is shown and the fields are cleared.
                        if (objTier.Messenger.MsgBox(strFields, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                        {
                            return false;
                        }
                    }

                    if (provider.Field["DataCMFlowControl"].ValueLong == 2)
                    {
                        provider.Field["DataCMFlowControl"].ValueLong = 0;
                    }

                    if (provider.Field["DataTMFlowControl"].ValueLong == 2)
                    {
                        provider.Field["DataTMFlowControl"].ValueLong = 0;
                    }

                    if (provider.Field["DataHSDFlowControl"].ValueLong == 2)
                    {
                        provider.Field["DataHSDFlowControl"].ValueLong = 0;
                    }
                }
            }
            else if (strField == "DSDBM_PPP_SERIAL_PORT")
            {
                var pppFlowControl = objTier.CurrentProvider.Field["DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL"];
                if (pppFlowControl.ValueLong == 2)
                {
                    if (!blnSilent)
                    {
                        strFields = Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicIfYouContinuePppFlowControlWillBeSetToNoneD;

                        if (objTier.Messenger.MsgBox(strFields, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                        {
                            return false;
                        }
                    }

                    pppFlowControl.ValueLong = 0;
                }
            }

            return true;
        }

        /// <summary>
        /// Automatically resets baud rates if changing back to the Mic port and initial
        /// validation detected an assignment to a port not capable of 1152KBaud.
        /// </summary>
        /// <param name="objTier">Current tier interface</param>
        public void ValidateAllBaudRates(Itier objTier)
        {
            // PAI and radio logging are not listed because their baud rates carry no restriction.
            string[] strFields = { "GPSSerialPort", "DataCCDIPort", RapOrMap27SerialPortFieldName(objTier.CurrentProvider), "DSDBM_PPP_SERIAL_PORT" };

            foreach (string strField in strFields)
            {
                // Ports on MIC may keep 115.2 kBaud. DMR and APCO Phase 2 tiers skip the reset
                // entirely.
                if (IsAssignedMicPort(objTier, strField) || CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName) || CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName))
                    continue;

                // This forces any 115.2 kBaud rate on a non-MIC port down to 19.2 kBaud without
                // asking.
                IsChangeFromMicPortOk(objTier, strField, true);
            }
        }

        /// <summary>
        /// Determines if a port change from a non-Fpic port in comparison
        /// to the port designated as the Fpic port only.
        /// Automatically adjusts baud rates if the new port is capable of 1152 and the old port wasn't.
        /// </summary>
        /// <param name="objTier">Current tier interface</param>
        /// <param name="strField">port field being changed</param>
        /// <param name="blnSilent">If set, baud rates are reset to their default values without asking.</param>
        /// <returns>True if the change is valid, false otherwise</returns>
        private bool IsChangeFromMicPortOk(Itier objTier, string strField, bool blnSilent = false)
        {
            bool blnOk = true;
            string strMessage;
            string strBaudRateField;
            Iprovider provider = objTier.CurrentProvider;

            // blnOk starts true, so any field not listed passes without a reset.
            switch (strField)
            {
                case "DataCCDIPort":
                    blnOk = !(provider.Items[item.DSDBM_DATA].Fields["DataCMBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud
                        || provider.Items[item.DSDBM_DATA].Fields["DataTMBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud
                        || provider.Items[item.DSDBM_DATA].Fields["DataHSDBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud);
                    break;

                case "GPSSerialPort":
                    blnOk = !(provider.Items[item.DSDBM_GPS].Fields["GPSBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud);
                    break;

                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":
                    strBaudRateField = RapOrMap27BaudRateFieldName(objTier.CurrentProvider);
                    blnOk = !(provider.Items[item.DSDBM_DATA].Fields[strBaudRateField].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud);
                    break;

                case "DSDBM_PPP_SERIAL_PORT":
                    if (provider.Items.Exists(item.DSDBM_PPP))
                    {
                        blnOk = !(provider.Items[item.DSDBM_PPP].Fields["DSDBM_PPP_SERIAL_PORT_BAUD_RATE"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud);
                    }
                    else
                    {
                        blnOk = true;
                    }
                    break;

                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                    blnOk = true;
                    break;

                case "DSDBM_RADIO_LOGGING_PORT":
                    blnOk = true;
                    break;
            }

            if (blnOk)
                return blnOk;

            if (!blnSilent)
            {
                strMessage = Resources.OnlyTheMicPortIsCapableOf1152KBaud_Tk0_ChangingThePortWillChangeOneOrMoreBaudRatesToTheirDefaultValu;
                // The message is shown through the messenger, with Environment.NewLine filling its
                // placeholder. Answering No leaves the baud rates unchanged and rejects the
                // change.
                blnOk = (objTier.Messenger.MsgBox(strMessage,
                    MsgBoxStyle.YesNo | MsgBoxStyle.Information, Environment.NewLine)
                    == MsgBoxResult.Yes);
            }
            else
            {
                blnOk = true;
            }

            if (blnOk)
            {                
                switch (strField)
                {
                    case "DataCCDIPort":
                        // For CCDI, only the rates actually at 115.2 kBaud drop to 19.2 kBaud, so
                        // rates already valid are kept.
                        if (provider.Items[item.DSDBM_DATA].Fields["DataCMBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud)
                        {
                            provider.Items[item.DSDBM_DATA].Fields["DataCMBaudRate"].ValueLong = (int)hwscom_baudRate_t.hwscom19_2KBaud;
                        }

                        if (provider.Items[item.DSDBM_DATA].Fields["DataTMBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud)
                        {
                            provider.Items[item.DSDBM_DATA].Fields["DataTMBaudRate"].ValueLong = (int)hwscom_baudRate_t.hwscom19_2KBaud;
                        }

                        if (provider.Items[item.DSDBM_DATA].Fields["DataHSDBaudRate"].ValueLong == (int)hwscom_baudRate_t.hwscom115_2KBaud)
                        {
                            provider.Items[item.DSDBM_DATA].Fields["DataHSDBaudRate"].ValueLong = (int)hwscom_baudRate_t.hwscom19_2KBaud;
                        }
                        break;
                    case "GPSSerialPort":
                        // GPS and MAP27/RAP have a single rate, which reached here only because it
                        // was at 115.2 kBaud, so it is overwritten unconditionally.
                        provider.Items[item.DSDBM_GPS].Fields["GPSBaudRate"].ValueLong = (int)hwscom_baudRate_t.hwscom19_2KBaud;
                        break;

                    case "DSDBM_MAP27_SERIAL_PORT":
                    case "DSDBM_RAP_SERIAL_PORT":
                        var baudRateField = RapOrMap27BaudRateFieldName(objTier.CurrentProvider);
                        provider.Items[item.DSDBM_DATA].Fields[baudRateField].ValueLong = (int)hwscom_baudRate_t.hwscom19_2KBaud;
                        break;

                    case "DSDBM_PPP_SERIAL_PORT":
                        if (provider.Items.Exists(item.DSDBM_PPP))
                        {
                            provider.Items[item.DSDBM_PPP].Fields["DSDBM_PPP_SERIAL_PORT_BAUD_RATE"].ValueLong = (int)hwscom_baudRate_t.hwscom19_2KBaud;
                        }
                        break;
                }
            }

            return blnOk;
        }

        /// <summary>
        /// Checks to see if given port is one of the TCP/IP ports.
        /// </summary>
        public bool IsTcpIpPort(dsdbm_portId_t port)
        {
            return _tcpIpPorts.Contains(port);
        }

        private string GetTcpIpPortName(Iprovider provider, dsdbm_portId_t portId)
        {
            var torso = provider.Torso();
            var typeField = torso.DSDBM_TCPIP_PORTS.DSDBM_PORT_TYPE;

            // The display text is the port type's enum string followed by its number, for example
            // "<type> Port 2".
            var displayNames = from port in torso.DSDBM_TCPIP_PORTS
                where port.DSDBM_PORT_ID == portId
                select new
                {
                    port,
                    portType = typeField.GetEnumString((int)port.DSDBM_PORT_TYPE)
                } into a
                select string.Format("{0} Port {1}", a.portType,
                    a.port.DSDBM_PORT_NUMBER);

            // Single() requires exactly one row for this port ID. A missing or duplicated row
            // throws.
            return displayNames.Single();
        }

        public bool IsPppSerialPortEnabled(Iprovider provider)
        {
            return provider.Torso().DSDBM_PPP[1].DSDBM_PPP_SERIAL_PORT_ENABLED.ToBool();
        }

        public virtual bool IsPaiSerialPortConfigurationAvailable(Iprovider provider, string uiid, bool dmrNetworkExists)
        {
            var diag = provider.Torso().DSDBM_MPT_DIAGNOSTICS;
            var row = diag[1];
            // PAI must be enabled and a DMR network must exist before PAI port configuration is
            // offered.
            if (row.DSDBM_MPT_DIAGNOSTICS_PAI == dsdbm_enable_t.DSDBM_DISABLED)
                return false;

            if (!dmrNetworkExists)
                return false;

            // Only allow the UIID to be assigned to a serial port if it is the currently used serial port.
            return (uiid == diag.DSDBM_DMR_DIAG_PAI_SERIAL_PORT.UIID || !this.IsTcpIpPort(row.DSDBM_DMR_DIAG_PAI_SERIAL_PORT));
        }

        private bool IsPortInList(Iprovider provider, IEnumerable<dsdbm_portId_t> availablePorts, dsdbm_portId_t port)
        {
            // TCP/IP ports are offered only while the PPP serial port is enabled.
            if (IsTcpIpPort(port) && !IsPppSerialPortEnabled(provider))
            {
                return false;
            }

            return availablePorts.Contains(port);
        }

        /// <summary>
        /// Tests to see if a port is available, checks forced assignment policies
        /// and acts appropriately if it cannot be set or is forced to be set.
        /// </summary>
        /// <param name="objTier">Tier interface</param>
        /// <param name="strField">field to be changed</param>
        /// <param name="blnForceAssign">Forces a field to be enabled. This does not change the field's
        /// assigment, but modifies it indirectly by disabling others.</param>
        public bool CanEnablePort(Itier objTier, string strField, int lngEnabledDisabled, bool blnForceAssign = false)
        {
            bool blnCanEnablePort = false;
            int intItem = 0;
            string strPortField = string.Empty;
            string problemProtocol = string.Empty, problemOtherProtocol = string.Empty;
            string problemFields = string.Empty;
            string strMessage;
            string[] strFields;

            switch (strField)
            {
                case "DSDBM_GPS_SERIAL_PORT_ENABLED":
                    intItem = item.DSDBM_GPS;
                    strPortField = "GPSSerialPort";
                    break;

                case "DSDBM_DATA_CCDI_ENABLED":
                    intItem = item.DSDBM_DATA;
                    strPortField = "DataCCDIPort";
                    break;

                case "DSDBM_DATA_RAP_ENABLED":
                case "DSDBM_DATA_MAP27_ENABLED":
                    intItem = item.DSDBM_DATA;
                    strPortField = RapOrMap27SerialPortFieldName(objTier.CurrentProvider);
                    break;

                case "DSDBM_PPP_SERIAL_PORT_ENABLED":
                    intItem = item.DSDBM_PPP;
                    strPortField = "DSDBM_PPP_SERIAL_PORT";
                    break;

                case "DSDBM_MPT_DIAGNOSTICS_PAI":
                    intItem = item.DSDBM_MPT_DIAGNOSTICS;
                    strPortField = "DSDBM_DMR_DIAG_PAI_SERIAL_PORT";
                    // Radios without a PAI serial port field have nothing to allocate, so enabling
                    // or disabling PAI is always allowed.
                    if (
                        !objTier.CurrentProvider.DoesFieldExist("DSDBM_DMR_DIAG_PAI_SERIAL_PORT")
                        )
                        return true;
                    break;

                case "DSDBM_RADIO_LOGGING_DESTINATION":
                    intItem = item.DSDBM_DATA;
                    strPortField = "DSDBM_RADIO_LOGGING_PORT";
                    break;

                default:
                    return false;
            }

            // When the requested state matches the stored one, the method returns false rather
            // than true. Callers read false here as "nothing to apply", not as a refusal.
            // blnForceAssign skips this check so that a port is assigned again.
            if (objTier.CurrentProvider.Items[intItem].Fields[strField].ValueLong == lngEnabledDisabled && !blnForceAssign)
            {
                // No change, do nothing.
                return false;
            }

            // Disabling never goes through port allocation. The port field is reset only when the
            // state change is allowed. Flow control is then reconciled silently, so hardware flow
            // control cannot remain set against a port left on MIC.
            if (lngEnabledDisabled == 0)
            {
                // For disabling ports, validate the state change and reset the port field to defaults to
                // prevent phantom states.
                blnCanEnablePort = CanChangeEnabledState(objTier, strField, (dsdbm_enable_t)lngEnabledDisabled);

                // Always reset the port fields to default values since they should consider disabled
                if (blnCanEnablePort)
                {
                    objTier.CurrentProvider.Field[strPortField].ResetToDefault();
                }

                // The return value is ignored. In silent mode any hardware flow control (value 2)
                // is set to none (0) without asking.
                if (blnCanEnablePort)
                    ValidateFlowControl(objTier, strPortField, blnSilent: true);

                return blnCanEnablePort;
            }

            // We're enabling the port. This means we need to assign a port whether the old one was enabled or not since
            // its value may be imaginary.

            for (var lngIndex = dsdbm_portId_t.DSDBM_PORT_MIC; (int)lngIndex < 10; lngIndex++)
            {
                // Only ports offered by the port field's combo list are tried. TCP/IP ports count
                // only while the PPP serial port is enabled. The MIC port is skipped here so that
                // it stays the last resort.
                var portIndices = objTier.CurrentProvider.Field[strPortField].ComboIndexArray.Select(port => (dsdbm_portId_t)int.Parse(port));

                if (IsPortInList(objTier.CurrentProvider, portIndices, lngIndex) && lngIndex != dsdbm_portId_t.DSDBM_PORT_MIC)
                {
                    blnCanEnablePort = IsPortFree(objTier,
                        strPortField, lngIndex, ref problemProtocol, ref problemOtherProtocol);
                    if (blnCanEnablePort)
                    {
                        /* Check to see if we're enabling something that was previously set to the default port in which case
                         * we need to generate the please set MIC warning. */
                        if (IsChangeFromMicPort(objTier, strPortField, lngIndex)
                            && !(CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName)
                            || CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)))
                            IsChangeFromMicPortOk(objTier, strPortField, blnSilent: true);

                        IdbField fldPortField = objTier.CurrentProvider.Items[intItem].Fields[strPortField];
                        int lngOldValue = fldPortField.ValueLong;
                        fldPortField.ValueLong = (int)lngIndex;
                        // The validator is given the previous value, so handlers that depend on
                        // the port field can react to this automatic change.
                        objTier.Validator.FieldValidated(strPortField, lngOldValue);

                        break;
                    }
                    else
                    {
                        // Append to problem fields unless the field is already there from another port field.
                        if (string.IsNullOrEmpty(problemFields))
                        {
                            problemFields = problemOtherProtocol;
                        }
                        else if (!problemFields.Contains(problemOtherProtocol))
                        {
                            problemFields += ", " + problemOtherProtocol;
                        }
                    }
                }
            }

            // On mobiles, fall back to the MIC port for everything except GPS.
            if (!blnCanEnablePort && CommonGlobals.IsMobileTier(objTier.CurrentTierInfo.TierName)
                && strField != "DSDBM_GPS_SERIAL_PORT_ENABLED")
            {
                blnCanEnablePort = IsPortFree(objTier,
                    strPortField, dsdbm_portId_t.DSDBM_PORT_MIC, ref problemProtocol, ref problemOtherProtocol);

                if (blnCanEnablePort)
                {
                    objTier.CurrentProvider.Items[intItem].Fields[strPortField].ValueLong = (int)dsdbm_portId_t.DSDBM_PORT_MIC;
                }
                else
                {
                    // Append to problem fields unless the field is already there from another port field.
                    if (string.IsNullOrEmpty(problemFields))
                    {
                        problemFields = problemOtherProtocol;
                    }
                    else if (!problemFields.Contains(problemOtherProtocol))
                    {
                        problemFields += ", " + problemOtherProtocol;
                    }
                }
            }

            if (!blnCanEnablePort)
            {
                strMessage = Resources._Tk0_CannotBeEnabledAllPortsAreInUseCheckThe_Tk1_Settings;
                strFields = new string[] { problemProtocol, problemFields };
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strFields);
            }
            else
            {
                // If we're able to enable it, perform additional state change checking for other consequences
                // of enabling a port such as incompatibilities with other options.
                blnCanEnablePort = CanChangeEnabledState(objTier, strField, (dsdbm_enable_t)lngEnabledDisabled);
            }

            return blnCanEnablePort;
        }

        /// <summary>
        /// Determines if the change of states for a port can be allowed. This includes things like making sure the port
        /// being disabled or enabled doesn't override the support of another port.
        /// </summary>
        /// <param name="field">field being modified</param>
        /// <param name="enabledState">desired state</param>
        public bool CanChangeEnabledState(Itier tier, string field, dsdbm_enable_t enabledState)
        {
            switch (field)
            {
                case "DSDBM_GPS_SERIAL_PORT_ENABLED":
                    // moved GPS data special processing to the common location
                    return TierSupport.gobjLocalTier.Data.OnChangeGPSPortEnabled(tier, (int)enabledState, 1);
                case "DSDBM_DATA_CCDI_ENABLED":
                    TierSupport.gobjLocalTier.Data.EnableCCDIFields(tier, (enabledState == dsdbm_enable_t.DSDBM_ENABLED));
                    break;
                case "DSDBM_PPP_SERIAL_PORT_ENABLED":
                    // Enabling PPP has no side effects here. Only disabling it is checked.
                    if (!enabledState.ToBool())
                        return CanDisablePppSerialPort(tier.CurrentProvider, tier.Messenger);
                    break;
            }

            return true;
        }

        public bool CanDisablePppSerialPort(Iprovider provider, ITransMessage messenger)
        {
            // PPP cannot be disabled while any protocol still points at a TCP/IP port, because
            // those ports are offered only while PPP is enabled.
            var portInUse = GetVirtualPortsInUse(provider);
            if (!portInUse.Any())
                return true;

            var protocolsInUse = string.Join(Environment.NewLine, portInUse.OrderBy(p => p));
            string strMessage = string.Format(Resources.CannotDisablePppWhileTcpIpPortsExist, Environment.NewLine, protocolsInUse);

            messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
            return false;
        }

        /// <summary>
        /// Thin wrapper for IsPortFree and first characteristics of port setting validation. This function will
        /// determine what port is that is locked in use and also determine side effects.
        /// </summary>
        /// <param name="objTier">Current tier interface</param>
        /// <param name="strField">Port field</param>
        /// <param name="lngNewPortValue">New port value</param>
        public bool IsValidPortChange(Itier objTier, string strField, dsdbm_portId_t lngNewPortValue)
        {
            bool blnIsValidChange = false;
            string strInUseField = string.Empty;
            string strInUseProtocol = string.Empty;
            string strMessage;
            
            IdbItem dbDataItem = objTier.CurrentProvider.Items[item.DSDBM_DATA];
            IdbItem dbGpsItem = objTier.CurrentProvider.Items[item.DSDBM_GPS];
            IdbItem dbSpecItem = objTier.CurrentProvider.Items[item.DSDBM_SPECS];
            bool blnTestRepeaterOps = dbSpecItem.Fields.Exists("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS");

            // The ref arguments come back filled with the protocol being changed and the protocol
            // already holding the port. They feed the conflict message as placeholders 0 and 2.
            blnIsValidChange = IsPortFree(objTier, strField, lngNewPortValue, ref strInUseField, ref strInUseProtocol);

            if (blnIsValidChange)
            {
                // These checks run only when the port is free and the specs item has the
                // permit-repeater field. They are evaluated before the MIC checks, so a move to
                // AUX that is refused here never resets any baud rates.
                if (lngNewPortValue == dsdbm_portId_t.DSDBM_PORT_AUX && dbDataItem.Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong == 1 &&
                    blnTestRepeaterOps && dbSpecItem.Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].ValueLong == 1)
                {
                    // Check to see if Permit Repeater Operations is enabled and CCDI is trying to be put on the AUX port. This is not allowed since
                    // Permit Repeater Operations changes the baud rate to a value that goes with the baud rate.
                    objTier.Messenger.MsgBox(Resources.CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime, MsgBoxStyle.Exclamation);
                    return false;
                }
                else if (lngNewPortValue == dsdbm_portId_t.DSDBM_PORT_AUX && dbGpsItem.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong == 1 &&
                    blnTestRepeaterOps && dbSpecItem.Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].ValueLong == 1)
                {
                    // Check to see if Permit Repeater Operations is enabled and GPS is trying to be put on the AUX port. This is not allowed since
                    // Permit Repeater Operations changes the baud rate to a value that goes with the baud rate.
                    objTier.Messenger.MsgBox(Resources.CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime, MsgBoxStyle.Exclamation);
                    return false;
                }
                else if (IsChangeFromMicPort(objTier, strField, lngNewPortValue))
                {
                    // On DMR and APCO Phase 2 tiers, moving off MIC is always accepted and no baud
                    // rates are reset.
                    return (CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName) || CommonGlobals.IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)) || IsChangeFromMicPortOk(objTier, strField, blnSilent: false);
                }
                else if (IsChangeToMicPort(objTier, strField, lngNewPortValue))
                {
                    return ValidateFlowControl(objTier, strField);
                }
            }
            else
            {
                strMessage = Resources.CannotConfigure_Tk0_ToUseThe_Tk1_PortThe_Tk1_PortIsAlreadyUsedFor_Tk2_;
                string[] fields = { strInUseField, LookupPortString(objTier.CurrentProvider, lngNewPortValue), strInUseProtocol };

                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, fields);
            }

            return blnIsValidChange;
        }

        /// <summary>
        /// Determines whether hardware flow control can be assigned to the given flow control field.
        /// </summary>
        public bool IsValidFlowControlChange(Itier objTier, string strField, hwscom_flowControl_t lngNewFlowValue)
        {
            string strProtocol = string.Empty;
            string strOtherProtocol = string.Empty;
            string strMessage;
            bool blnValidFlowSetting = false;
            string[] fields;

            // Only hardware flow control is restricted. Every other value is accepted without
            // checks.
            if (lngNewFlowValue != hwscom_flowControl_t.hwscomHard)
            {
                return true;
            }

            // A field that has no port mapping gives an empty name here. IsAssignedMicPort then
            // falls through to item 0 with an empty field name.
            if (IsAssignedMicPort(objTier, LookupPortFromFlowControl(objTier, strField)))
            {
                strMessage = Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicChangeTheDataPortToSomethingOtherThanMicBef;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information);

                return blnValidFlowSetting;
            }

            Iprovider provider = objTier.CurrentProvider;

            switch (strField)
            {
                case "DataCMFlowControl":
                case "DataTMFlowControl":
                case "DataHSDFlowControl":
                    if (provider.Items.Exists(item.DSDBM_PPP))
                    {
                        // CCDI hardware flow control is refused only when the PPP serial port is
                        // enabled with hardware flow control. Without a PPP item there is nothing
                        // to conflict with.
                        blnValidFlowSetting = !IsHardwareFlowControlInUse(provider.Items[item.DSDBM_PPP],
                        "DSDBM_PPP_SERIAL_PORT_ENABLED",
                        "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL");
                    }
                    else
                    {
                        blnValidFlowSetting = true;
                    }
                    strProtocol = Resources.Ccdi;
                    strOtherProtocol = Resources.Ppp;
                    break;

                case "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL":
                    // PPP hardware flow control is allowed when CCDI is disabled, or when no
                    // enabled CCDI, TM or HSD stream already uses hardware flow control. Each
                    // stream is gated by its own enable field.
                    blnValidFlowSetting = provider.Items[item.DSDBM_DATA].Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong == 0 |
                                      (!IsHardwareFlowControlInUse(provider.Items[item.DSDBM_DATA], "DSDBM_DATA_CCDI_ENABLED",
                                      "DataCMFlowControl") &
                                      !IsHardwareFlowControlInUse(provider.Items[item.DSDBM_DATA], "DataOptionsEnabled",
                                      "DataTMFlowControl") &
                                      !IsHardwareFlowControlInUse(provider.Items[item.DSDBM_DATA],
                                      "DataTHSDModemEnabled", "DataHSDFlowControl"));
                    strProtocol = Resources.Ppp;
                    strOtherProtocol = Resources.Ccdi;
                    break;
            }

            if (!blnValidFlowSetting)
            {
                strMessage = Resources.CannotConfigure_Tk0_ToUseHardwareFlowControlHardwareFlowControlIsAlreadyUsedFor_Tk1_;
                fields = new string[] { strProtocol, strOtherProtocol };
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, fields);
            }

            return blnValidFlowSetting;
        }

        /// <summary>
        /// Determines if a given serial port is assigned to the Mic port
        /// </summary>
        /// <param name="objTier">Tier interface</param>
        /// <param name="strPortField">Serial port field name</param>
        /// <returns>True if assigned, false otherwise.</returns>
        private bool IsAssignedMicPort(Itier objTier, string strPortField)
        {
            int dbItem = 0;
            Iprovider provider = objTier.CurrentProvider;

            switch (strPortField.ToUpperInvariant())
            {
                case "DATACCDIPORT":
                case "DSDBM_MAP27_SERIAL_PORT":
                case "DSDBM_RAP_SERIAL_PORT":
                    dbItem = item.DSDBM_DATA;
                    break;

                case "GPSSERIALPORT":
                    dbItem = item.DSDBM_GPS;
                    break;

                case "DSDBM_PPP_SERIAL_PORT":
                    if (!provider.Items.Exists(item.DSDBM_PPP))
                    {
                        return false;
                    }

                    dbItem = item.DSDBM_PPP;
                    break;

                case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT":
                    // A missing diagnostics item means PAI cannot be on MIC.
                    if (!provider.Items.Exists(item.DSDBM_MPT_DIAGNOSTICS))
                    {
                        return false;
                    }

                    dbItem = item.DSDBM_MPT_DIAGNOSTICS;
                    break;
            }

            return (provider.Items[dbItem].Fields[strPortField].ValueLong == (int)dsdbm_portId_t.DSDBM_PORT_MIC);
        }

        private bool IsHardwareFlowControlInUse(IdbItem tblItem, string strEnableField, string strFlowField)
        {
            // The non-short-circuit & reads both fields, so both must exist on the item.
            return (
                tblItem.Fields[strEnableField].ValueLong == 1 &
                tblItem.Fields[strFlowField].ValueLong == (int)hwscom_flowControl_t.hwscomHard
                );
        }

        public void FixInvalidGpsPortAssignment(ITransMessage messenger, Iprovider sourceProvider, Iprovider destinationProvider)
        {
            // GPS on MIC in the source is disabled on the destination, and the GPS port there is
            // set back to its default. The user is told about it.
            if (sourceProvider.Items[item.DSDBM_GPS].Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong == 1
                && sourceProvider.Items[item.DSDBM_GPS].Fields["GPSSerialPort"].ValueLong == (int)dsdbm_portId_t.DSDBM_PORT_MIC)
            {
                var gpsItem = destinationProvider.Items[item.DSDBM_GPS];
                gpsItem.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].ValueLong = (int)dsdbm_enable_t.DSDBM_DISABLED;
                gpsItem.Fields["GPSSerialPort"].ValueLong = gpsItem.Fields["GPSSerialPort"].DefaultValueLong;

                messenger.MsgBox(Resources.GpsHasBeenDisabledAsItWasAssignedToTheMicPort, MsgBoxStyle.Information);
            }
        }

        public virtual void EnsureBaudRateValidForPortableGps(Iprovider provider)
        {
            var gpsPort = (dsdbm_portId_t)provider.Items[item.DSDBM_GPS].Fields["GPSSerialPort"].ValueLong;

            // On a portable, GPS on internal options is pinned to 9600 baud whatever rate was set
            // before.
            if (CommonGlobals.IsPortable(provider) && gpsPort == dsdbm_portId_t.DSDBM_PORT_INTERNAL_OPTIONS)
            {
                provider.Items[item.DSDBM_GPS].Fields["GPSBaudRate"].ValueLong = (int)hwscom_baudRate_t.hwscom9_6KBaud;
            }
        }

        public virtual void OnRapPortValidated(Iprovider provider)
        {
            var fields = provider.Torso().DSDBM_DATA[1];
            // A RAP link on a TCP/IP port is forced to UDP.
            if (IsTcpIpPort(fields.DSDBM_RAP_SERIAL_PORT))
            {
                fields.DSDBM_RAP_LINK_LAYER_TYPE = psmp_linkLayerType_t.psmp_linkLayerUdp;
            }
        }

        public virtual bool FinalValidateRapLinkLayerType(Itier tier)
        {
            var data = tier.CurrentProvider.Torso().DSDBM_DATA[1];
            var diag = tier.CurrentProvider.Torso().DSDBM_MPT_DIAGNOSTICS;

            // The PAI fields are left out because PAI does not conflict with a non-UDP RAP link.
            // Any other diagnostic field holding the enabled value blocks it.
            var ignoredFields = new[] { "DSDBM_MPT_DIAGNOSTICS_PAI", "DSDBM_DMR_DIAG_PAI_SERIAL_PORT", "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE" };

            var diagFields = diag.DbItem.Fields.Cast<IdbField>().Where(f => !ignoredFields.Contains(f.UIID));

            if ( data.DSDBM_DATA_RAP_ENABLED == dsdbm_enable_t.DSDBM_ENABLED
                && data.DSDBM_RAP_LINK_LAYER_TYPE != psmp_linkLayerType_t.psmp_linkLayerUdp
                && diagFields.Any(f => f.ValueLong == (int)dsdbm_enable_t.DSDBM_ENABLED)
                )
            {
                tier.Messenger.MsgBox(Resources.DiagnosticOptionsNotValidWithRapConfiguration, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public bool ValidateCcdiPpp(Itier tier, Iprovider destinationProvider)
        {
            // A CCDI port of PPP cannot be written to an older database. Enabled CCDI aborts the
            // operation. Disabled CCDI is quietly reset to the default port on the destination.
            if (tier.CurrentProvider.Items[item.DSDBM_DATA].Fields["DataCCDIPort"].ValueLong == (int)dsdbm_portId_t.DSDBM_PORT_PPP)
            {
                if (tier.CurrentProvider.Items[item.DSDBM_DATA].Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong == 1)
                {
                    tier.Messenger.MsgBox(Resources.PppNotSupportedInOlderDatabaseVersions, MsgBoxStyle.Exclamation);
                    return false;
                }

                destinationProvider.Items[item.DSDBM_DATA].Fields["DataCCDIPort"].ResetToDefault();
            }

            return true;
        }

        public bool EnableCcdiSerialPortOptions(Iprovider provider)
        {
            var data = provider.Torso().DSDBM_DATA[1];
            return data.DSDBM_DATA_CCDI_ENABLED == dsdbm_enable_t.DSDBM_ENABLED
            && !IsTcpIpPort(data.DSDBM_DATA_CCDI_PORT);
        }

        public bool EnableRapOrMap27SerialPortOptions(Iprovider provider)
        {
            string enableField = RapOrMap27EnabledFieldName(provider);
            string portField = RapOrMap27SerialPortFieldName(provider);
            var port = (dsdbm_portId_t)provider.Field[portField].ValueLong;

            return provider.Field[enableField].ValueLong == (int)dsdbm_enable_t.DSDBM_ENABLED
                && !IsTcpIpPort(port);
        }

        /// <summary>
        /// The presence of the RAP field decides between the RAP and MAP27 names. The same test is
        /// used in all four name helpers, and they must stay in agreement.
        /// </summary>
        public string RapOrMap27EnabledFieldName(Iprovider provider)
        {
            // We want the latter 'Else' clause as the default in order to allow data migration
            // of a DB with MAP27 disabled.
            IdbItem dataItem = provider.Items[item.DSDBM_DATA];
            if (dataItem.Fields.Exists("DSDBM_DATA_RAP_ENABLED"))
                return "DSDBM_DATA_RAP_ENABLED";
            else
                return "DSDBM_DATA_MAP27_ENABLED";
        }

        public string RapOrMap27SerialPortFieldName(Iprovider provider)
        {
            // We want the latter 'Else' clause as the default in order to allow data migration
            // of a DB with MAP27 disabled.
            IdbItem dataItem = provider.Items[item.DSDBM_DATA];
            if (dataItem.Fields.Exists("DSDBM_RAP_SERIAL_PORT"))
                return "DSDBM_RAP_SERIAL_PORT";
            else
                return "DSDBM_MAP27_SERIAL_PORT";
        }

        public string RapOrMap27BaudRateFieldName(Iprovider provider)
        {
            // We want the latter 'Else' clause as the default in order to allow data migration
            // of a DB with MAP27 disabled.
            IdbItem dataItem = provider.Items[item.DSDBM_DATA];
            if (dataItem.Fields.Exists("DSDBM_RAP_SERIAL_PORT_BAUD_RATE"))
                return "DSDBM_RAP_SERIAL_PORT_BAUD_RATE";
            else
                return "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE";
        }

        public string RapOrMap27ProtocolName(Iprovider provider)
        {
            // We want the latter 'Else' clause as the default in order to allow data migration
            // of a DB with MAP27 disabled.
            IdbItem dataItem = provider.Items[item.DSDBM_DATA];
            if (dataItem.Fields.Exists("DSDBM_RAP_SERIAL_PORT"))
                return Resources.Rap;
            else
                return "MAP27";
        }

        public void BackwardsCompatibilityUpToVersion75RenameField(
            Iprovider sourceProvider, 
            Iprovider destinationProvider)
        {
            // In 7.5, MAP27 was renamed to RAP. Items should *only* be added to the "Up to 7.5" backwards
            // compatibility list if it is absolutely necessary. In this case, if we leave MAP27 names intact,
            // the database migration to 7.5 fails since these new DSDBM_RAP items don't match what 7.5 has.

            IdbItem oldDataItem = sourceProvider.Items[item.DSDBM_DATA];
            IdbItem newDataItem = destinationProvider.Items[item.DSDBM_DATA];


            // The source must still have the MAP27 fields and the destination the RAP fields, or
            // these lookups fail.
            newDataItem.Fields["DSDBM_DATA_RAP_ENABLED"].ValueLong = oldDataItem.Fields["DSDBM_DATA_MAP27_ENABLED"].ValueLong;
            newDataItem.Fields["DSDBM_RAP_SERIAL_PORT"].ValueLong = oldDataItem.Fields["DSDBM_MAP27_SERIAL_PORT"].ValueLong;
            newDataItem.Fields["DSDBM_RAP_SERIAL_PORT_BAUD_RATE"].ValueLong = oldDataItem.Fields["DSDBM_MAP27_SERIAL_PORT_BAUD_RATE"].ValueLong;
            newDataItem.Fields["DSDBM_RAP_LINK_LAYER_TYPE"].ValueLong = oldDataItem.Fields["DSDBM_MAP27_LINK_LAYER_TYPE"].ValueLong;
        }

        public virtual void BackwardsCompatibilityEnsureRapLinkTypeValid(Iprovider newProvider)
        {
            var newDataItem = newProvider.Items[item.DSDBM_DATA];
            // This mirrors OnRapPortValidated for migrated data, where the port may already be
            // TCP/IP.
            if (IsTcpIpPort((dsdbm_portId_t) newDataItem["DSDBM_RAP_SERIAL_PORT"].ValueLong))
            {
                newDataItem["DSDBM_RAP_LINK_LAYER_TYPE"].ValueLong = (int)psmp_linkLayerType_t.psmp_linkLayerUdp;
            }
        }

        private void ModifyTcpIpPortComboItem(Iprovider provider, ComboItems comboItems, int index)
        {
            // The value is parsed before the removal check so that a malformed key fails here.
            var port = (dsdbm_portId_t)int.Parse(comboItems[index].Key);

            if (!IsPppSerialPortEnabled(provider))
            {
                comboItems.RemoveAt(index);
                return;
            }

            // The key is kept and only the display text is replaced with the TCP/IP port's type
            // and number.
            comboItems[index] = new KeyValuePair<string, string>(((int)port).ToString(), GetTcpIpPortName(provider, port));
        }

        public void ModifyTcpIpPortComboItems(Iprovider provider, ComboItems comboItems)
        {
            // We must iterate over the list in reverse order because we might be removing one or more items
            for (int i = comboItems.Count - 1; i >= 0; i--)
            {
                var port = (dsdbm_portId_t)int.Parse(comboItems[i].Key);

                if (!IsTcpIpPort(port))
                    continue;

                ModifyTcpIpPortComboItem(provider, comboItems, i);
            }
        }

        public virtual void MigrateToTcpIpPorts(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger)
        {
            // In 7.5, we changed the Port1 port type to support TCPIP port types. We can ONLY help a
            // user migrate to 7.5 if LOOPBACK PPP connects to Port 1.
            var oldData = sourceProvider.Items[item.DSDBM_DATA];
            // Migration help is needed only when CCDI is enabled on the PPP loopback port. Nothing
            // else is touched.
            var loopbackCcdiInUse = (
                oldData["DSDBM_DATA_CCDI_ENABLED"].ValueLong != 0
                && oldData["DataCCDIPort"].ValueLong == (int)dsdbm_portId_t.DSDBM_PORT_PPP
            );

            if (!loopbackCcdiInUse)
                return;

            // Migration path allowed when PPP is in use by CCDI.. unless CCDI the only thing using PPP
            var ppp = sourceProvider.Items[item.DSDBM_PPP];
            var loopbackInUse = ppp.Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].ValueLong != 0;
            if (!loopbackInUse)
            {
                // If PPP is not in use, explicitly disable CCDI since it would be effectively disabled
                // anyway. We do this to simplify migration, otherwise we'd have to migrate the PPP ENABLED
                // field, which would complicate this process.
                var newData = destProvider.Items[item.DSDBM_DATA];
                // The port is reset together with the enable flag, so no CCDI setting is left
                // pointing at PPP.
                newData["DSDBM_DATA_CCDI_ENABLED"].ValueLong = (int)dsdbm_enable_t.DSDBM_DISABLED;
                newData["DataCCDIPort"].ResetToDefault();
            }
            else
            {
                // When PPP is enabled, the settings pass through unchanged and the user is only
                // informed.
                messenger.MsgBox(Resources.MigrateToTcpIpPortsUsesVirtualPort, MsgBoxStyle.OkOnly);
            }
        }

        public virtual bool ValidateBackwardsCompatibilityForTcpIpPorts(Iprovider sourceProvider, ITransMessage messenger)
        {
            // Any protocol on a TCP/IP port blocks the backwards migration. The names are sorted
            // so the message lists them in a stable order.
            var protocolsInUse = GetVirtualPortsInUse(sourceProvider);
            if (!protocolsInUse.Any())
                return true;

            var formattedProtocolsInUse = string.Join(Environment.NewLine, protocolsInUse.OrderBy(p => p));
            var formattedMessage = string.Format(Resources.VirtualPortsInUseBackwardsCompatibility, Environment.NewLine + formattedProtocolsInUse);

            messenger.MsgBox(formattedMessage, MsgBoxStyle.Exclamation);
            return false;
        }

        public virtual IEnumerable<string> GetVirtualPortsInUse(Iprovider provider)
        {
            var protocolsInUse = new List<string>();

            var dataItem = provider.Items[item.DSDBM_DATA];
            var gpsItem = provider.Items[item.DSDBM_GPS];
            var map27PortField = RapOrMap27SerialPortFieldName(provider);

            // CCDI, GPS and MAP27/RAP are reported whether or not they are enabled. Only the port
            // value is checked.
            var ccdiPort = (dsdbm_portId_t)dataItem["DataCCDIPort"].ValueLong;
            var gpsPort = (dsdbm_portId_t)gpsItem["GPSSerialPort"].ValueLong;
            var map27Port = (dsdbm_portId_t)dataItem[map27PortField].ValueLong;

            if (IsTcpIpPort(ccdiPort))
                protocolsInUse.Add(Resources.Ccdi);

            if (IsTcpIpPort(gpsPort))
                protocolsInUse.Add(Resources.Gps);

            if (IsTcpIpPort(map27Port))
                protocolsInUse.Add(RapOrMap27ProtocolName(provider));

            if (provider.Items.Exists(item.DSDBM_MPT_DIAGNOSTICS))
            {
                var mptItem = provider.Items[item.DSDBM_MPT_DIAGNOSTICS];
                if (mptItem.Fields.Exists("DSDBM_DMR_DIAG_PAI_SERIAL_PORT") && IsTcpIpPort((dsdbm_portId_t) mptItem["DSDBM_DMR_DIAG_PAI_SERIAL_PORT"].ValueLong))
                    protocolsInUse.Add(Resources.Pai);
            }

            if (dataItem.Fields.Exists("DSDBM_RADIO_LOGGING_PORT"))
            {
                if (IsTcpIpPort((dsdbm_portId_t)dataItem.Fields["DSDBM_RADIO_LOGGING_PORT"].ValueLong))
                    protocolsInUse.Add(Resources.RadioLogging);
            }

            return protocolsInUse;
        }

        public bool ShouldRadioLoggingKeyPressesBeEnabled(Iprovider provider)
        {
            return provider.Torso().DSDBM_DATA[1].DSDBM_RADIO_LOGGING_DESTINATION == dsdbm_radioLoggingDestination_t.DSDBM_RL_DESTINATION_RADIO;
        }

        public void OnRadioLoggingDestinationChanged(Iprovider provider)
        {
            var dataRow = provider.Torso().DSDBM_DATA[1];
            // Logging to a file cannot record key presses, so that option is cleared.
            if (dataRow.DSDBM_RADIO_LOGGING_DESTINATION == dsdbm_radioLoggingDestination_t.DSDBM_RL_DESTINATION_FILE)
                dataRow.DSDBM_RADIO_LOGGING_KEY_PRESSES = dsdbm_enable_t.DSDBM_DISABLED;
        }

        public virtual bool IsRadioLoggingConfigured(Iprovider provider)
        {
            var logInitialState = provider.Torso()
                .DSDBM_DATA[1].DSDBM_RADIO_LOGGING_INITIAL_STATE.ToBool();

            // Logging counts as configured when it starts enabled, or when the radio logging menu
            // is enabled.
            return logInitialState || TierSupport.gobjLocalTier.Menu.IsRadioLoggingMenuEnabled(provider);
        }
    }
}
