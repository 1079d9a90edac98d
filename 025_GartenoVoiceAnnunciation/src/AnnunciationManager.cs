/*
 * Keeps the voice annunciations for one item, keyed by the MD5 of their wave data, and gives each
 * a slot number from 1 to 100 taken from a stack of free ids. The database item holds one record
 * per desired annunciation, with a slot number field and a serialized header field. Adding and
 * removing keep the dictionary, the free-slot stack and those records in step. Annunciations are
 * loaded from a text-file section or from slot data, checked against the item's records, written
 * back to a file, and played on a background thread.
 */
using System;
using System.IO;
using System.Linq;
using System.Media;
using System.Threading;
using System.Collections.Generic;
using Garteno.Utilities;
using ComVectorLib1;
using Types;

namespace Garteno.VoiceAnnunciation
{
    public class AnnunciationManager : IAnnunciationManager
    {
        /// <summary>
        /// The header and terminator bound the annunciation section in the text file. The reader is
        /// given the same constants, so writing and reading agree.
        /// </summary>
        private const string FileTerminator = "###";
        private const string AnnunciationHeader = "Voice Annunciations\r\n---";
        /// <summary>
        /// Slot ids run from 1 to this value, and 0 is never put in the pool.
        /// </summary>
        private const int MaxNumberOfSlots = 100;

        /// <summary>
        /// Holds the current playback thread so that only one annunciation plays at a time.
        /// </summary>
        private Thread _annunciationPlayerWorkerThread;

        /// <summary>
        /// Keyed by MD5 string, so identical audio is stored once whatever slot it came from.
        /// </summary>
        internal Dictionary<string, IAnnunciation> _annunciations { get; set; }

        /// <summary>
        /// Free slot ids. They are pushed from high to low, so the lowest free id is on top.
        /// </summary>
        internal Stack<int> _availableSlotIds { get; private set; }

        internal Func<byte[],IGartenoWaveFile> ConstructGartenoWaveFile { get; set; }

        internal Func<byte[], IGartenoHeader> CreateGartenoHeader { get; set; }

        /// <summary>
        /// Storage and the header factory are set before extraction, because extraction and its
        /// consistency check use both. Extraction then replaces the dictionary and rebuilds the
        /// free-slot stack. The wave-file factory is assigned last and is used only by
        /// AddAnnunciations.
        /// </summary>
        public AnnunciationManager(IdbItem itemDesired, string fileName)
        {
            InitialiseStorage();
            CreateGartenoHeader = data => new GartenoHeader(data);

            if (!string.IsNullOrEmpty(fileName))
            {
                ExtractAnnunciationsFromFile(itemDesired, fileName);
            }
            ConstructGartenoWaveFile = data => new GartenoWaveFile(data,
                                                             hd => new GartenoHeader(hd),
                                                             stream => new WaveFile(stream));
        }

        public IEnumerable<IAnnunciation> Annunciations
        {
            get { return _annunciations.Values; }
        }

