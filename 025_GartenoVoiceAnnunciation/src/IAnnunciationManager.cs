using System.Collections.Generic;
using Types;

namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// Manages the Voice Anncunciation held in the Voice Radio Table (RCDB).
    /// </summary>
    public interface IAnnunciationManager
    {
        /// <summary>
        /// Provides access to the all the Annunciation currently in the radio's
        /// memory.
        /// </summary>
        IEnumerable<IAnnunciation> Annunciations
        {
            // Only a getter; changes go through the methods below.
            get;
        }

        /// <summary>
        /// Adds an annunciation to the collection of current annunciations.
        /// </summary>
        /// <param name="itemDesired">Contains the information about the currently selected radio.</param>
        /// <param name="path">Path to the wave file containing the annunciataion info to add.</param>
        /// <returns>The slot id</returns>
        int AddAnnunciation(IdbItem itemDesired, string path);

        /// <summary>
        /// Get the annunciations that do not currently exist in the radio's CPS idb.
        /// </summary>
        /// <param name="radioSlotData">The slot data about the current radio.</param>
        /// <param name="itemDesired">Contains the information about the currently selected radio.</param>
        /// <returns>The annunciataion to be loaded into the radio.</returns>
        IEnumerable<IAnnunciation> GetAnnunciationsToLoad(IEnumerable<ISlotData> radioSlotData, IdbItem itemDesired);

        /// <summary>
        /// Gets all the slot numbers currently mapped in an IdbItem
        /// </summary>
        /// <param name="actual">The item of which the annunciation for should be collated with the annunciationmanager's for.</param>
        /// <returns>The slot numbers identified</returns>
        IEnumerable<int> GetSlotNumbers(IdbItem actual);

        /// <summary>
        /// Return the file name of the annunciation (if one exists).
        /// </summary>
        /// <param name="itemDesired">The idbItem to search for the annunciations on.</param>
        /// <param name="slotNumber">The slot number to look for.</param>
        /// <returns>PCM File name.</returns>
        string GetFileName(IdbItem itemDesired, int slotNumber);

        /// <summary>
        /// Adds the specified annunciations that are not local to your CPS' current library,
        /// and adds them to the library.
        /// </summary>
        /// <param name="itemDesired">The idbItem to search for the annunciations on.</param>
        /// <param name="annunciationData">The annunciation data (containing file names, etc.)</param>
        void AddAnnunciations(IdbItem itemDesired, IEnumerable<ISlotData> annunciationData);

        /// <summary>
        /// Remove an annunciation for the group and idb of the itemDesired and the slotId of the annunciation, 
        /// if there is only one group for the slotId remove it etc.
        /// </summary>
        /// <param name="itemDesired">The idbItem to search for the annunciation on.</param>
        /// <param name="slotId">The annunciation's id.</param>
        void RemoveAnnunciation(IdbItem itemDesired, int slotId);

        /// <summary>
        /// Plays an annunciation
        /// </summary>
        /// <param name="slotId">The slot id.</param>
        void PlayAnnunciation(int slotId);

        /// <summary>
        /// Test if an annunciation exists.
        /// </summary>
        /// <param name="slotId">The slot id.</param>
        /// <returns>True if exists otherwise false.</returns>
        bool AnnunciationExists(int slotId);

        /// <summary>
        /// Appends all the managers Annunciations to the file requested.
        /// </summary>
        /// <param name="fileName">The file to write the annunciations to.</param>
        void AppendAnnunciationsToFile(string fileName);

        /// <summary>
        /// Removes any annunciations in the list that are not being user in any group of the
        /// system defined.
        /// </summary>
        /// <param name="itemDesired">The idb entry of the system to remove the annunciations for.</param>
        void RemoveUnusedAnnunciations(IdbItem itemDesired);

    }
}
