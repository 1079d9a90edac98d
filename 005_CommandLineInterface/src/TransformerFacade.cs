using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Microsoft.VisualBasic;
using System.IO;
using Transformer;
using Garteno.Utilities;
using Garteno.DataSchema;
using Types;
using TerminalSupportSoftwareResources;
using Garteno.XpaPublicInterface;
using Garteno.CalibrationParametersReader;
using System.Reflection;

namespace CommandLineInterface
{
    /// <summary>
    /// This class is required because the CLI and GUI use different transformer
    /// reference libraries, which avoids circular reference issues that would otherwise occurr.
    /// 
    /// Methods in this class simply pass the calls through to the underlying implementation.
    /// </summary>
    public class TransformerFacade : MarshalByRefObject, ITransformerFacade, IFleetProFacade, ISoftwareFeatureEnablerFacade, IXpaFacade, IDisposable
    {
        private const string PRINT_COLUMN_SPACE = "\t";

        private Itransformer _transformer;
        private clsTransformer _transformerEvents;

        // Tracks progress for reporting changes.
        private double _progressCurrent, _progressIncrement;

        /// <summary>
        /// Gets the underlying interface to the transformer.
        /// NOTE: Calling any method on the underlying transformer that fires events will cause problems.
        /// </summary>
        /// <value>
        /// The transformer interface.
        /// </value>
        public Itransformer TransformerInterface
        {
            get { return _transformer; }
        }

        #region Accessed Members

        public bool ResetAfterReadingOrProgramming { get; set; }
        
        public string ComPort
        {
            get { return ((ITransMessage)_transformer).GetSetting("CommPort"); }
            set
            {
                DoStatusUpdate(String.Format("Setting COM port to {0}.", value));
                _transformer.SaveSetting("CommPort", value);
            }
        }

        public bool SafeMode
		{
			// The persisted setting is stored as text. A missing or non-boolean value makes the
			// getter throw.
			get { return Boolean.Parse(((ITransMessage)_transformer).GetSetting("SafeBaudRate")); }
			set
			{
                DoStatusUpdate(String.Format("Setting safe mode to {0}.", value.ToString()));
                _transformer.SaveSetting("SafeBaudRate", value);
			}
		}

        public int SafeModeBaudRate
        {
            // A missing or non-numeric stored value makes the getter throw FormatException or
            // ArgumentNullException.
            get { return int.Parse(((ITransMessage)_transformer).GetSetting("SafeBaudRateValue")); }
            set
            {
                DoStatusUpdate(String.Format("Setting safe mode baud rate to {0}.", value.ToString()));
                _transformer.SaveSetting("SafeBaudRateValue", value);
            }
        }
        
        public bool LogAllDialogBoxes { get; set; }

        public string SerialNumber { get; set; }
        
        #endregion

        #region Events

        public event EventHandler<StatusUpdateEventArgs<String>> StatusUpdate;
        
        public event EventHandler<StatusUpdateEventArgs<int>> ProgressPing;

        public event EventHandler<System.EventArgs> ProgressStart;

        public event EventHandler<InputRequiredEventArgs> InputRequired;

        public event EventHandler<SelectDevicesEventArgs> SelectDevices;
        
        #endregion
        
        #region Private Helpers

        /// <summary>
        /// Performs the status update.
        /// </summary>
        /// <param name="text">Text.</param>
        private void DoStatusUpdate(string text)
        {
            DoStatusUpdate(text, false);
        }

        /// <summary>
        /// forcePrint marks messages that the listener should print even when it would normally
        /// suppress status output.
        /// </summary>
        private void DoStatusUpdate(string text, bool forcePrint)
        {
            EventFiringProxy.Fire(StatusUpdate, this, new StatusUpdateEventArgs<String>(text) { ForcePrint = forcePrint });
        }

        /// <summary>
        /// Maps old tier names to new tier keys.
        /// </summary>
        /// <param name="tierName">Name of old tier.</param>
        /// <returns></returns>
        private string TierToTierKey(string tierName)
        {
            if (tierName == "TM9100")
            {
                return "TM9000";
            }
            else if (tierName == "TP9100")
            {
                return "TP9000";
            }

            return tierName;
        }

        #endregion

        #region ctor

        public TransformerFacade(string datSourcePath)
            : this(datSourcePath, null)
        {
        }

        public TransformerFacade(string datSourcePath, string activeTier)
            : this(datSourcePath, activeTier, new clsTransformer(datSourcePath, Assembly.GetExecutingAssembly().GetName().Version.ToString()))
        {
        }

        /// <summary>
        /// Order matters here. Handlers are attached before the tier change, so any dialogs,
        /// progress or tier events raised during RequestTierChange are already answered by this
        /// facade. A failed tier change throws after the handlers are attached, and they are not
        /// removed.
        /// </summary>
        internal TransformerFacade(string datSourcePath, string activeTier, clsTransformer transformer)
        {
            DoStatusUpdate(string.Format("Initialised with dat source path '{0}'", datSourcePath));
            _transformerEvents = transformer;
            _transformer = _transformerEvents;

            activeTier = TierToTierKey(activeTier);
            _transformer = _transformerEvents;

            _transformerEvents.GeneralDialog += new EventHandler<UserNotificationEventArgs>(TransformerEvents_HandleDialogBox);
            _transformerEvents.NotifyUser += new EventHandler<UserNotificationEventArgs>(TransformerEvents_HandleDialogBox);
            _transformerEvents.RequestInput += new EventHandler<InputRequiredEventArgs>(TransformerEvents_RequestInput);
            _transformerEvents.ProgressBarStart += new EventHandler<ProgressEventArgs>(TransformerEvents_ProgressBarStart);
            _transformerEvents.ProgressPing += new EventHandler<ProgressEventArgs>(TransformerEvents_ProgressPing);
            _transformerEvents.ProgressBarEnd += new EventHandler<Garteno.Utilities.EventArgs<bool>>(TransformerEvents_ProgressBarEnd);
            _transformerEvents.TodoList += new EventHandler<TodoEventArgs>(TransformerEvents_TodoList);
            _transformerEvents.ChangeToTier += new EventHandler<ChangeTierEventArgs>(TransformerEvents_ChangeToTier);
            _transformerEvents.GetSelectedDevices += new EventHandler<GetSelectedDevicesEventArgs>(TransformerEvents_GetSelectedDevices);

            // Throws when the tier cannot be selected, so a constructed facade always has an
            // active tier.
            if (!_transformer.RequestTierChange(activeTier, false, true))
            {
                throw new UnknownOrUninitialisedProductException(String.Format("Could not switch to tier: {0}", activeTier));
            }

            // Called after the tier change, when this constructor finishes.
            _transformer.Rollback("");
        }

