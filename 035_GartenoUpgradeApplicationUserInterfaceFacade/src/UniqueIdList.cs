using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// The ids (network ids or priorities, 0 to 15) a row of a multi-device configuration may take,
    /// each marked Used when another row already has it.
    /// </summary>
    public class UniqueIdList : BindingList<UniqueIdList.UniqueId>
    {
        private const int IdCount = 16;
        private readonly Func<MultiDeviceConfigBindingSource, int> _idOf;

        public UniqueIdList(Func<MultiDeviceConfigBindingSource, int> idOf)
        {
            _idOf = idOf;
            for (var id = 0; id < IdCount; id++)
            {
                Add(new UniqueId(id));
            }
        }

        public void Update(IList<MultiDeviceConfigBindingSource> devices)
        {
            foreach (var id in this)
            {
                id.Used = devices.Any(d => _idOf(d) == id.Id);
            }
        }

        /// <summary>
        /// As Update, but the given id stays free: it is the one of the row being edited.
        /// </summary>
        public void Update(IList<MultiDeviceConfigBindingSource> devices, int current)
        {
            Update(devices);
            this.Single(id => id.Id == current).Used = false;
        }

        public IList<UniqueId> UnusedFilteredList()
        {
            return this.Where(id => !id.Used).ToList();
        }

        public class UniqueId
        {
            public UniqueId(int id)
            {
                Id = id;
            }

            public int Id { get; private set; }
            public bool Used { get; set; }
        }
    }
}
