/*
 * Presents either the primary or the long-press action of a function-key row through one set of
 * Action, Parameter1 and Parameter2 properties. The constructor binds getter and setter delegates
 * to the chosen row columns once, and each property call then reads or writes the row directly.
 */
using XpaCore;
using System;

namespace Garteno.DataSchema.Torso
{
   public class FunctionKeyAction
   {
      private Func<pcapps_functionKey_t> _getAction;
      private Func<string> _getParameter1;
      private Func<int> _getParameter2;

      private Action<pcapps_functionKey_t> _setAction;
      private Action<string> _setParameter1;
      private Action<int> _setParameter2;

      public FunctionKeyAction(DSDBM_FUNCTION_KEYS_UIRow row, bool isLongPress)
      {
         Row = row;
         IsLongPress = isLongPress;

         // The branch is fixed here, so editing the other action of the same row needs a new
         // instance; IsLongPress only records the choice.
         if (isLongPress)
         {
            _getAction = () => row.DSDBM_LONGPRESS_ACTION;
            _getParameter1 = () => row.DSDBM_LONGPRESS_ACTION_PARAMETER_1;
            _getParameter2 = () => row.DSDBM_LONGPRESS_ACTION_PARAMETER_2;

            _setAction = value => row.DSDBM_LONGPRESS_ACTION = value;
            _setParameter1 = value => row.DSDBM_LONGPRESS_ACTION_PARAMETER_1 = value;
            _setParameter2 = value => row.DSDBM_LONGPRESS_ACTION_PARAMETER_2 = value;
         }
         else
         {
            _getAction = () => row.DSDBM_PRIMARY_ACTION;
            _getParameter1 = () => row.DSDBM_PRIMARY_ACTION_PARAMETER_1;
            _getParameter2 = () => row.DSDBM_PRIMARY_ACTION_PARAMETER_2;

            _setAction = value => row.DSDBM_PRIMARY_ACTION = value;
            _setParameter1 = value => row.DSDBM_PRIMARY_ACTION_PARAMETER_1 = value;
            _setParameter2 = value => row.DSDBM_PRIMARY_ACTION_PARAMETER_2 = value;
         }

      }

      public DSDBM_FUNCTION_KEYS_UIRow Row { get; private set; }
      public bool IsLongPress { get; private set; }
      /// <summary>
      /// No value is cached, so a change made to the row elsewhere shows on the next read, and a
      /// set takes effect on the row at once.
      /// </summary>
      public pcapps_functionKey_t Action { get { return _getAction(); } set { _setAction(value); } }
      public string Parameter1 { get { return _getParameter1(); } set { _setParameter1(value); } }
      public int Parameter2 { get { return _getParameter2(); } set { _setParameter2(value); } }
   }
}
