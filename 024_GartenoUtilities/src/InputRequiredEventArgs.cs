/*
 * Event data asking a handler to supply text for a prompt, optionally masked, or to cancel.
 */
using System;

public class InputRequiredEventArgs : EventArgs
{
	public string Prompt { get; private set; }
	public string Response { get; set; }
	public bool Masked { get; private set; }
	public bool Cancel { get; set; }

	public InputRequiredEventArgs(string prompt, bool masked)
	{
	    Prompt = prompt;
	    Masked = masked;
	    Cancel = false;
	}
}