        /// <summary>
        /// Wraps an existing transformer with no event wiring and no tier selection.
        /// _transformerEvents stays null, so Dispose on an instance built this way skips the
        /// unsubscription.
        /// </summary>
        internal TransformerFacade(Itransformer transformer)
        {
            _transformer = transformer;
        }

        #endregion

        #region Event Handlers

        /// <summary>
        /// Handles the TodoList event of the m_pTransformerObject Transformer.
        /// </summary>
        /// <param name="sender">Source of the event.</param>
        /// <param name="args">Arguments for the event.</param>
        private void TransformerEvents_TodoList(object sender, TodoEventArgs args)
        {
            StringBuilder todo = new StringBuilder();

            foreach (var item in args.TodoList)
            {
                todo.AppendLine(item);
            }

            // Forced to print so the list of remaining steps is always shown.
            this.DoStatusUpdate(String.Format("{0}{1}{2}", args.Message, System.Environment.NewLine, todo.ToString()), true);
        }

        /// <summary>
        /// Handles the dialog boxes.
        /// </summary>
        /// <param name="sender">Source of the event.</param>
        /// <param name="e">The e. <see cref="UserNotificationEventArgs"/> instance containing the event data.</param>
        void TransformerEvents_HandleDialogBox(object sender, UserNotificationEventArgs e)
        {
            e.Answer = HandleDialogBox(e.Prompt, e.Style, e.Answer);
        }

        /// <summary>
        /// Handles the dialog boxes.
        /// </summary>
        /// <param name="prompt">The prompt.</param>
        /// <param name="buttons">The buttons.</param>
        /// <param name="answer">The answer.</param>
        private MsgBoxResult HandleDialogBox(string prompt, MsgBoxStyle buttons, MsgBoxResult answer)
        {
            // some messages we want to print to the window and then to the log
            DoStatusUpdate(prompt, true);

            // Answers every dialog without user input. Only the button bits of the style are
            // compared, so icon and default-button flags do not change which branch is taken.
            MsgBoxStyle buttonStyle = buttons & (MsgBoxStyle.OkCancel | MsgBoxStyle.AbortRetryIgnore | MsgBoxStyle.YesNo);
            if(buttonStyle == MsgBoxStyle.YesNo || buttonStyle == MsgBoxStyle.YesNoCancel)
            {
                // handle special cases
                
                // Eg:
                // The radio connected does not match the radio model currently selected in the programming application.  Radio: TB9200, Tier: Tk0
                // You cannot program or read the radio when it does not match the selected programming software.
                // Do you want to:
                // Read Radio (Prog Y/N)
                string matchString = TerminalSupportSoftwareResources.Properties.Resources.TheRadioConnectedDoesNotMatchTheRadioModelCurrentlySelectedInTheProgrammingApplication_Tk0_DoYouWa;
                // Only the literal text before the first '{' placeholder is compared. The radio
                // and tier names substituted into the message therefore do not affect the match.
                // The resource string must contain a '{', or Substring is given a length of -1 and
                // throws.
                string convertessRegex = matchString.Substring(0, matchString.IndexOf('{'));

                // A tier mismatch prompt is answered No so that a radio of a different model is
                // never read or programmed. Every other yes/no prompt is answered Yes so that
                // unattended runs can proceed.
                if (prompt.StartsWith(convertessRegex))
                {
                    DoStatusUpdate("[ERROR] Attempting to program a radio of a different model to the current tier!");
                    answer = MsgBoxResult.No;
                }
                else
                {
                    answer = MsgBoxResult.Yes;
                }
            }
            else if(buttonStyle == MsgBoxStyle.OkOnly || buttonStyle == MsgBoxStyle.OkCancel)
            {
                answer = MsgBoxResult.Ok;
            }
            else if(buttonStyle == MsgBoxStyle.AbortRetryIgnore)
            {
                answer = MsgBoxResult.Abort;
            }
            else if(buttonStyle == MsgBoxStyle.RetryCancel)
            {
                answer = MsgBoxResult.Cancel;
            }

            if (this.LogAllDialogBoxes)
            {   // implemented for Tk bump procedures.
                DoStatusUpdate(String.Format("Response: {0}", answer), true);
            }

            return answer;
        }

        /// <summary>
        /// Handles transformer input requests.
        /// </summary>
        /// <param name="sender">Source of the event.</param>
        /// <param name="e">Event arguments.</param>
        void TransformerEvents_RequestInput(object sender, InputRequiredEventArgs e)
        {
            EventFiringProxy.Fire(InputRequired, sender, e);
        }

        void TransformerEvents_ProgressBarEnd(object sender, EventArgs<bool> e)
        {
            this.DoStatusUpdate("Done");
        }

