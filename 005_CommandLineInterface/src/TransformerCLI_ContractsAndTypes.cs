/*
 * Defines the numeric exit codes the command-line tool can report, and the task contract: each
 * task states whether it needs a COM port and runs against an ITransformerFacade, returning a
 * ValidationResult.
 */
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;
using Types;
using Garteno.Utilities;
using Transformer;
using Garteno.XpaPublicInterface;
using Garteno.DataSchema;

namespace CommandLineInterface {
	public enum ExitCode {
		NoProblem = 0,
		NoCommPortSpecified = 1,
		IOError = 2,
		UnhandledError = 3,
		ValidationError = 4,
		ParsingError = 5,
		ApplicationError = 6,
        UnknownOrUninitialisedProductException = 7
	}

    interface IResetTask : ITask {
        bool ResetRadio { get; set; }
    }
    interface ITask {
        bool RequiresComPort { get; }
        ValidationResult Execute(ITransformerFacade transformer);
    }
}
