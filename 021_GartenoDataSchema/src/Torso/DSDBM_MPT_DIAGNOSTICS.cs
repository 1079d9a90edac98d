/*
 * Declares nineteen field handles, passes number 140 to the base, and resolves them in the given
 * partition. The constructor calls GetField once per field with its name and stores the result in
 * a readonly member, so each handle stays fixed for the object's lifetime and any row reading this
 * item can use it. Every name string repeats its member name, so the two must change together.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MPT_DIAGNOSTICS : DataSchemaItem<DSDBM_MPT_DIAGNOSTICSRow>
    {
        /// <summary>
        /// Eight named diagnostic flags come first, then spare slots numbered 7 to 15, then two
        /// serial-port settings.
        /// </summary>
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_PAI;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_ROCM;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_HTO;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_CLO;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_CLF;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_GPS_SIM;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_TTO;
        /// <summary>
        /// The spare fields are bound exactly like the named ones, numbered without gaps from 7 to
        /// 15.
        /// </summary>
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14;
        public readonly IdbField DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15;
        /// <summary>
        /// These two names carry the DSDBM_DMR_ prefix rather than DSDBM_MPT_, so a search by the
        /// MPT prefix will miss them.
        /// </summary>
        public readonly IdbField DSDBM_DMR_DIAG_PAI_SERIAL_PORT;
        public readonly IdbField DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE;

        /// <summary>
        /// Because every member is readonly, this constructor is the only place the handles can be
        /// assigned; adding a field means declaring it above and binding it here.
        /// </summary>
        public DSDBM_MPT_DIAGNOSTICS(IdbPartition partition) : base(140, partition)
		{
			DSDBM_MPT_DIAGNOSTICS_PAI = GetField("DSDBM_MPT_DIAGNOSTICS_PAI");
			DSDBM_MPT_DIAGNOSTICS_ROCM = GetField("DSDBM_MPT_DIAGNOSTICS_ROCM");
			DSDBM_MPT_DIAGNOSTICS_HTO = GetField("DSDBM_MPT_DIAGNOSTICS_HTO");
			DSDBM_MPT_DIAGNOSTICS_CLO = GetField("DSDBM_MPT_DIAGNOSTICS_CLO");
			DSDBM_MPT_DIAGNOSTICS_CLF = GetField("DSDBM_MPT_DIAGNOSTICS_CLF");
			DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING = GetField("DSDBM_MPT_DIAGNOSTICS_TIME_STAMPING");
			DSDBM_MPT_DIAGNOSTICS_GPS_SIM = GetField("DSDBM_MPT_DIAGNOSTICS_GPS_SIM");
			DSDBM_MPT_DIAGNOSTICS_TTO = GetField("DSDBM_MPT_DIAGNOSTICS_TTO");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_7");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_8");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_9");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_10");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_11");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_12");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_13");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_14");
			DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15 = GetField("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_15");
			DSDBM_DMR_DIAG_PAI_SERIAL_PORT = GetField("DSDBM_DMR_DIAG_PAI_SERIAL_PORT");
			DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE = GetField("DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE");
		}
    }
}
