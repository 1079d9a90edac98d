using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using XpaCore.CommonTier.ForeignKeyRelationships;
using Types;

namespace XpaCore.CommonTier
{
  /// <summary>
  /// Operations on the status send options
  /// </summary>
  public class StatusSendOptions
  {
    /// <summary>
    /// Whether status send option is enabled
    /// </summary>
    public virtual bool StatusSendOptionsEnabled(Iprovider provider, int recordNumber)
    {
      var signallingTypeField = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD].Fields["SignallingType"];
      var signallingType = (cpcvnw_networkType_t)signallingTypeField.get_ValueLong(recordNumber);

      var statusReceiveTxField = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD].Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"];
      var statusReceiveTxEnabled = (dsdbm_enable_t)statusReceiveTxField.get_ValueLong(recordNumber);

      // Status send options need tx enabled and either APCO signalling on this network or an APCO
      // network record existing anywhere in the provider.
      return statusReceiveTxEnabled == dsdbm_enable_t.DSDBM_ENABLED && (signallingType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK || provider.Items.Exists((int)dsdbm_items_main.DSDBM_NETWORK_APCO_RECORD));
    }

    /// <summary>
    /// Whether tx destination is enabled
    /// </summary>
    public virtual bool TxDestinationEnabled(Iprovider provider, int recordNumber)
    {
      // The tx destination follows exactly the same rule as the send options.
      return StatusSendOptionsEnabled(provider, recordNumber);
    }

    /// <summary>
    /// Whether strapped individual dest is enabled
    /// </summary>
    public virtual bool StrappedIndividualDestEnabled(Iprovider provider, int recordNumber)
    {
      var item = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD].Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"];
      var destination = (psapcv_statusMsgUpdateDestination_t)item.get_ValueLong(recordNumber);
      // This is enabled only when the destination is strapped individual and the send options are
      // enabled.
      return destination == psapcv_statusMsgUpdateDestination_t.psapcv_statusMsgUpdateDestination_individualStrapped && StatusSendOptionsEnabled(provider, recordNumber);
    }

    /// <summary>
    /// Validates the status update destination
    /// </summary>
    /// <param name="tier">The tier</param>
    /// <param name="newValue">The new value of the destination</param>
    /// <param name="recordNumber">The record number</param>
    /// <returns>True if the destination is valid</returns>
    public virtual bool ValidateStatusUpdateDestination(Itier tier, psapcv_statusMsgUpdateDestination_t newValue, int recordNumber)
    {
      var callListId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD].Fields["DSDBM_NETWORK_CALLID_SET_ID"].get_ValueLong(recordNumber);

      // A call list id of 0 means none is assigned. Every destination except none needs a call
      // list.
      if (newValue != psapcv_statusMsgUpdateDestination_t.psapcv_statusMsgUpdateDestination_none && callListId == 0)
      {
        tier.Messenger.MsgBox(Resources.StatusUpdateDestinationCannotBeSetToAnIndividualOptionIfNoCallListAssigned, MsgBoxStyle.Exclamation);
        return false;
      }

      return true;
    }

    /// <summary>
    /// On status list validated
    /// </summary>
    public virtual void OnStatusListValidated(Iprovider provider, int recordNumber)
    {
      var item = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD];
      var statusId = item.Fields["DSDBM_NETWORK_STATUSID_SET_ID"].get_ValueLong(recordNumber);
      // A status list id of 0 means no list. Sending is then disabled and the destination cleared,
      // so no stale choice remains.
      if (statusId == 0)
      {
        item.Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);
        item.Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"].set_ValueLong(recordNumber, (int)psapcv_statusMsgUpdateDestination_t.psapcv_statusMsgUpdateDestination_none);
      }

      var torso = provider.Torso();
      // This runs even when no status list is assigned. The lone worker status is always
      // overwritten when APCO network data exists.
      if (torso.DSDBM_APCO_NETWORK.Exists())
      {
        SetLoneWorkerStatusToFirstStatusId(provider, recordNumber);
      }
    }

    /// <summary>
    /// Sets the lone worker status to the first status id
    /// </summary>
    /// <param name="provider">The provider</param>
    /// <param name="networkRecordNumber">The record number of the network</param>
    public virtual void SetLoneWorkerStatusToFirstStatusId(Iprovider provider, int networkRecordNumber)
    {
      // The first status comes from the order GetItems returns for this network's status list.
      var firstStatus = GetChildStatusRelationship(provider, networkRecordNumber).GetItems(provider).FirstOrDefault();
      provider.Torso().DSDBM_APCO_NETWORK[networkRecordNumber].DSDBM_NETWORK_APCO_LONEWORKER_STATUS = firstStatus.Key;
    }

    /// <summary>
    /// Whether status update rx-tx switch is enabled
    /// </summary>
    public virtual bool StatusUpdateRxTxEnabled(Iprovider provider, int recordNumber)
    {
      var item = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD];
      var signallingType = (cpcvnw_networkType_t)item.Fields["SignallingType"].get_ValueLong(recordNumber);

      var statusId = item.Fields["DSDBM_NETWORK_STATUSID_SET_ID"].get_ValueLong(recordNumber);
      // Unlike the send options, the rx-tx switch depends on a status list being assigned, not on
      // the tx enable flag.
      return statusId != 0 && (signallingType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK || provider.Items.Exists((int)dsdbm_items_main.DSDBM_NETWORK_APCO_RECORD));
    }

    /// <summary>
    /// Fires when status update tx changed
    /// </summary>
    public virtual void StatusUpdateTxChanged(Iprovider provider, int recordNumber)
    {
      var item = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD];

      // Reset the "Strapped individual" status when the tx has been disabled
      var sendStatusField = item.Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"];
      var enabled = (dsdbm_enable_t)sendStatusField.get_ValueLong(recordNumber);
      // Only disabling clears the destination. Enabling leaves it at none for the user to choose.
      if (enabled == dsdbm_enable_t.DSDBM_DISABLED)
      {
        item.Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"].set_ValueLong(recordNumber, (int)psapcv_statusMsgUpdateDestination_t.psapcv_statusMsgUpdateDestination_none);
      }
    }

    /// <summary>
    /// Validates the call list whether it can be none
    /// </summary>
    /// <param name="tier">The tier</param>
    /// <param name="callListId">The call list id</param>
    /// <param name="recordNumber">The record number</param>
    /// <returns>True if it's valid</returns>
    public virtual bool ValidateCallList(Itier tier, int callListId, int recordNumber)
    {
      var item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_RECORD];
      var field = item.Fields["DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"];
      var statusDestination = (psapcv_statusMsgUpdateDestination_t)field.get_ValueLong(recordNumber);

      // This mirrors ValidateStatusUpdateDestination. The two individual destinations block
      // setting the call list to none, and other destinations do not.
      if (statusDestination == psapcv_statusMsgUpdateDestination_t.psapcv_statusMsgUpdateDestination_individualMobile || 
          statusDestination == psapcv_statusMsgUpdateDestination_t.psapcv_statusMsgUpdateDestination_individualStrapped)
      {
        if (callListId == 0)
        {
          tier.Messenger.MsgBox(Resources.CannotChangeCallListToNoneWhenStatusUpdateIsAssignedToIndividual, MsgBoxStyle.Exclamation);
          return false;
        }
      }

      return true;
    }

    public virtual ForeignKeyRelationship GetChildStatusRelationship(Iprovider provider, int networkRecordNumber)
    {
      // The status list is found through the network record's DSDBM_NETWORK_STATUSID_SET_ID field.
      return new StatusListForeignKeyRelationship().GetChildRelationship(provider, (int)dsdbm_items_main.DSDBM_NETWORK_RECORD, "DSDBM_NETWORK_STATUSID_SET_ID", networkRecordNumber);
    }
  }
}
