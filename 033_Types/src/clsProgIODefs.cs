/*
 * Holds a table of digital I/O pins and two tables of input and output actions, and answers
 * lookups between their ids, names and keys. ClassConstruct must run first to size the arrays; the
 * setters then fill slots by index, and each lookup scans linearly and returns the first match.
 * Unset slots keep default values, an id of 0 and null text. The lookups return 0, an empty string
 * or false when nothing matches, so a real id of 0 cannot be told apart from not found.
 */
using Microsoft.VisualBasic;


namespace Types
{
	public class clsProgIODefs
	{
		/// <summary>
		/// One pin: its id, name and interface text, and whether it can serve as an input, an
		/// output or both.
		/// </summary>
		internal struct PinDef
		{
			public byte bytPinID;
			public string strName;
			public string strInterface;
			public bool blnInputPin;
			public bool blnOutputPin;
		}
		/// <summary>
		/// One action; strKey is the text the by-key lookups match, and blnDeactivationState
		/// decides whether GetDigitalIODeactivationActionID returns this action's id.
		/// </summary>
		internal struct ActionDef
		{
			public byte bytActionID;
			public string strKey;
			public string strName;
			public bool blnDeactivationState;
		}
		private PinDef[] _pins;
		private ActionDef[] _inputActions;
		private ActionDef[] _outputActions;

		public void ClassConstruct(int lngNumPins, int lngNumInputActions, int lngNumOutputActions)
		{
			// Counts below 1 are raised to 1, so each array has at least one slot; calling this
			// again discards all earlier data.
			if ( lngNumPins < 1 ) lngNumPins = 1;
			if ( lngNumInputActions < 1 ) lngNumInputActions = 1;
			if ( lngNumOutputActions < 1 ) lngNumOutputActions = 1;
			
			_pins = new PinDef[lngNumPins];
			_inputActions = new ActionDef[lngNumInputActions];
			_outputActions = new ActionDef[lngNumOutputActions];
		}

		public virtual int PinCount
		{
			get
			{
				// Returns 0 before ClassConstruct has run, rather than throwing.
				if (_pins == null) return 0; else return _pins.Length; 
			}
		}
		
		public virtual int InputCount
		{
			get
			{
				if (_inputActions == null) return 0; else return _inputActions.Length; 
			}
		}

		public virtual int OutputCount
		{
			get
			{
				if (_outputActions == null) return 0; else return _outputActions.Length; 
			}
		}


		public virtual int GetPinId(int index)
		{
			// The get and set methods index the arrays directly, so they need ClassConstruct to
			// have run and an index from 0 to the count less one.
			return _pins[index].bytPinID;
		}
		public void SetPinId(int index, byte pinId)
		{
			_pins[index].bytPinID = pinId;
		}

		public virtual string GetPinName(int index)
		{
			return _pins[index].strName;
		}
		public void SetPinName(int index, string pinName)
		{
			_pins[index].strName = pinName;
		}

		public virtual string GetPinInterface(int index)
		{
			return _pins[index].strInterface;
		}
		public void SetPinInterface(int index, string pinInterface)
		{
			_pins[index].strInterface = pinInterface;
		}

		public bool GetPinInput(int index)
		{
			return _pins[index].blnInputPin;
		}
		public void SetPinInput(int index, bool pinInput)
		{
			_pins[index].blnInputPin = pinInput;
		}

		public virtual bool GetPinOutput(int index)
		{
			return _pins[index].blnOutputPin;
		}
		public void SetPinOutput(int index, bool pinOutput)
		{
			_pins[index].blnOutputPin = pinOutput;
		}
		
		public virtual int GetInputActionId(int index)
		{
			return _inputActions[index].bytActionID;
		}
		public void SetInputActionId(int index, byte inputActionId)
		{
			_inputActions[index].bytActionID = inputActionId;
		}

		public string GetInputKey(int index)
		{
			return _inputActions[index].strKey;
		}
		public void SetInputKey(int index, string inputKey)
		{
			_inputActions[index].strKey = inputKey;
		}

		public virtual string GetInputName(int index)
		{
			return _inputActions[index].strName;
		}
		public void SetInputName(int index, string inputName)
		{
			_inputActions[index].strName = inputName;
		}