        void TransformerEvents_ProgressBarStart(object sender, ProgressEventArgs e)
        {            
            // process the event
            if(e.Maximum > 0)
            {
                // Scales the transformer's step count to a 0-100 percentage. When Maximum is zero
                // or negative, the increment from the previous progress run is kept.
                _progressIncrement = 100.0/e.Maximum;
            }
            // Each progress run starts from zero, so pings from an earlier run do not carry over.
            _progressCurrent = 0;

            DoStatusUpdate(String.Format("Starting progress for '{0}'", e.Message));
            EventFiringProxy.Fire(ProgressStart, this, System.EventArgs.Empty);
        }

        /// <summary>
        /// Turns raw increments into whole-percent steps and fires only when the integer part
        /// grows. For example, with 300 steps each step is 1/3 %, so listeners get an event of 1 on
        /// every third ping. The event carries the difference, not the running total.
        /// </summary>
        void TransformerEvents_ProgressPing(object sender, Transformer.ProgressEventArgs e)
        {
            double lastProgressCurrent = _progressCurrent;

            _progressCurrent += (e.Increment * _progressIncrement);

            // Truncating both values keeps the fractional remainder. Partial steps therefore add
            // up across pings and are not lost.
            int difference = ((int)_progressCurrent - (int)System.Math.Floor(lastProgressCurrent));

            if (difference > 0)
            {
                // only notify on value changes
                EventFiringProxy.Fire(ProgressPing, this, new StatusUpdateEventArgs<int>(difference));
            }
        }

        /// <summary>
        /// Tier changes requested by the transformer are always accepted, for example after
        /// interrogating a radio of another model.
        /// </summary>
        private void TransformerEvents_ChangeToTier(object sender, ChangeTierEventArgs e)
        {
            // Just accept the change.
            e.Result = true;
        }

        /// <summary>
        /// Device choice comes first from SelectDevices subscribers. When no subscriber fills
        /// DeviceSelections, devices are picked automatically: every label containing SerialNumber
        /// and every label starting with "Head" is enabled, and all others are disabled.
        /// </summary>
        private void TransformerEvents_GetSelectedDevices(object sender, GetSelectedDevicesEventArgs e)
        {
            SelectDevicesEventArgs request = new SelectDevicesEventArgs(e.Labels);

            EventFiringProxy.Fire(SelectDevices, this, request);

            if (request.DeviceSelections != null)
            {
                e.Cancelled = false;
                // Selections map one to one onto the labels, in order. true enables a device and
                // false disables it.
                e.CheckboxStates = request.DeviceSelections.Select(selected => selected ? Transformer.selectDeviceCheckboxStates.eEnable : Transformer.selectDeviceCheckboxStates.eDisable).ToArray();
            }
            else
            {
                DoStatusUpdate("Multi device system found.");

                // Automatic selection needs a serial number to match against. Without one the
                // operation is aborted by throwing out of the event.
                if (string.IsNullOrEmpty(this.SerialNumber))
                {
                    throw new FormatException("Serial number not provided, cannot continue.");
                }
                for (int i = 0; i < e.Labels.Length; i++)
                {
                    if (e.Labels[i].Contains(this.SerialNumber) || e.Labels[i].StartsWith("Head"))
                    {
                        // Writes into the CheckboxStates array supplied with the event. That array
                        // must be at least as long as Labels.
                        e.CheckboxStates[i] = Transformer.selectDeviceCheckboxStates.eEnable;

                        this.DoStatusUpdate(String.Format("Selected {0}", e.Labels[i]));
                    }
                    else
                    {
                        e.CheckboxStates[i] = Transformer.selectDeviceCheckboxStates.eDisable;
                    }
                }

                // tell the transformer the answer
                e.Cancelled = false;
            }
        }

        #endregion

        #region Operations

        public bool ResetRadio()
        {
            return _transformer.ResetRadio(true);// might return false
        }

        public void Read()
        {
            DoStatusUpdate(String.Format("Reading radio on port '{0}'", ComPort));
            if(_transformer.RequestReadRadio(this.ResetAfterReadingOrProgramming, false))
            {
                this.DoStatusUpdate("Finished reading radio");
            }
            else
            {
                throw new IOException("Failed to read radio");
            }
        }

        public IEnumerable<IRadioInfo> InterrogateDevices()
        {
            return InterrogateDevices(false);
        }

        public IEnumerable<IRadioInfo> InterrogateDevices(bool changeTierAfterInterrogate)
        {
            return InterrogateDevices(changeTierAfterInterrogate, false);
        }

        public IEnumerable<IRadioInfo> InterrogateDevices(bool changeTierAfterInterrogate, bool printData)
        {
            // Broken for radios that do not have a two byte product code as the second
            // byte is means something else on other radios, eg: TF9000.
            DoStatusUpdate(String.Format("Interrogating radio on port '{0}'", ComPort));
            var radioInfo = _transformer.InterrogateRadioForDevices(this.ResetAfterReadingOrProgramming);

            if (radioInfo != null)
            {
                if (changeTierAfterInterrogate)
                {
                    // Only the first device decides the tier to switch to. The result of the tier
                    // change is not checked.
                    IRadioInfo info = radioInfo.First();
                    // If cloning RD5KA config via 5000G7, the product code
                    // will be for a 5000G7 so the config cannot be loaded
                    info.RectifyConfigData(_transformer.IsProgTier());
                    string tierName = info.TierName;
                    _transformer.RequestTierChange(tierName, false, true);
                }

                if (printData)
                {
                    this.DoStatusUpdate(this.FormatRadioInfo(radioInfo), true);
                }

                this.DoStatusUpdate("Finished interrogating radio");
                return radioInfo;
            }
            else
            {
                throw new IOException("Failed to interrogate radio");
            }
        }

        public IRadioInfo Interrogate()
        {
            return Interrogate(false);
        }

