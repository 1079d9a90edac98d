namespace ComVectorLib1
{
    /// <summary>
    /// The numeric value is subtracted from public indexes, so it must stay 0 or 1.
    /// </summary>
    public enum CVOptBase
    {
        optBaseZero = 0,
        optBaseOne = 1,

        // The same two values under the names callers use.
        svOptBase0 = optBaseZero,
        cvBase0 = optBaseZero,
        CVOptBase0 = optBaseZero,
        CVOptBase_Zero = optBaseZero,
        CVOptValue0 = optBaseZero,
        CV0b = optBaseZero,
        BASE_0 = optBaseZero,
        eCVOZeroBased = optBaseZero,
        ePtOB_N0 = optBaseZero,
        compatibleWithVB6 = optBaseZero,

        svOptBase1 = optBaseOne,
        cvBase1 = optBaseOne,
        CVOptBase1 = optBaseOne,
        CVOptValue1 = optBaseOne,
        CV1b = optBaseOne,
        Base1 = optBaseOne,
        One = optBaseOne,
        OneBased = optBaseOne,
        OptBase1 = optBaseOne,
        OptionBase1 = optBaseOne,
        cvOneBase = optBaseOne,
        cvObase1 = optBaseOne,
        cvOptOneBased = optBaseOne,
        cv1_Base = optBaseOne,
        ebase_One = optBaseOne,
        eCVOB1 = optBaseOne,
        eCVOOneBased = optBaseOne,
        CVbOPTION_BASE1 = optBaseOne,
        CV_OP_BASE_ONE = optBaseOne,
        CVOneBased = optBaseOne,
        FirstElement = optBaseOne,
        // Record-number options of FindCibRec: 1-based, as its default.
        CVRecsSingle = optBaseOne,
        CV_SORTOPT_REC_NUMBER = optBaseOne,
        CVOptNone = optBaseOne,
        CVOptEasyAccess = optBaseOne
    }
}
