// Part of the radio stand-in (see Program.cs): the radio's test mode, in which the calibration
// screens drive it (the data provider's, 006, ChangeRadioState puts it there: '^', then '%', which
// the radio answers with the prompt '-'). Each command is a line "<number> [<parameters>]" ending
// in CR, the number in decimal and the parameters separated by spaces. The radio answers with the
// values it gives, separated by commas, then CR and the prompt '-' ("512,498\r-"); a command it
// does not know is answered "{C01}", parameters it cannot take "{C02}". '^' resets the radio.
// What it reports comes from what it was set to (its synthesizer, receiver, transmitter DACs,
// offsets and TCXO corrections) and from the bench it stands on: a 13.8 V supply, a signal
// generator at -47 dBm on the receive frequency, and the radio lying flat.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace RadioStandIn
{
    internal sealed class TestMode
    {
        private const int InvalidCommand = 1;
        private const int InvalidParameters = 2;

        private const int SupplyMillivolts = 13800;
        private const int SignalGeneratorLevel = -47;
        /// <summary>How far the radio's voltage reading is off until it is calibrated (mV).</summary>
        private const int VoltageReadingError = -230;
        /// <summary>The voltage reference register's step (mV).</summary>
        private const int VoltageReferenceStep = 20;
        /// <summary>How far the TCXO is off at the test frequency, in steps of its correction.</summary>
        private const int TcxoError = 5;
        /// <summary>The receiver's noise figure and the bandwidth of its squelch's noise detector.</summary>
        private const int NoiseFigure = 8;
        private const int NoiseBandwidth = 25000;

        /// <summary>The commands that set a value of the radio, and how many values each takes.</summary>
        private static readonly Dictionary<int, int> Settings = new Dictionary<int, int>
        {
            { 21, 0 }, { 26, 0 }, { 30, 0 }, { 31, 0 }, { 44, 1 }, { 45, 1 }, { 70, 1 }, { 84, 0 },
            { 87, 1 }, { 114, 1 }, { 300, 1 }, { 304, 1 }, { 326, 1 }, { 331, 1 }, { 332, 1 },
            { 334, 1 }, { 335, 1 }, { 340, 0 }, { 341, 0 }, { 371, 2 }, { 376, 1 }, { 383, 0 },
            { 384, 0 }, { 388, 8 }, { 402, 1 }, { 700, 1 },
        };

        private readonly Radio _radio;
        /// <summary>The values each setting command last set; a setting never set reads 0.</summary>
        private readonly Dictionary<int, int[]> _set = new Dictionary<int, int[]>();
        private bool _transmitting;
        private int _txFrequency;
        private int _rxFrequency;

        public TestMode(Radio radio)
        {
            _radio = radio;
        }

        public void ServeCommand()
        {
            var line = new StringBuilder();
            while (true)
            {
                var value = _radio.ReadByte();
                if (value == '^')
                {
                    _radio.Restart();
                    return;
                }
                if (value == '\r')
                {
                    break;
                }
                line.Append((char) value);
            }
            _radio.Log("test command \"{0}\"", line);
            var words = line.ToString().Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
            int command;
            int[] values;
            if (words.Length == 0 || !int.TryParse(words[0], NumberStyles.Integer, CultureInfo.InvariantCulture, out command))
            {
                Error(InvalidCommand);
            }
            else if (!Numbers(words.Skip(1), out values))
            {
                Error(InvalidParameters);
            }
            else
            {
                Serve(command, values);
            }
        }

        private void Serve(int command, int[] values)
        {
            int count;
            if (Settings.TryGetValue(command, out count))
            {
                if (values.Length < count)
                {
                    Error(InvalidParameters);
                    return;
                }
                _set[command] = values.Take(count).ToArray();
                Reply(_set[command]);
                return;
            }
            switch (command)
            {
                case 32:
                    // Receive.
                    _transmitting = false;
                    Reply(0);
                    break;
                case 33:
                    // Transmit, with "1 <frequency>" on that frequency.
                    if (values.Length >= 2)
                    {
                        _txFrequency = values[1];
                    }
                    _transmitting = true;
                    Reply(1);
                    break;
                case 46:
                    // The supply voltage as the radio measures it (mV).
                    Reply(SupplyReading());
                    break;
                case 63:
                    // The received signal strength (tenths of a dBm), scaled by the calibration
                    // signal level last set.
                    Reply(SignalGeneratorLevel * 10 + FrontEndLoss(_rxFrequency) + (Set(376) - 1500) / 30);
                    break;
                case 101:
                    // Transmit and receive frequencies.
                    if (values.Length < 2)
                    {
                        Error(InvalidParameters);
                        return;
                    }
                    _txFrequency = values[0];
                    _rxFrequency = values[1];
                    Reply(_txFrequency, _rxFrequency);
                    break;
                case 117:
                    // Front-end tuning on a receive frequency: the band-pass setting that peaks the
                    // signal there, and the signal's strength.
                    if (values.Length < 1)
                    {
                        Error(InvalidParameters);
                        return;
                    }
                    _rxFrequency = values[0];
                    Reply(BandPassPeak(_rxFrequency), (int) Math.Pow(10, (SignalGeneratorLevel + FrontEndLoss(_rxFrequency) / 10.0 + 130) / 10));
                    break;
                case 297:
                case 299:
                    // TCXO measurement on the reference frequency given (Hz), the synthesizer on the
                    // receive frequency: its divider and the fraction over it (of 65536), the mix
                    // and reference counted for 100 us, the master clock (1.5 times the reference)
                    // likewise, and the meter's reading of the generator's carrier, off by what the
                    // transmit correction set has left of the TCXO's error.
                    if (values.Length < 1 || values[0] <= 0)
                    {
                        Error(InvalidParameters);
                        return;
                    }
                    int divider = _rxFrequency / values[0], fraction = (int) ((long) (_rxFrequency % values[0]) * 65536 / values[0]);
                    int mix = _rxFrequency / 10000, reference = values[0] / 10000, master = values[0] * 3 / 20000;
                    int correction = Set(371, 1);
                    if (command == 299)
                    {
                        // Analog: a correction step moves the carrier by A + B Hz, the meter counts 20
                        // a Hz, and the mixer numerator loaded before the correction goes with the
                        // counts (A divider - 64000 + B (divider + 12000 + master)).
                        double a = 65536.0 / (2 * reference), b = (double) fraction / mix;
                        int loaded = (int) Math.Round(a * divider - 64000 + b * (divider + 12000 + master) - correction * (a + b));
                        Reply(mix, reference, fraction, 65536, loaded, (int) Math.Round(20 * (a + b) * (TcxoError - correction)), master, divider);
                    }
                    else
                    {
                        // Digital: a correction step moves the carrier by 1.7346 + 1.2505 N / M
                        // (N the divider with its fraction, M the reference count) of the meter's
                        // units, 10.275 for 32767 counts; no meter bias; then the correction set.
                        double step = 1.7346 + 1.2505 * (divider + fraction / 65536.0) / reference;
                        Reply(reference, divider, fraction, 65536, 0, (int) Math.Round((correction - TcxoError) * step * 32767000 / 10275), master, correction);
                    }
                    break;
                case 298:
                    // VCO modulation: the M3 numerator that centres the deviation.
                    Reply(4096 + TcxoError - Set(371, 1));
                    break;
                case 313:
                    // AGC at a signal level (tenths of a dBm): the AGC voltage and the level the
                    // radio measures.
                    if (values.Length < 1)
                    {
                        Error(InvalidParameters);
                        return;
                    }
                    Reply(2500 + values[0], values[0] + FrontEndLoss(_rxFrequency));
                    break;
                case 318:
                    // The forward power meter: the transmitter's power DAC while transmitting.
                    Reply(_transmitting ? Set(304) * 4 + Set(114) / 8 : 0);
                    break;
                case 391:
                    // The noise the squelch's detector measures above the voice band, where the
                    // generator's carrier gives none (tenths of dBm): the thermal noise over its
                    // bandwidth and the receiver's noise figure, to which the front end's loss on the
                    // receive frequency adds.
                    Reply(-1740 + (int) (100 * Math.Log10(NoiseBandwidth)) + NoiseFigure * 10 - FrontEndLoss(_rxFrequency));
                    break;
                case 802:
                    // The accelerometer's X and Y axes, lying flat at no acceleration: half its
                    // range (512, its Y axis 14 below), read through the ADC that reads the supply.
                    Reply(512 * SupplyReading() / SupplyMillivolts, 498 * SupplyReading() / SupplyMillivolts);
                    break;
                case 803:
                    _radio.Send(Encoding.ASCII.GetBytes(string.Format(CultureInfo.InvariantCulture, "PA die temperature 25 C ADC value {0}\r-", 1200 + Set(304) / 4)));
                    break;
                default:
                    Error(InvalidCommand);
                    break;
            }
        }

        /// <summary>The supply voltage as the radio's ADC measures it (mV), with the offsets set.</summary>
        private int SupplyReading()
        {
            return SupplyMillivolts + VoltageReadingError + Set(44) + Set(45) * VoltageReferenceStep;
        }

        private int Set(int command, int index = 0)
        {
            int[] values;
            return _set.TryGetValue(command, out values) && values.Length > index ? values[index] : 0;
        }

        /// <summary>What the receiver's front end loses on a frequency (tenths of a dB).</summary>
        private static int FrontEndLoss(int frequency)
        {
            return -(frequency / 1000000 % 7) * 10;
        }

        private static int BandPassPeak(int frequency)
        {
            return 100 + frequency / 1000000 % 50;
        }

        private static bool Numbers(IEnumerable<string> words, out int[] values)
        {
            var parsed = new List<int>();
            foreach (var word in words)
            {
                int value;
                if (!int.TryParse(word, NumberStyles.Integer, CultureInfo.InvariantCulture, out value))
                {
                    values = null;
                    return false;
                }
                parsed.Add(value);
            }
            values = parsed.ToArray();
            return true;
        }

        private void Reply(params int[] values)
        {
            _radio.Send(Encoding.ASCII.GetBytes(string.Join(",", values.Select(v => v.ToString(CultureInfo.InvariantCulture))) + "\r-"));
        }

        private void Error(int code)
        {
            _radio.Log("error C{0:00}", code);
            _radio.Send(Encoding.ASCII.GetBytes(string.Format("{{C{0:00}}}\r-", code)));
        }
    }
}