        public IRadioInfo Interrogate(bool changeTierAfterInterrogate)
        {
            DoStatusUpdate(String.Format("Interrogating radio on port '{0}'", ComPort));
            var radioInfo = _transformer.InterrogateRadio(this.ResetAfterReadingOrProgramming);

            if (radioInfo != null)
            {
                if (changeTierAfterInterrogate)
                {
                    // If cloning RD5KA config via 5000G7 the product code
                    // will be for a 5000G7 so the config cannot be loaded
                    radioInfo.RectifyConfigData(_transformer.IsProgTier());
                    string tierName = radioInfo.TierName;
                    _transformer.RequestTierChange(tierName, false, true);
                }

                this.DoStatusUpdate("Finished interrogating radio");
                return radioInfo;
            }
            else
            {
                throw new IOException("Failed to interrogate radio");
            }
        }

        public void Program()
        {
            DoStatusUpdate(String.Format("Programming radio on port '{0}'", ComPort));
            // Pending edits are committed first so the radio is programmed with the current
            // in-memory values.
            _transformer.Commit(String.Empty, null);
            if(_transformer.RequestProgramRadio(new XpaCore.ProgrammingParameters(this.ResetAfterReadingOrProgramming, (IEnumerable<XpaCore.dsdbm_items_main>)null)))
            {
                this.DoStatusUpdate("Finished programming radio");
            }
            else
            {
                throw new IOException("Failed to program radio");
            }
        }

        /// <summary>
        /// Gets the name of the frequency band.
        /// 
        /// NOTE: This is a HACK, it should be in the core band processor.
        /// </summary>
        /// <returns></returns>
        public string GetFrequencyBandName()
        {
            return this._transformer.GetFrequencyBandName();
        }
        
        /// <summary>
        /// Reads the radio tier and band.
        /// </summary>
        public void ReadRadioTierAndBand()
        {
            // ComPort is passed but the format string has no placeholder, so the port is not
            // shown.
            DoStatusUpdate(String.Format("Loading the connected radio's tier and band", ComPort));
            if (!_transformer.ReadRadioTierAndBand(this.ResetAfterReadingOrProgramming))
            {
                throw new IOException(String.Format("Could not load radio's tier and band."));
            }

            // Notify the user
            DoStatusUpdate("Finished loading tier and band");
        }

        public void TransferToTier(string tierKey)
        {
            DoStatusUpdate(String.Format("Transferring to '{0}'", tierKey));

            // Call this just to save any pending changes. This transformer
            // versus any other transformers
            _transformer.Commit(String.Empty, null);

            // Attempt the actual transfer
            if (!_transformer.TransferToTier(tierKey))
            {
                throw new IOException(String.Format("Could not transfer to '{0}'", tierKey));
            }

            DoStatusUpdate("Finished transfer");
        } 

        public virtual void LoadFile(string fileName, string password)
        {
            LoadFile(fileName, password, false);
        }

        public virtual void LoadFile(string fileName, string password, bool ignoreFleetPro)
        {
            // Transformer does not like relative paths in this function, it loads nothing.
            fileName = Path.GetFullPath(fileName);

            DoStatusUpdate(String.Format("Loading file '{0}'", fileName));

            string dummyProductCode = null;
            string productCode = null;
            string databaseVersion = null;
            string calibrationVersion = null;
            string schemaName = null;
            string dummyBaseSchemaName = null;
            string reason = null;

            bool isPasswordProtected = false;

            // The header is read first to get the product code and database version that
            // RequestReadFile needs, and to find out whether a password is required. A failed
            // RequestReadFile throws, so "Finished loading file" is reported only on success.
            if (_transformer.GetFileHeader(fileName, ref dummyProductCode, ref productCode, 
                                           ref databaseVersion, ref calibrationVersion,
                                           ref schemaName, ref dummyBaseSchemaName,
                                           ref isPasswordProtected, ignoreFleetPro))
            {
				if (isPasswordProtected && string.IsNullOrEmpty(password))
				{
					throw new IOException("File is password protected but no password has been provided");
				}
				else
				{
					if (!_transformer.RequestReadFile(fileName, productCode, databaseVersion, password))
					{
						throw new IOException(String.Format("Could not load file '{0}'.", fileName));
					}
				}
            }
            else
            {
                // reason is never assigned here, so it always adds an empty trailing line.
                throw new IOException(String.Format("Could not load file '{0}'. See if it loads in the GUI.{1}{2}", fileName, System.Environment.NewLine, reason));
            }

            DoStatusUpdate("Finished loading file");
        }

        public virtual void SaveFile(string fileName)
        {
            SaveFileAtDbVersion(fileName, string.Empty);
        }

        /// <summary>
        /// An empty dbVersion saves at the current tier version. Otherwise the value is parsed as
        /// an integer and zero-padded to four digits: "42" becomes "0042". Non-numeric input throws
        /// FormatException from int.Parse, and negative input is formatted as "-0042".
        /// </summary>
        public void SaveFileAtDbVersion(string fileName, string dbVersion)
        {
            fileName = Path.GetFullPath(fileName);
            // Commit runs before the version lookup and before saving, so the file holds the
            // latest edits.
            _transformer.Commit(String.Empty, null);

			if (string.IsNullOrEmpty(dbVersion))
			{
				dbVersion = _transformer.TierVersion;
			}
			else
			{
				dbVersion = string.Format("{0:D4}", int.Parse(dbVersion));
			}

            DoStatusUpdate(String.Format("Saving file '{0}' at version '{1}'", fileName, dbVersion));
            if (!_transformer.SaveFile(fileName, String.Empty, dbVersion, string.Empty, false, false))
            {
                throw new IOException(String.Format("Could not save file to '{0}'", fileName));
            }

            DoStatusUpdate("Finished saving file");
        }

        #endregion

