/*
 * Keeps partitions in a Visual Basic Collection keyed by device type and partition number, and
 * tracks a default partition and a current one. The two-argument indexer creates missing
 * partitions only between StartSetup and FinishedSetup. The constructor calls FinishedSetup, so
 * until StartSetup is called, unknown keys give null.
 */
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Types;
using System;
using Garteno.Utilities;

namespace DataProvider
{
	internal class colDbPartitions : IcolDbPartitions, System.Collections.IEnumerable
	{
        private Types.IdbPartition mobjDefaultPartition;
        private Types.IdbPartition mobjCurrentPartition;
        private bool mblnFinishedInitialising = false;

        private string FormatKey(int device, int partition)
        {
            // Each number is zero-padded to at least four digits and the two are joined, so device
            // 1 with partition 2 gives "00010002".
            return string.Format("{0:D4}{1:D4}", device, partition);
        }

		public Types.IdbPartition Add(int lngDeviceType, Int32 lngPartitionNumber, string partitionName)
		{
            string key = string.Empty;
			clsDbPartition cPartition = new clsDbPartition();
			Types.IdbPartition partition = cPartition;

            key = FormatKey(lngDeviceType, (int)lngPartitionNumber);
			partition.PartitionNumber = (int)lngPartitionNumber;
			partition.DeviceType = lngDeviceType;
			partition.Name = partitionName;
            // A key already present makes Collection.Add throw, so Add cannot replace an existing
            // partition.
            mcol.Add(cPartition, key, null, null);
			Types.IdbPartition ret = (Types.IdbPartition)mcol[key];
            // The new partition always becomes current. It also becomes the default when it is the
            // first partition, or when it is device 0, partition 1.
            SetCurrentPartition(cPartition);
			cPartition = null;
			partition = null;
			return ret;
		}
		
		public int Count
		{
			get
			{
				return this.mcol.Count;
			}
		}
        public Types.IdbPartition CurrentPartition
		{
			get
			{
                return this.mobjCurrentPartition;
			}
			set
			{
                this.mobjCurrentPartition = value;
			}
		}
		
        public Types.IdbPartition DefaultPartition
		{
			get
			{
                return this.mobjDefaultPartition;
			}
		}

		public bool Exists(int lngDevice, int lngPartition)
		{
            string key = FormatKey(lngDevice, lngPartition);
			return this.mcol.Contains(key);
		}
		
        public void FinishedSetup()
        {
            this.mblnFinishedInitialising = true;
        }

        public Types.IdbPartition this[int lngPartition]
		{
			get
			{
				// Positional lookup, 1-based as in Collection.
				return (Types.IdbPartition)this.mcol[lngPartition];
			}
		}

        public Types.IdbPartition this[int lngDevice, int lngPartition]
		{
			get
			{
                Types.IdbPartition result = null;
                string key = string.Empty;
                clsDbPartition newPartition = null;
                Types.IdbPartition objNewPartition = null;

                key = FormatKey(lngDevice, lngPartition);
                if (this.mcol.Contains(key))
                {
                    result = (Types.IdbPartition)this.mcol[key];
                }
                else if (!this.mblnFinishedInitialising)
                {
                    newPartition = new clsDbPartition();
                    objNewPartition = newPartition;
                    objNewPartition.PartitionNumber = lngPartition;
                    objNewPartition.DeviceType = lngDevice;
                    this.mcol.Add(newPartition, key, null, null);
                    // During setup the default, and with it the current partition, moves to each
                    // newly created partition that has a lower device type, or the same device
                    // type and a higher partition number. With a default of (1,1), creating (0,5)
                    // moves it there, then (0,7) moves it again, and (0,3) leaves it.
                    if (mobjDefaultPartition == null)
                    {
                        this.mobjDefaultPartition = newPartition;
                        this.mobjCurrentPartition = newPartition;
                    }
                    else if (this.mobjDefaultPartition.DeviceType > lngDevice)
                    {
                        this.mobjDefaultPartition = newPartition;
                        this.mobjCurrentPartition = newPartition;
                    }
                    else if (this.mobjDefaultPartition.DeviceType == lngDevice & this.mobjDefaultPartition.PartitionNumber < lngPartition)
                    {
                        this.mobjDefaultPartition = newPartition;
                        this.mobjCurrentPartition = newPartition;
                    }
                    result = newPartition;
                    newPartition = null;
                    objNewPartition = null;
                }
                else
                {
                    return null;
                }
                return result;
            }
        }

		/// <summary>
		/// The field initialiser runs before the constructor body, so the collection exists despite
		/// being declared after its users.
		/// </summary>
		private Microsoft.VisualBasic.Collection mcol = new Microsoft.VisualBasic.Collection();
	
		public colDbPartitions()
		{
            FinishedSetup();
		}

        public System.Collections.IEnumerator GetEnumerator()
		{
			return this.mcol.GetEnumerator();
		}

		public void Remove(string key)
		{
			// Removing does not update DefaultPartition or CurrentPartition.
			this.mcol.Remove(key);
		}

		public void Remove(int index)
		{
			this.mcol.Remove(index);
		}

        public void StartSetup()
        {
            this.mblnFinishedInitialising = false;
        }

        private void SetCurrentPartition(Types.IdbPartition objNewPartition)
        {
            mobjCurrentPartition = objNewPartition;
            if (mobjDefaultPartition == null)
            {
                mobjDefaultPartition = mobjCurrentPartition;
                return;
            }
            else if (!object.ReferenceEquals(mobjDefaultPartition, objNewPartition) && objNewPartition.DeviceType == 0 & objNewPartition.PartitionNumber == 1)
            {
                mobjDefaultPartition = mobjCurrentPartition;
            }
        }
    }

}
