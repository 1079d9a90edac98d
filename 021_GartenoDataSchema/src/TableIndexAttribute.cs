using System;

namespace Garteno.DataSchema
{
   /// <summary>
   /// Ties a row type to the number of its table, as DSDBM_MDC_VIRTUAL_ANILISTRow is marked.
   /// </summary>
   [AttributeUsage(AttributeTargets.Class)]
   public class TableIndexAttribute : Attribute
   {
      public TableIndexAttribute(int index)
      {
         Index = index;
      }

      public int Index { get; private set; }
   }

   /// <summary>
   /// Table numbers named by TableIndex attributes; the value is the item number in dsdbm_items_main.
   /// </summary>
   public enum _IndexIDs
   {
      DSDBM_MDC_VIRTUAL_ANILIST = dsdbm_items_main.DSDBM_MDC_VIRTUAL_ANILIST,
   }
}