        #region Object Access

        public string GetValue(string uiid, int recordNumber)
        {
            if (!_transformer.DoesFieldExist(uiid))
            {
                throw XPAExceptionFactory.CreateUiidNotFoundException(uiid);
            }

            object value = _transformer.GetValueByUIID(uiid, recordNumber);
            if (value != null)
            {
                return value.ToString();
            }

            // A null value is reported as an exception, so callers never receive null.
            throw new Exception(string.Format("The transformer did not return any value, check whether the UIID '{0}' and the record number '{1}' are valid.", uiid, recordNumber));
        }

        public int GetRecordCount(string uiid)
        {
            if (!_transformer.DoesFieldExist(uiid))
            {
                throw XPAExceptionFactory.CreateUiidNotFoundException(uiid);
            }
            return _transformer.GetRecordCountByUIID(uiid);
        }

        public int GetRecordCount(string uiid, bool print)
        {

            int recordCount = this.GetRecordCount(uiid);

            if (print)
            {
                // Writes directly to the console, bypassing StatusUpdate listeners.
                Console.WriteLine(String.Format("UIID:{0} Record Count:{1}", uiid, recordCount));
            }

            return recordCount;
        }

        public bool GetEnabledDisabledState(string uiid, int recordNumber)
        {
            if (!_transformer.DoesFieldExist(uiid))
            {
                throw XPAExceptionFactory.CreateUiidNotFoundException(uiid);
            }
            return _transformer.GetEnabledDisabledByUIID(uiid, recordNumber);
        }

        public void GetTag(string tag, int recordNumber)
        {
            string value = GetValue(tag, recordNumber);
            // Prints through the console, not the StatusUpdate event.
            Console.WriteLine(String.Format("UIID:{0} Record Number:{1} Value:{2}", tag, recordNumber, value.ToString()));
        }

        public bool SetTag(KeyValuePair<string, string> tag, int recordNumber)
        {
            return SetValue(tag.Key, recordNumber, tag.Value);
        }

        public bool SetValue(string uiid, int recordNumber, int value)
        {
            return SetValue(uiid, recordNumber, value.ToString());
        }

        /// <summary>
        /// Returns false, without throwing, when the field is disabled for that record. An unknown
        /// UIID throws. An out-of-range value is rethrown as ApplicationException with the UIID,
        /// and the original exception is kept as the inner exception.
        /// </summary>
        public bool SetValue(string uiid, int recordNumber, string value)
        {
            if (!_transformer.DoesFieldExist(uiid))
            {
                throw XPAExceptionFactory.CreateUiidNotFoundException(uiid);
            }

            if (!_transformer.GetEnabledDisabledByUIID(uiid, recordNumber))
            {
                DoStatusUpdate(String.Format("Cannot set record {0} of '{1}' as the field is greyed out.", recordNumber, uiid), true);
                return false;
            }

            try
            {
                return _transformer.SetValueByUIID(uiid, value, recordNumber, false, false, true);
            }
            catch (ArgumentOutOfRangeException ex)
            {
                throw new ApplicationException(String.Format("Set tag for UIID '{0}' failed, please check input.", uiid), ex);
            }
        }

        public ValidationResult SetValues(IEnumerable<MappedValue> values)
        {
            // convert the values from a KeyValuePair to a Pair in order to match the transformer method signature
            IEnumerable<Pair<IFleetMapping, string>> pairs = values.Select(value => new Pair<IFleetMapping, string>(value.ToMapping(), value.Value));

            return _transformer.SetValues(pairs);
        }

        public void FormValidation(string usercontrolName)
        {
            DoStatusUpdate(String.Format("Running form validation for {0}.", usercontrolName));
            if (!_transformer.FormValidationByFormName(usercontrolName, string.Empty, true, false))
            {
                throw new ApplicationException("Form validation did not complete successfully.");
            }
        }
        #endregion
        #region FleetPro Tasks

        /// <summary>
        /// Validates the fleet pro data.
        /// </summary>
        /// <param name="configurationFilePath">The configuration file path.</param>
        /// <returns></returns>
        public ValidationResult ValidateFleetProData(string configurationFilePath)
        {
            // Load the file and validate the
            this.LoadFile(configurationFilePath, string.Empty);

            return _transformer.FleetPro.ValidateFleetProData();
        }

        /// <summary>
        /// Validates the specified software feature enabler file and extracts its file name details.
        /// </summary>
        /// <param name="softwareFeatureEnablerPath">Path to the software feature enabler file.</param>
        /// <returns></returns>
        public ISoftwareFeatureFileName ValidateAndExtractSoftwareFeatureEnabler(string softwareFeatureEnablerPath)
        {
            return _transformer.SfeProcessor.ValidateSoftwareFeatureEnabler(softwareFeatureEnablerPath);
        }

        /// <summary>
        /// Generates the configuration files from the provided Transformer configuration file.
        /// </summary>
        /// <param name="sourceConfigurationFilePath">The source configuration file path.</param>
        /// <param name="destinationPath">The destination path.</param>
        /// <param name="generatedFilesDbVersion">The database version the target files will be generated at.</param>
        public bool GenerateConfigurationFiles(string sourceConfigurationFilePath, string destinationPath, string generatedFilesDbVersion)
        {
            // Load the configuration data
            this.LoadFile(sourceConfigurationFilePath, string.Empty);

            if (String.IsNullOrEmpty(generatedFilesDbVersion))
            {
                generatedFilesDbVersion = this._transformer.TierVersion;
            }
            else
            {
                int dbVersion;
                // Unlike SaveFileAtDbVersion, a non-numeric version is reported as an
                // ArgumentException with a resource message, not a FormatException.
                if (Int32.TryParse(generatedFilesDbVersion, out dbVersion))
                {
                    generatedFilesDbVersion = string.Format("{0:D4}", dbVersion);
                }
                else
                {
                    throw new ArgumentException(String.Format(TerminalSupportSoftwareResources.Properties.Resources.DatabaseVersion_Tk0_IsInvalid, generatedFilesDbVersion));
                }
            }

            // Save the contents of the Transformer as the generated files
            // Avoid operating on files in our working directory, use the full path
            string fullDestinationPath = Path.GetFullPath(destinationPath);
            // Generated files take the full destination path, a fixed description, and both
            // trailing flags set to true, unlike an ordinary SaveFile.
            return _transformer.SaveFile(fullDestinationPath, "FleetPro Generated File", generatedFilesDbVersion, String.Empty, true, true);
        }