        /// <summary>
        /// Picks each desired record whose slot is missing from the slot data, or whose header MD5
        /// differs from that slot's header. For example, desired slot 3 with hash H is skipped if
        /// slot 3 also has H, and added if it has G or is absent. An entry can be null when no
        /// stored annunciation has the desired hash.
        /// </summary>
        public IEnumerable<IAnnunciation> GetAnnunciationsToLoad(IEnumerable<ISlotData> radioSlotData,
                                                                 IdbItem itemDesired)
        {
            var annunciations = new List<IAnnunciation>();
            foreach (var recordNumber in itemDesired.RecordNumbers)
            {
                var desiredId = itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"].get_ValueLong(recordNumber);
                var desiredData = ConvertToByteArray(itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER"].get_ValueNumList(recordNumber));
                var desiredHash = CreateGartenoHeader(desiredData).Md5;

                // If several slot entries share a number, only the first is compared.
                var matchingData = radioSlotData.FirstOrDefault(s => s.Number == desiredId);
                if (matchingData != null)
                {
                    var existingHash = CreateGartenoHeader(matchingData.Data).Md5;
                    if (desiredHash != existingHash)
                    {
                        annunciations.Add(GetAnnunciation(desiredHash));
                    }
                }
                else
                {
                    annunciations.Add(GetAnnunciation(desiredHash));
                }
            }
            return annunciations;
        }

        private IAnnunciation GetAnnunciation(string hash)
        {
            return _annunciations.ContainsKey(hash)
                       ? _annunciations[hash]
                       : null;

        }

        /// <summary>
        /// Yields one slot number per record, in record order.
        /// </summary>
        public IEnumerable<int> GetSlotNumbers(IdbItem itemDesired)
        {
            var desiredSlotNumber = itemDesired["DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"];
            return desiredSlotNumber.RecordNumbers.Select(r => desiredSlotNumber.get_ValueLong(r));
        }

        /// <summary>
        /// ToList collects the ids before any removal, because RemoveAnnunciation changes the
        /// dictionary that Annunciations enumerates.
        /// </summary>
        public void RemoveUnusedAnnunciations(IdbItem itemDesired)
        {
            var removed = Annunciations.Select(a => a.SlotId)
                .Where(s => itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"].FindLong(s) == -1)
                .ToList();

            removed.ForEach(s => RemoveAnnunciation(itemDesired, s));
        }

        /// <summary>
        /// Slot 0 stands for no annunciation and gives an empty name. A nonzero slot with no record
        /// throws, because the item and the manager then disagree.
        /// </summary>
        public string GetFileName(IdbItem itemDesired, int slotNumber)
        {
            if (slotNumber == 0)
            {
                return string.Empty;
            }

            var recordNumber = itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"].FindLong(slotNumber);
            if (recordNumber == -1)
            {
                throw new InvalidDataException(TerminalSupportSoftwareResources.Properties.Resources.VoiceAnnunciation_DataInconsistent);
            }

            var data = ConvertToByteArray(itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER"].get_ValueNumList(recordNumber));
            return CreateGartenoHeader(data).FileIdentifier;
        }

        /// <summary>
        /// A blank path returns -1 without throwing. The extension test is case-sensitive, so
        /// "x.WAV" throws the format error.
        /// </summary>
        public int AddAnnunciation(IdbItem itemDesired, string path)
        {
            if (string.IsNullOrWhiteSpace(path))
            {
                return -1;
            }

            if (Path.GetExtension(path) != ".wav")
            {
                throw new FormatException(TerminalSupportSoftwareResources.Properties.Resources.FileExtensionNotWave);
            }
            var wav = new WaveProcessor().GetGartenoWaveFile(path, 
                                                          stream => new WaveFile(stream), 
                                                          fileName => File.OpenRead(fileName));
            return AddAnnunciation(itemDesired, wav);
        }

        /// <summary>
        /// The same audio returns its existing slot and adds no record. Otherwise it takes the
        /// lowest free id (the first two distinct files on empty storage get 1 and 2) and records
        /// it in the item. It returns -1 when all 100 slots are used.
        /// </summary>
        public int AddAnnunciation(IdbItem itemDesired, IGartenoWaveFile wav)
        {
            if (_annunciations.ContainsKey(wav.MD5))
            {
                return _annunciations[wav.MD5].SlotId;
            }
            if (_availableSlotIds.Any())
            {
                _annunciations.Add(wav.MD5, new Annunciation(wav, _availableSlotIds.Pop()));
                RegisterAnnunciationInDatabase(itemDesired,
                                               _annunciations[wav.MD5].SlotId,
                                               _annunciations[wav.MD5].WaveFile.GartenoHeader.Serialize());
                return _annunciations[wav.MD5].SlotId;
            }
            return -1;
        }

        /// <summary>
        /// Replaces every stored annunciation with the given slot data. A repeated MD5 makes
        /// Dictionary.Add throw. Free ids are then rebuilt to exclude slots used here or in the
        /// item's records, and a slot clash with the item throws.
        /// </summary>
        public void AddAnnunciations(IdbItem itemDesired, IEnumerable<ISlotData> annunciationData)
        {
            InitialiseStorage();
            foreach (var annunciation in annunciationData)
            {
                var wav = ConstructGartenoWaveFile(annunciation.Data);
                _annunciations.Add(wav.MD5, new Annunciation(wav, annunciation.Number));
            }

            RebuildAvailableSlotIds(itemDesired);
            if (!CheckConsistency(itemDesired))
            {
                throw new FormatException(TerminalSupportSoftwareResources.Properties.Resources.VoiceAnnunciation_DataInconsistent);
            }
        }

        /// <summary>
        /// Appends a new record. Header bytes are widened to ints for the number list, the reverse
        /// of ConvertToByteArray.
        /// </summary>
        internal void RegisterAnnunciationInDatabase(IdbItem itemDesired,
                                                     int slotId,
                                                     byte[] header)
        {
            var records = itemDesired.AddRecord();
            var field = itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"];
            field.set_ValueLong(records, slotId);
            field = itemDesired.Fields["DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER"];
            var list = new VLong();
            list.AddRange(header.Select(b => (int)b));
            field.set_ValueNumList(records, list);
        }

        /// <summary>
        /// Frees the slot even when no stored annunciation uses it, then empties the item's records
        /// filtered by that slot number. Slot 0 is never returned to the pool.
        /// </summary>
        public void RemoveAnnunciation(IdbItem itemDesired, int slotId)
        {
            var annunciation = _annunciations.Values.FirstOrDefault(a => a.SlotId == slotId);
            if (annunciation != null)
            {
                _annunciations.Remove(annunciation.WaveFile.MD5);
            }
            if (slotId != 0)
            {
                _availableSlotIds.Push(slotId);
            }
            itemDesired.EmptyItemByFilterLong("DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER", slotId, true);
        }

        /// <summary>
        /// Plays on a new thread so the caller is not blocked by PlaySync. The request is ignored
        /// if the slot is empty or an earlier playback is still running.
        /// </summary>
        public void PlayAnnunciation(int slotId)
        {
            var annunciation = _annunciations.Values.FirstOrDefault(a => a.SlotId == slotId);
            if (annunciation != null && (_annunciationPlayerWorkerThread == null || !_annunciationPlayerWorkerThread.IsAlive))
            {
                _annunciationPlayerWorkerThread = new Thread(() => PlayAnnunciation(annunciation));
                _annunciationPlayerWorkerThread.Start();
            }
        }

        /// <summary>
        /// The serialized chunk is written to memory and rewound, so SoundPlayer reads it from the
        /// start. PlaySync blocks the worker thread until playback ends, and only then are the
        /// player and stream disposed.
        /// </summary>
        private void PlayAnnunciation(IAnnunciation annunciation)
        {
            using (var stream = new MemoryStream())
            {
                byte[] data = annunciation.WaveFile.WaveFile.SerializeChunk();
                stream.Write(data, 0, data.Length);
                stream.Flush();
                stream.Seek(0, SeekOrigin.Begin);
                using (var player = new SoundPlayer(stream))
                {
                    player.PlaySync();
                }
            }
        }

        public bool AnnunciationExists(int slotId)
        {
            return _annunciations.Values.Any(a => a.SlotId == slotId);
        }

        /// <summary>
        /// Pushes 100 first and 1 last, so slot 1 is handed out first.
        /// </summary>
        private void InitialiseStorage()
        {
            _annunciations = new Dictionary<string, IAnnunciation>();
            _availableSlotIds = new Stack<int>(MaxNumberOfSlots);
            for (int i = MaxNumberOfSlots; i >= 1; i--)
            {
                _availableSlotIds.Push(i);
            }
        }

        /// <summary>
        /// Opens the file in append mode and writes nothing when there are no annunciations. Lines
        /// end in CRLF to match the reader, which splits the header on "\r\n" and counts two
        /// characters per line end.
        /// </summary>
        public void AppendAnnunciationsToFile(string fileName)
        {
            using (var sw = new StreamWriter(fileName, true))
            {
                sw.NewLine = "\r\n";
                if (Annunciations.Count() > 0)
                {
                    sw.WriteLine(AnnunciationHeader);
                    foreach (var annunciation in Annunciations)
                    {
                        sw.WriteLine(annunciation.ToString());
                    }
                    sw.WriteLine(FileTerminator);
                }
            }
        }

        /// <summary>
        /// The reader locates the header section in the file. Each entry is keyed by its MD5, so
        /// two entries with the same audio make Add throw.
        /// </summary>
        private void ExtractAnnunciationsFromFile(IdbItem itemDesired, string fileName)
        {
            _annunciations = new Dictionary<string, IAnnunciation>();
            using (var reader = new AnnunciationReader(fileName, AnnunciationHeader, FileTerminator))
            {
                foreach (var annunciation in reader.GetAnnunciations())
                {
                    _annunciations.Add(annunciation.WaveFile.MD5, annunciation);
                }
            }

            RebuildAvailableSlotIds(itemDesired);
            if (!CheckConsistency(itemDesired))
            {
                throw new FormatException(TerminalSupportSoftwareResources.Properties.Resources.VoiceAnnunciation_DataInconsistent);
            }
        }

        /// <summary>
        /// A slot is free only if no stored annunciation and no item record uses it. For example,
        /// with slot 1 stored and slot 2 in a record, 3 is on top.
        /// </summary>
        private void RebuildAvailableSlotIds(IdbItem itemDesired)
        {
            _availableSlotIds = new Stack<int>(MaxNumberOfSlots);
            var annunciationsInUse = GetSlotNumbers(itemDesired).ToArray();
            for (var i = MaxNumberOfSlots; i >= 1; i--)
            {
                if ((_annunciations.Any(a => a.Value.SlotId == i)) == false && annunciationsInUse.Contains(i) == false)
                {
                    _availableSlotIds.Push(i);
                }
            }
        }

        /// <summary>
        /// Fails only when a record's header MD5 matches a stored annunciation that sits in a
        /// different slot. Records with unknown hashes pass.
        /// </summary>
        private bool CheckConsistency(IdbItem itemDesired)
        {
            foreach (var recordNumber in itemDesired.RecordNumbers)
            {
                var currentHeader = itemDesired["DSDBM_VOICE_ANNUNCIATION_DESIRED_HEADER"].get_ValueNumList(recordNumber);
                var currentHeaderObject = CreateGartenoHeader(ConvertToByteArray(currentHeader));
                var slotNumber = itemDesired["DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"].get_ValueLong(recordNumber);
                if (_annunciations.ContainsKey(currentHeaderObject.Md5) && _annunciations[currentHeaderObject.Md5].SlotId != slotNumber)
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Each value is cast to byte, keeping only its low 8 bits.
        /// </summary>
        private byte[] ConvertToByteArray(VLong intArray)
        {
            return intArray.Select(value => (byte)value).ToArray();
        }
    }
}