		public bool GetInputDeactivationState(int index)
		{
			return _inputActions[index].blnDeactivationState;
		}
		public void SetInputDeactivationState(int index, bool inputDeactivationState)
		{
			_inputActions[index].blnDeactivationState = inputDeactivationState;
		}

		/// <summary>
		/// Output ids come back as byte and input ids as int, though both are stored as bytes.
		/// </summary>
		public virtual byte GetOutputActionId(int index)
		{
			return _outputActions[index].bytActionID;
		}
		public void SetOutputActionId(int index, byte outputActionId)
		{
			_outputActions[index].bytActionID = outputActionId;
		}

		public string GetOutputKey(int index)
		{
			return _outputActions[index].strKey;
		}
		public void SetOutputKey(int index, string outputKey)
		{
			_outputActions[index].strKey = outputKey;
		}

		public virtual string GetOutputName(int index)
		{
			return _outputActions[index].strName;
		}
		public void SetOutputName(int index, string outputName)
		{
			_outputActions[index].strName = outputName;
		}

		/// <summary>
		/// Fills a whole pin slot at once, with the same index rules as the single-field setters.
		/// </summary>
		public void SetPinData(int lngIdx, byte bytPinID, string strName, string strInterface, bool blnInputPin, bool blnOutputPin)
		{
			_pins[lngIdx].bytPinID = bytPinID;
			_pins[lngIdx].strName = strName;
			_pins[lngIdx].strInterface = strInterface;
			_pins[lngIdx].blnInputPin = blnInputPin;
			_pins[lngIdx].blnOutputPin = blnOutputPin;
		}

		public void SetActionData(int lngIdx, bool blnInputAction, byte bytActionID, string strKey, string strName, bool blnDeactivationState)
		{
			// blnInputAction picks the table the slot belongs to; both tables keep the
			// deactivation flag.
			if (blnInputAction)
			{
				_inputActions[lngIdx].bytActionID = bytActionID;
				_inputActions[lngIdx].strKey = strKey;
				_inputActions[lngIdx].strName = strName;
				_inputActions[lngIdx].blnDeactivationState = blnDeactivationState;
			}
			else
			{
				_outputActions[lngIdx].bytActionID = bytActionID;
				_outputActions[lngIdx].strKey = strKey;
				_outputActions[lngIdx].strName = strName;
				_outputActions[lngIdx].blnDeactivationState = blnDeactivationState;
			}
		}

		public virtual string GetDigitalIOPinName(byte bytPinID)
		{
			// Returns the name of the first pin with that id; because unset slots have id 0,
			// asking for 0 can return a null name from such a slot.
			foreach (PinDef pin in _pins)
			{
				if (pin.bytPinID == bytPinID)
				{
					return pin.strName;
				}
			}
			return string.Empty;
		}

		public virtual int GetDigitalIOGridRow(string strPinName)
		{
			int i = 0;
			
			for (i = 0; i <= _pins.Length - 1; i++)
			{
				// Binary comparison makes the match case-sensitive.
				if (Strings.StrComp(_pins[i].strName, strPinName, Constants.vbBinaryCompare) == 0)
				{
					// Rows are numbered from 1, so the third pin gives 3, and 0 means no match.
					return i + 1;
				}
			}
			return 0; // Not Found
		}

        public int GetDigitalIOPinID(string strPinName)
        {
            // A null or empty name gives 0 without scanning, the same result as a name that
            // matches no pin.
            if (string.IsNullOrEmpty(strPinName))
            {
                return 0;
            }

            foreach (PinDef pin in _pins)
            {
                // Uses plain string equality, unlike the trimmed comparisons used for action
                // names.
                if (pin.strName == strPinName)
                {
                    return pin.bytPinID;
                }
            }
            return 0;
        }
		