        /// <summary>
        /// DEPRECATED: This path needs to be explicit for today. See FleetProFunctionality_ProgrammingTests.cs as an example.
        /// Generates the configuration files from the provided Transformer configuration file
        /// at the databased version of the loaded file.
        /// </summary>
        /// <param name="sourceConfigurationFilePath">The source configuration file path.</param>
        /// <param name="destinationPath">The destination path.</param>
        public bool GenerateConfigurationFiles(string sourceConfigurationFilePath, string destinationPath)
        {
            return GenerateConfigurationFiles(sourceConfigurationFilePath, destinationPath, string.Empty);
        }

        /// <summary>
        /// Gets the data file extension.
        /// </summary>
        /// <returns></returns>
        public string GetDataFileExtension()
        {
            return this.TransformerInterface.DataFileExtension();
        }
        #endregion

        #region SFE Tasks

        /// <summary>
        /// Gets or sets a value indicating whether [auto add terminal].
        /// </summary>
        /// <value><c>true</c> if [auto add terminal]; otherwise, <c>false</c>.</value>
        public bool AutoAddRadio
        {
            get { return TransformerInterface.FleetPro.FleetConfigurationAutoAddTerminal; }
            set { TransformerInterface.FleetPro.FleetConfigurationAutoAddTerminal = value; }
        }

        /// <summary>
        /// Enables the feature(s) contained in the specified software feature enabler (SFE) file.
        /// </summary>
        /// <param name="path">Path to the SFE file.</param>
        /// <param name="continueAfterError">Cause the method to continue after an error.</param>
        /// <returns></returns>
        public ValidationResult EnableFeatures(string path, bool continueAfterError = false)
        {
            return TransformerInterface.SfeProcessor.EnableFeatures(path, continueAfterError);
        }

        /// <summary>
        /// Read enabled software features from the transformer.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<SoftwareFeatureEnabler> ReadEnabledFeatures(out int serialNumber)
        {
            // serialNumber must be assigned before use as an out argument; the value the processor
            // returns replaces it.
            serialNumber = 0;
            return TransformerInterface.SfeProcessor.ReadEnabledFeatures(out serialNumber);
        }

        public IEnumerable<SoftwareFeatureEnabler> ReadAllFeatures(out int serialNumber)
        {
            // serialNumber must be assigned before use as an out argument; the value the processor
            // returns replaces it.
            serialNumber = 0;
            return TransformerInterface.SfeProcessor.ReadAllFeatures(out serialNumber);
        }

        #endregion

        #region IScriptController
        /// <summary>
        /// Move a record up in the grid.
        /// </summary>
        /// <param name="gridId">The Id of the grid to operate of.</param>
        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            TransformerInterface.MoveRecordUpByGridId(gridId, currentRow);
        }

