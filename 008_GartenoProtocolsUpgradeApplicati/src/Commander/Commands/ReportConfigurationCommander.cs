using System;
using System.Collections.Generic;
using System.Linq;
using log4net;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// A commander that reports the product configuration.
	/// </summary>
	public class ReportConfigurationCommander : PacketLevelCommander
	{
		/// <summary>
		/// A collection of the configuration reports.
		/// </summary>
		public IList<ConfigurationReport> ConfigurationReport { get; private set; }

		/// <summary>
		/// Initialization of the <see cref="ReportConfigurationCommander"/>.
		/// </summary>
		public ReportConfigurationCommander(ILog log, ITransactor transactor) : base(log, transactor)
		{
			// Reports build up across replies and are read only when the product is built.
			ConfigurationReport = new List<ConfigurationReport>();
            EventLock = new object();
        }

        /// <summary>
        /// Prevent object construction,
        /// Note: this member was created to workaround
        /// mocking limitations.
        /// </summary>
        protected ReportConfigurationCommander()
        {
            EventLock = new object();
        }

		/// <summary>
		/// Requests the configuration and builds the product from it.
		/// </summary>
		/// <returns>
		/// The product built; or null when it could not be built.
		/// </returns>
		public virtual IProduct ReportConfiguration()
		{
			IProduct product = null;
			// The reports are collected by ProcessReplyPacket during this send; building starts
			// only after the send returns true.
			if (SendCommand(new ReportConfiguration(), PacketTimer.NormalResponse))
			{
				if (!TryBuildProduct(out product))
				{
					if (LogIsDebugEnabled)
					{
						Log.Debug("There was insufficient information to build a product profile.");
					}
				}
			}
			return product;
		}
		
		/// <summary>
		/// Reports the progress.
		/// </summary>
		/// <param name="percentage">The percentage progress.</param>
		private void ReportProgress(int percentage)
		{
			ReportProgress(Resources.ReportingConfiguration, percentage);
		}
		
		/// <summary>
		/// Try and build the product from the collected information.
		/// </summary>
		/// <param name="product">
		/// Will hold the product built from the collected information;
		/// or null when insufficient information is available to build the product.
		/// </param>
		/// <returns>
		/// True, if the product was built successfully;
		/// or false when insufficient information is available to built the product.
		/// </returns>
		protected bool TryBuildProduct(out IProduct product)
		{
			if (LogIsDebugEnabled)
			{
				Log.Debug("Entering 'TryBuildProduct(out IProduct)'");
			}

			product = null;
			// With no reports the product stays null and the method returns false.
			if (ConfigurationReport.Count > 0)
			{
				int progess = 0;
				ReportProgress(100 * progess / ConfigurationReport.Count);
			
				product = new Product();
				
				foreach (var configReport in ConfigurationReport)
				{
					// One device is added for each report's device and network id, and that
					// report's firmware component is attached to it.
					var device = product.AddDevice(
						configReport.DeviceId,
						configReport.NetworkId);
				
					device.AddFirmwareComponent(
						configReport.IdString,
						configReport.CodeDefinitionAddress,
						configReport.CodeStatusReport,
						configReport.AlgorithmId,
						configReport.GroupId,
						configReport.OperationMode
						);
			
					// Protection is only ever cleared; a single report without support is enough
					// to turn it off for the device.
					if (!configReport.ReadWriteProtectionSupported)
					{
						((Device)device).ReadWriteProtectionSupported = false;
					}
					progess++;
					// With 3 reports, progress goes 33, 66, 100 in integer steps.
					ReportProgress(100 * progess / ConfigurationReport.Count);
				}
				
				// Devices without a hardware id take the first matching component id from any
				// device on the same network.
				foreach (var device in product.Devices)
				{
					if (String.IsNullOrEmpty(device.HardwareId))
					{
						var builderIdComponents = product.Devices
							.Where(d => d.NetworkId == device.NetworkId)
							.SelectMany(d => d.Configuration
								.Where(c => c.Id == d.HardwareId));

						// Leaves HardwareId empty when no device on that network has a match.
						if (builderIdComponents.Count() > 0)
						{
							device.HardwareId = builderIdComponents.First().Id;
						}
					}
				}
			}
			if (LogIsInfoEnabled && product != null)
			{
				// The summary is built only when info logging is on, so the string work is skipped
				// otherwise.
				string message = String.Format("Product Built:{0}", Environment.NewLine);
				foreach (var device in product.Devices)
				{
					message += String.Format("\tNetwork ID {0} Device ID {1} components:{2}",
							device.NetworkId.ToString("X2"),
							device.Id.ToString("X2"),
							Environment.NewLine);
                        foreach (var component in device.Configuration)
						{
						message += String.Format("\t\t{0}{1}",
							component.Id,
							Environment.NewLine);
					}
				}
				Log.Info(message);
			}
			return product != null;
		}

		/// <summary>
		/// Process the reply packet.
		/// </summary>
		/// <param name="replyPacket">The packet to process.</param>
		/// <returns>
		/// True, if the packet was processed
		/// successfully; otherwise false.
		/// </returns>
		protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
		{
			if (LogIsDebugEnabled)
			{
				Log.DebugFormat("Processing a reply packet '0x{0}'", replyPacket.ToHexString());
			}
			var packetProccessed = true;

			if (replyPacket.PacketId.Equals(ResponseType.RadioBusy))
			{
				if (LogIsDebugEnabled)
				{
					Log.Debug("...the radio is busy");
				}
			}
			else if (replyPacket.PacketId.Equals(MessageType.ConfigurationReport))
			{
				if (LogIsInfoEnabled)
				{
					Log.InfoFormat("\t\tReceived a configuration report packet: {0}",
						((ConfigurationReport)replyPacket).IdString);
				}
				// Each report is kept in arrival order, and the product is built in that order.
				ConfigurationReport.Add((ConfigurationReport)replyPacket);
			}
			else
			{
				if (LogIsDebugEnabled)
				{
					Log.Debug("...didn't recognise this packet");
				}
				// Unknown packets are refused so the base class can treat them as unexpected.
				packetProccessed = false;
			}
			return packetProccessed;
		}
	}
}
