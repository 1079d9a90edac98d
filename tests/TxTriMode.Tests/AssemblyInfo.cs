using Xunit;

// The tiers' helpers (gobjLocalTier), their band table and the data provider's messenger are
// process-wide, as in the program, where one thread drives the tiers: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]
