/*
 * Holds a status number and a response code as read-only fields set once by the constructor.
 */
namespace Types
{
    public class ReadFlcResponse
    {
        public readonly int ResponseStatus;
        public readonly string ResponseCode;

        public ReadFlcResponse(int status, string code)
        {
            ResponseStatus = status;
            ResponseCode = code;
        }
    }
}
