/*
 * Tests calibration parameter tables. A table holds named parameters, and each parameter holds
 * hardware values made of an id pattern, where '*' is a wildcard, an inclusive version range and a
 * value. The value is a literal, a pointer to another parameter, or a complex value whose excepts
 * override its default. GetValues picks each parameter's entry for one hardware id and version.
 * Validate refuses tables that break the id, value, overlap, except or pointer rules, and names
 * the offending parameter as "Table.Parameter:". IsContainedBy reports the versions of a piece of
 * hardware that no container covers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.CalibrationParametersReader;
using Xunit;

namespace GartenoCalibrationParametersReader.Tests
{
    public class CalibrationParametersTests
    {
        /// <summary>
        /// Builds a parameter under the table's name, fills it with the given values and registers
        /// it under the same name, so tests can chain several values onto one parameter.
        /// </summary>
        private static Parameter Add(Table table, string name, params HardwareValue[] values)
        {
            var parameter = new Parameter(table.Name, name);
            parameter.AddRange(values);
            table.Add(name, parameter);
            return parameter;
        }

        private static HardwareValue Literal(string id, uint start, uint stop, string value)
        {
            return new HardwareValue(id, start, stop, new LiteralValue(value));
        }

        [Fact]
        public void GetValuesPicksTheEntryByWildcardIdAndVersionRange()
        {
            var table = new Table("Power");
            Add(table, "High", Literal("TMAB12-1*", 1, 3, "10"), Literal("TMAB12-1*", 4, 9, "20"));
            Add(table, "Low", Literal("TPAB*-*", 0, 99, "1"));

            // "TMAB12-100" matches "TMAB12-1*", and version 5 lies in 4–9, so High gives "20".
            // Low's pattern "TPAB*-*" does not match, so Low is left out of the result.
            var values = table.GetValues("TMAB12-100", 5);

            Assert.Equal(new Dictionary<string, string> { { "High", "20" } }, values);
            // Version 10 is outside both of High's ranges and Low still does not match. With no
            // parameter matching, the result is null rather than an empty dictionary.
            Assert.Null(table.GetValues("TMAB12-100", 10));
        }

        [Fact]
        public void ExceptsOverrideTheDefaultAndPointersFollowTheirDestination()
        {
            var table = new Table("Power");
            var complex = new ComplexHardwareValue("T*-*", 0, 99, new LiteralValue("default"));
            complex.Excepts.Add(Literal("TMAB12-*", 2, 3, "except"));
            Add(table, "Level", complex);
            // The pointer takes a function, so its target is looked up when the value is read, not
            // when the pointer is built. The circular case below needs this because Q does not
            // exist yet when P is created.
            Add(table, "Copy", new HardwareValue("T*-*", 0, 99, new PointerValue(() => table["Level"])));

            // Version 2 is inside the except's range 2–3 and the id matches "TMAB12-*", so the
            // except wins through the pointer. At version 4 the default applies.
            Assert.Equal("except", table.GetValues("TMAB12-100", 2)["Copy"]);
            Assert.Equal("default", table.GetValues("TMAB12-100", 4)["Copy"]);
            // "TPAB12-100" does not match the except's "TMAB12-*", so even at version 2 the
            // default is given.
            Assert.Equal("default", table.GetValues("TPAB12-100", 2)["Level"]);
        }

        [Fact]
        public void ValidateAcceptsAWellFormedTable()
        {
            var table = new Table("Power");
            var complex = new ComplexHardwareValue("TMAB*-*", 0, 9, new LiteralValue("1"));
            complex.Excepts.Add(Literal("TMAB12-*", 2, 3, "2"));
            // The two TPAB entries share one id pattern but have disjoint ranges, 0–4 and 5–9,
            // which Validate accepts.
            Add(table, "A", complex, Literal("TPAB12-1*", 0, 4, "3"), Literal("TPAB12-1*", 5, 9, "4"));
            Add(table, "B", new HardwareValue("T*-*", 0, 9, new PointerValue(() => table["A"])));

            Assert.True(table.Validate().Successful);
        }

        /// <summary>
        /// Each case fills the table with a parameter P that breaks exactly one rule. The first
        /// element names the fault and serves as the assertion message.
        /// </summary>
        public static IEnumerable<object[]> BadTables()
        {
            yield return new object[] { "id without a dash", (Action<Table>)(t => Add(t, "P", Literal("TMAB12", 0, 9, "1"))) };
            yield return new object[] { "six-character id out of pattern", (Action<Table>)(t => Add(t, "P", Literal("XMAB12-1", 0, 9, "1"))) };
            yield return new object[] { "empty value", (Action<Table>)(t => Add(t, "P", Literal("TMAB12-1", 0, 9, " "))) };
            // Ranges are inclusive at both ends: 0–5 and 5–9 both hold version 5, so they overlap.
            yield return new object[] { "overlapping versions", (Action<Table>)(t => Add(t, "P", Literal("TMAB12-1", 0, 5, "1"), Literal("TMAB12-1", 5, 9, "2"))) };
            // Both patterns can match the same id, for example "TMAB12-1". The table is expected
            // to be refused even though the version ranges, 0–5 and 6–9, do not overlap.
            yield return new object[] { "overlapping wildcard ids", (Action<Table>)(t => Add(t, "P", Literal("TM*-1", 0, 5, "1"), Literal("T*B12-1", 6, 9, "2"))) };
            yield return new object[] { "except outside its parent", (Action<Table>)(t =>
            {
                var complex = new ComplexHardwareValue("TMAB12-*", 0, 5, new LiteralValue("1"));
                // The except's range 4–7 runs past its parent's 0–5.
                complex.Excepts.Add(Literal("TMAB12-1", 4, 7, "2"));
                Add(t, "P", complex);
            }) };
            yield return new object[] { "pointer to a missing parameter", (Action<Table>)(t => Add(t, "P", new HardwareValue("TMAB12-1", 0, 9, new PointerValue(() => t["Missing"])))) };
            yield return new object[] { "circular pointer", (Action<Table>)(t =>
            {
                Add(t, "P", new HardwareValue("TMAB12-1", 0, 9, new PointerValue(() => t["Q"])));
                Add(t, "Q", new HardwareValue("TMAB12-1", 0, 9, new PointerValue(() => t["P"])));
            }) };
        }

        [Theory]
        [MemberData(nameof(BadTables))]
        public void ValidateRefusesABadTable(string fault, Action<Table> fill)
        {
            var table = new Table("Power");
            fill(table);

            var result = table.Validate();

            Assert.False(result.Successful, fault);
            // The error names the table and the parameter, in the form "Power.P:".
            Assert.StartsWith("Power.P:", result.ErrorMessage);
        }

        [Fact]
        public void ContainmentReportsTheVersionsNoContainerCovers()
        {
            var hardware = new Hardware("TMAB12-1", 1, 9);
            var containers = new[] { new Hardware("TMAB*-*", 4, 6), new Hardware("TMAB12-1", 1, 3) };

            // The exact-id container covers versions 1–3 and the wildcard container covers 4–6,
            // which leaves 7–9 uncovered and reported. Adding "T*-*" over 7–20 covers the rest.
            var result = hardware.IsContainedBy(containers, "{0}");

            Assert.Equal("Calibration Parameter versions TMAB12-1:7-9 have not been specified", result.ErrorMessage);
            Assert.True(hardware.IsContainedBy(containers.Concat(new[] { new Hardware("T*-*", 7, 20) }), "{0}").Successful);
        }
    }
}