        /// <summary>
        /// Move a record down in the grid.
        /// </summary>
        /// <param name="gridId">The Id of the grid to operate on.</param>
        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            TransformerInterface.MoveRecordDownByGridId(gridId, currentRow);
        }

        public void DeleteGridRecord(string uiid, string gridId, int rowNumber)
        {
            TransformerInterface.DeleteRecordsByUIID(uiid, gridId, new int[] { rowNumber });
        }

        public void AddGridRecord(string uiid, string gridId, int rowNumber)
        {
            TransformerInterface.AddRecordByUIID(uiid, gridId, ref rowNumber);
        }

        public bool IsFleetProFile
        {
            get { return TransformerInterface.FleetPro.InFleetConfigurationMode; }
        }

        public ValidationResult<IEnumerable<int>> GetSerialNumbers()
        {
            return TransformerInterface.FleetPro.GetSerialNumbers();
        }
        #endregion

        #region Calibration Parameters Tasks

        /// <summary>
        /// Validates the specified calibration parameter file/manifest.
        /// </summary>
        /// <param name="filePath">The file path.</param>
        /// <param name="buildPath">The build path. If set, the calibration parameter xml file will be built to the build directory.</param>
        /// <returns></returns>
        public ValidationResult ValidateCalibrationParameters(string filePath, string buildPath)
        {
            // Create the build path if required.
            if (!string.IsNullOrEmpty(buildPath) && !Directory.Exists(buildPath))
            {
                Directory.CreateDirectory(buildPath);
            }

            ValidationResult result;

            // Determine if the path is for a manifest file or an index/calibration-parameter-manifest
            if (Path.GetExtension(filePath) == ".xml")
            {
                // This is a manifest file.
                this.DoStatusUpdate(String.Format("Validating calibration parameter manifest '{0}'", filePath));
                result = this.ValidateAndWrite(filePath, buildPath);
            }
            else
            {
                // This is an index. It has one or more file names contained in it. One name on each line.
                string rootDirectory = Path.GetDirectoryName(filePath);

                // Index entries are resolved relative to the directory of the index file, not the
                // working directory. Aggregate on the next line throws when the index file has no
                // lines.
                string[] manifestFileNames = File.ReadAllLines(filePath);

                this.DoStatusUpdate(String.Format("Validating calibration parameter manifests '{0}'", manifestFileNames.Aggregate((f, s) => f + ", " + s)));

                // ToArray forces every manifest to be validated exactly once. The result list is
                // then enumerated several times without running validation again.
                Pair<string, ValidationResult>[] validationResults = manifestFileNames.Select(f => new Pair<string, ValidationResult>(f, this.ValidateAndWrite(Path.Combine(rootDirectory, f), buildPath))).ToArray();

                // Build the error message from the results.
                var failureMessages = from r in validationResults
                                      where !r.Second.Successful
                                      select string.Format("  {0}:{1}{2}{1}", r.First, System.Environment.NewLine, r.Second.ErrorMessage);

                var validationErrorMessages = string.Empty;

                if (failureMessages.Any())
                {
                    validationErrorMessages = string.Format("The following manifests failed validation:{0}{0}{1}", System.Environment.NewLine, failureMessages.Aggregate((f, s) => f + System.Environment.NewLine + s));
                }

                // The index succeeds only when every listed manifest is valid. Failures are
                // collected rather than stopping at the first one.
                result = new ValidationResult(validationResults.All(r => r.Second.Successful), validationErrorMessages);
            }

            if (result.Successful)
            {
                this.DoStatusUpdate("Validation successful");

                if (!string.IsNullOrEmpty(buildPath))
                {
                    this.DoStatusUpdate("Build successful");
                }
            }

            return result;
        }
        /// <summary>
        /// A manifest is written to the build directory only when it loaded without errors. The
        /// output keeps the manifest's own file name, so files with the same name overwrite each
        /// other.
        /// </summary>
        private ValidationResult ValidateAndWrite(string filePath, string buildPath)
        {
            XmlCalibrationParameters cp = new XmlCalibrationParameters();

            // NOTE: No schemas are associated with the manifest file, this may change in the future.
            var result = cp.Load(filePath);
            if (result.Successful)
            {
                var fileName = Path.GetFileName(filePath);

                this.DoStatusUpdate(String.Format("\tValidated {0}", fileName));
                if (!string.IsNullOrEmpty(buildPath))
                {
                    this.DoStatusUpdate(String.Format("\tBuilding {0}", fileName));
                    cp.Write(Path.Combine(buildPath, fileName));
                }
            }

            return result;
        }
        #endregion

        #region Upgrade

        /// <summary>
        /// Upgrades all data files with a supported extension.
        /// </summary>
        /// <param name="path">The path in which to search for files.</param>
        /// <param name="exclusionsFile">The path to a file which contains names of files to exclude during the upgrade process.</param>
        public ValidationResult UpgradeFiles(string path, string exclusionsFile)
        {
            // load the file containing names of files to exclude
            string[] exclusions = string.IsNullOrEmpty(exclusionsFile)
                                      ? new string[] { }
                                      : File.ReadAllLines(exclusionsFile);
            // get all of the exclusions which have no extension (directory names)
            var noExtensions = from e in exclusions
                             where string.IsNullOrEmpty(Path.GetExtension(e))
                             select e;

            // ensure that the extensions all start with '.'
            string[] extensions = (from e in _transformer.SupportedDataFileExtensions
                                   select "." + e.ToLowerInvariant()).ToArray();

            // get files from the specified path and its subdirectories
            var files = from f in Directory.EnumerateFiles(path, "*.*", SearchOption.AllDirectories)
                        where extensions.Contains(Path.GetExtension(f).ToLowerInvariant())
                        select f;

            // build up a list of messages created when trying to upgrade each file
            StringBuilder errorMessages = new StringBuilder();            

            // upgrade each file
            string fileName;
            // Each file is loaded and saved back in place at the current tier version. Only
            // IOException is caught and recorded. Any other exception stops the whole upgrade part
            // way through.
            foreach (string file in files)
            {
                fileName = Path.GetFileName(file);

                // get the parent directory name of the file
                string parentDirectoryName = Path.GetDirectoryName(file);

                // First criterion: If file is a member of the exclusion list then skip file.
                // Second criterion: If parent directory of the file contains a string which is in the exclusion list then skip file.
                // This means directories can be specified as well as individual files to exclude
                if (!exclusions.Contains(fileName) && !noExtensions.Any(e => parentDirectoryName.Contains(e)))
                {
                    try
                    {
                        this.LoadFile(file, string.Empty);
                        this.SaveFile(file);
                    }
                    catch (IOException ex)
                    {
                        // save the error message for future use (don't quit processing as other files
                        // may not have any errors, continue processing)
                        errorMessages.AppendFormat("Could not upgrade {0}: {1}", fileName, ex.Message);
                        errorMessages.AppendLine();
                    }
                }
            }

            // report any errors during upgrade
            if (errorMessages.Length > 0)
            {
                return ValidationResult.Failure(errorMessages.ToString());
            }

            return ValidationResult.Success();
        }
        #endregion

        /// <summary>
        /// Builds a tab-separated table: one header row plus one row per device, each column padded
        /// to its widest entry. Radio Model comes from the first device only. Throws if radioInfo
        /// is empty, because First() has no element to return.
        /// </summary>
        private string FormatRadioInfo(IEnumerable<IRadioInfo> radioInfo)
        {
            StringBuilder result = new StringBuilder();
            result.AppendLine();
            result.AppendFormat("Radio Model: {0}", radioInfo.First().RadioModel);
            result.AppendLine();

            result.AppendLine("Devices:");

            List<List<string>> columns = new List<List<string>>();

            columns.Add(CreateColumn("Product Code", radioInfo.Select(i => i.ProductCodeFull)));
            columns.Add(CreateColumn("FW Version", radioInfo.Select(i => i.SoftwareVersion)));
            columns.Add(CreateColumn("DB Version", radioInfo.Select(i => i.CombinedDatabaseVersion)));
            columns.Add(CreateColumn("CAL Version", radioInfo.Select(i => i.CombinedCalibrationDatabaseVersion)));
            columns.Add(CreateColumn("HW Version", radioInfo.Select(i => i.HardwareRevisionFull)));
            columns.Add(CreateColumn("Schema Name", radioInfo.Select(i => i.CombinedSchemaName)));
            
            // Each column width is the longest string in that column, header included. For
            // example, "Product Code" is 12 characters, so a product code column of shorter values
            // is padded to 12.
            int[] columnWidths = columns.Select(c => c.Max(s => s.Length)).ToArray();
            
            // Get rid of the last column spacing.
            columnWidths[columnWidths.Length - 1] = 0;

            // The extra row is the header at index 0 of every column. Device rows run from 1 to
            // Count(). Count() re-enumerates radioInfo on every pass, so the sequence must give
            // the same items each time.
            for (int i = 0; i < radioInfo.Count() + 1; i ++)
            {
                // Every column except the last gets a tab after its padding. The last column is
                // appended on its own below, so rows have no trailing separator.
                for (int j = 0; j < columns.Count - 1; j ++)
                {
                    result.Append(columns[j][i].PadRight(columnWidths[j]) + PRINT_COLUMN_SPACE);
                }

                result.Append(columns[columns.Count - 1][i].PadRight(columnWidths[columns.Count - 1]));

                result.AppendLine();
            }

            return result.ToString();
        }

        private List<string> CreateColumn(string header, IEnumerable<string> values)
        {
            return new List<string>(new string[] { header }.Concat(values));
        }

		/// <summary>
		/// Gets the field definitions by UIID or FieldID.
		/// </summary>
		/// <param name="uiidOrFieldId">The UIID or field identifier.</param>
		/// <param name="databaseVersion">The database version.</param>
		/// <returns>The field definitions associated with the <para ref="uiidOrFieldId"/>.</returns>
		public IEnumerable<FieldDefinition> GetFieldDefinitionsByUiidOrFieldId(string uiidOrFieldId, string databaseVersion)
		{
			// Same four-digit normalisation as in SaveFileAtDbVersion: "7" becomes "0007". A null
			// or non-numeric value throws.
			databaseVersion = string.Format("{0:D4}", int.Parse(databaseVersion));
			return this._transformer.GetFieldDefinitionsByUiidOrFieldId(uiidOrFieldId, databaseVersion);
		}

        /// <summary>
        /// Gets the list of read-only item definitions.
        /// </summary>
        /// <param name="databaseVersion">The database version.</param>
        /// <returns>The read-only item definitions.</returns>
        public IEnumerable<ItemDefinition> GetReadOnlyItemDefinitions(string databaseVersion)
        {
            // Same four-digit normalisation as in SaveFileAtDbVersion: "7" becomes "0007". A null
            // or non-numeric value throws.
            databaseVersion = string.Format("{0:D4}", int.Parse(databaseVersion));
            return this._transformer.GetReadOnlyItemDefinitions(databaseVersion);
        }

        /// <summary>
        /// Reads the radio and then saves the data at the radio version. This allows data to be saved
        /// for later comparison with a file read from the radio.
        /// </summary>
        /// <param name="filePath">The save path.</param>
        public bool ReadRadioAndSaveAtRadioVersion(string filePath)
        {
            return _transformer.ReadRadioAndSaveAtRadioVersion(this.ResetAfterReadingOrProgramming, filePath);
        }
        #region SoftwareFeatureEnablers

        public string GetEnableFeatureCommand(string[] licenseKey)
        {
            var sfe = new SoftwareFeatureEnabler(licenseKey);
            string sfeCode = sfe.FeatureLicenceCodeBinary;

            return _transformer.GetEnableFeatureCommand(sfeCode);
        }

        public void SetSystemKeyFileDirectory(string directory)
        {
            _transformer.SysKeyFileDirectory = directory;
        }
        #endregion

        #region IDisposable

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        /// <summary>
        /// Unsubscribes every handler attached in the constructor, then disposes the transformer.
        /// Only the first call does anything. After that, both fields are null and any further
        /// operation throws NullReferenceException.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing && _transformer != null)
                {
                    // Removing a new delegate still works, because delegate equality compares the
                    // target and the method.
                    if (_transformerEvents != null)
                    {
                        _transformerEvents.GeneralDialog -= new EventHandler<UserNotificationEventArgs>(TransformerEvents_HandleDialogBox);
                        _transformerEvents.NotifyUser -= new EventHandler<UserNotificationEventArgs>(TransformerEvents_HandleDialogBox);
                        _transformerEvents.RequestInput -= new EventHandler<InputRequiredEventArgs>(TransformerEvents_RequestInput);
                        _transformerEvents.ProgressBarStart -= new EventHandler<ProgressEventArgs>(TransformerEvents_ProgressBarStart);
                        _transformerEvents.ProgressPing -= new EventHandler<ProgressEventArgs>(TransformerEvents_ProgressPing);
                        _transformerEvents.ProgressBarEnd -= new EventHandler<Garteno.Utilities.EventArgs<bool>>(TransformerEvents_ProgressBarEnd);
                        _transformerEvents.ChangeToTier -= new EventHandler<ChangeTierEventArgs>(TransformerEvents_ChangeToTier);
                        _transformerEvents.GetSelectedDevices -= new EventHandler<GetSelectedDevicesEventArgs>(TransformerEvents_GetSelectedDevices);
                        _transformerEvents.TodoList -= new EventHandler<TodoEventArgs>(TransformerEvents_TodoList);
                    }

                    ((IDisposable)_transformer).Dispose();
                    _transformer = null;
                    _transformerEvents = null;
                }

                Disposed = true;
            }
        }
        #endregion
    }
}