		public virtual int GetDigitalIOActionID(string strAction)
		{
			// -1 marks not found during the search because a found id can be 0; it becomes 0 on
			// return, so the caller cannot tell the two apart.
			int InputActionId = -1;

			// Input actions are searched before output actions, so a name present in both gives
			// the input id. Names are trimmed on both sides, so " Horn " matches "Horn", and every
			// slot scanned before a match must have a name set.
			foreach (ActionDef eachAction in _inputActions)
			{
				if (eachAction.strName.Trim() == strAction.Trim())
				{
					InputActionId = eachAction.bytActionID;
					break;
				}
			}

			if (InputActionId == -1)
			{
				foreach (ActionDef eachAction in _outputActions)
				{
					if (eachAction.strName.Trim() == strAction.Trim())
					{
						InputActionId = eachAction.bytActionID;
						break;
					}
				}
			}

			if (InputActionId != -1)
				return InputActionId;
			else
				return 0; // NOT FOUND
		}

		public virtual int GetDigitalIODeactivationActionID(string strAction)
		{
			string strActionTrim = strAction.Trim();
			int DeactivationActionID = 0; // none
			
			// Only input actions are searched, and the first name match ends the search: it
			// returns its own id if its deactivation flag is set, and 0 otherwise.
			foreach (ActionDef eachAction in _inputActions)
			{
				if (eachAction.strName.Trim() == strActionTrim)
				{
					if (eachAction.blnDeactivationState)
					{
						DeactivationActionID = eachAction.bytActionID;
					}
					return DeactivationActionID;
				}
			}
			return DeactivationActionID;
		}
		
		public virtual string GetDigitalIOActionName(byte bytActionID, bool blnInput)
		{
			// Searches only the table chosen by blnInput and returns the name of the first action
			// with that id.
			if (blnInput)
			{
				foreach (ActionDef eachAction in _inputActions)
				{
					if (eachAction.bytActionID == bytActionID)
					{
						return eachAction.strName;
					}
				}
			}
			else
			{
				foreach (ActionDef eachAction in _outputActions)
				{
					if (eachAction.bytActionID == bytActionID)
					{
						return eachAction.strName;
					}
				}
			}
			return string.Empty;
		}
		
		public string GetDigitalIOActionKey(string strActionName, bool blnInput)
		{
			// Trims the requested name once, and trims each stored name before comparing.
			string strActionNameTrim = strActionName.Trim();
			
			if (blnInput)
			{
				foreach (ActionDef eachAction in _inputActions)
				{
					if (eachAction.strName.Trim() == strActionNameTrim)
					{
						return eachAction.strKey;
					}
				}
			}
			else
			{
				foreach (ActionDef eachAction in _outputActions)
				{
					if (eachAction.strName.Trim() == strActionNameTrim)
					{
						return eachAction.strKey;
					}
				}
			}
			return string.Empty;
		}
		
		public string GetDigitalIOActionNameByKey(string strKey, bool blnInput)
		{
			if (blnInput)
			{
				foreach (ActionDef eachAction in _inputActions)
				{
					// Keys are compared exactly, without trimming.
					if (eachAction.strKey == strKey)
					{
						return eachAction.strName;
					}
				}
			}
			else
			{
				foreach (ActionDef eachAction in _outputActions)
				{
					if (eachAction.strKey == strKey)
					{
						return eachAction.strName;
					}
				}
			}
			return string.Empty;
		}
		
		public virtual int GetDigitalIOActionIDByKey(string strKey, bool blnInput)
		{
			if (blnInput)
			{
				foreach (ActionDef eachAction in _inputActions)
				{
					if (eachAction.strKey == strKey)
					{
						return eachAction.bytActionID;
					}
				}
			}
			else
			{
				foreach (ActionDef eachAction in _outputActions)
				{
					if (eachAction.strKey == strKey)
					{
						return eachAction.bytActionID;
					}
				}
			}
			return 0; // NOT FOUND
		}
		
		public bool GetDigitalIODeactivationStateByKey(string strKey, bool blnInput)
		{
			if (blnInput)
			{
				foreach (ActionDef eachAction in _inputActions)
				{
					if (eachAction.strKey == strKey)
					{
						return eachAction.blnDeactivationState;
					}
				}
			}
			else
			{
				foreach (ActionDef eachAction in _outputActions)
				{
					if (eachAction.strKey == strKey)
					{
						return eachAction.blnDeactivationState;
					}
				}
			}

			// False is also the result when no action has the key, the same as a match whose flag
			// is clear.
			return false;
		}
	}
}
